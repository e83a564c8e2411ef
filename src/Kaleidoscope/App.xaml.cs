/*
 * Sets up the app with a forced dark theme and a 1440x900 window that tries to maximize itself
 * once created, via Win32 ShowWindow on the WinUI window handle. Sleep and resume are broadcast to
 * subscribers of a static event as a running flag.
 */
using System.Runtime.InteropServices;
using Microsoft.Maui.Graphics;
using WinRT.Interop;
using Colors = Microsoft.Maui.Graphics.Colors;

namespace Kaleidoscope;

public partial class App : Application
{
    [DllImport("user32.dll")]
    private static extern bool ShowWindow(nint hWnd, int nCmdShow);

    /// <summary>
    /// Raised with false on sleep and true on resume.
    /// </summary>
    public static event Action<bool>? RunningChanged;

    public App()
    {
        InitializeComponent();

        // This app is dark-themed by design.
        UserAppTheme = AppTheme.Dark;
    }

    protected override Window CreateWindow(IActivationState? activationState)
    {
        var window = new Window(new AppShell())
        {
            Title = "Kaleidoscope",
            Width = 1440,
            Height = 900
        };

        // Maximizing is deferred to Created because the handler and native window are not yet
        // attached when the window is constructed.
        window.Created += (_, _) => Maximize(window);
        return window;
    }

    protected override void OnSleep() => RunningChanged?.Invoke(false);

    protected override void OnResume() => RunningChanged?.Invoke(true);

    private static void Maximize(Window window)
    {
        try
        {
            // Without a handler or a WinUI window, this returns and the default size stays.
            if (window.Handler?.PlatformView is not Microsoft.UI.Xaml.Window nativeWindow) return;
            const int SW_MAXIMIZE = 3;
            ShowWindow(WindowNative.GetWindowHandle(nativeWindow), SW_MAXIMIZE);
        }
        catch (Exception)
        {
            // Non-fatal: keep the default window size if we cannot maximize.
        }
    }
}
