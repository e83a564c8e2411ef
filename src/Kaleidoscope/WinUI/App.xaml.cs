using Microsoft.Maui;
using Microsoft.Maui.Hosting;

namespace Kaleidoscope.WinUI;

/// <summary>
/// Application class.
/// </summary>
public partial class App : MauiWinUIApplication
{
    /// <summary>
    /// Initializes a new instance of the <see cref="App"/> class.
    /// </summary>
    public App()
    {
        // Loads the XAML markup for this application class before the MAUI host is created.
        InitializeComponent();
    }

    /// <summary>
    /// Creates the MAUI app.
    /// </summary>
    /// <returns><inheritdoc /></returns>
    protected override MauiApp CreateMauiApp()
    {
        // The WinUI host takes its whole app definition from the shared MauiProgram.
        return MauiProgram.CreateMauiApp();
    }
}
