/*
 * Builds the MAUI app, with App as its application and the SkiaSharp views registered.
 */
using SkiaSharp.Views.Maui.Controls.Hosting;

namespace Kaleidoscope;

public static class MauiProgram
{
    public static MauiApp CreateMauiApp()
    {
        var builder = MauiApp.CreateBuilder();
        builder
            .UseMauiApp<App>()
            .UseSkiaSharp();
        return builder.Build();
    }
}
