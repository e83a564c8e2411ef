namespace Kaleidoscope;

/// <summary>
/// The app's shell, made by App.CreateWindow: its one page is MainPage.
/// </summary>
public class AppShell : Shell
{
    public AppShell()
    {
        Items.Add(new ShellContent { Content = new MainPage() });
    }
}
