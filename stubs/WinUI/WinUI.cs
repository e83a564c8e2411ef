// Stand-in for the WinUI types that program C's App.xaml.cs names (Microsoft.UI.Xaml.Window and
// WinRT.Interop.WindowNative), which exist only in the Windows App SDK. Here a window's
// PlatformView is never a WinUI window, so App.Maximize returns before it would use them.
namespace Microsoft.UI.Xaml
{
    /// <summary>A WinUI window; none is ever made here.</summary>
    public class Window
    {
    }
}

namespace WinRT.Interop
{
    public static class WindowNative
    {
        /// <summary>There is no native window handle here.</summary>
        public static nint GetWindowHandle(object target) => nint.Zero;
    }
}
