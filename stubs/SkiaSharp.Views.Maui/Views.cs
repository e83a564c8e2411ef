// Stand-in for the NuGet package SkiaSharp.Views.Maui.Controls (not served here): the members that
// program C's KaleidoscopeView and MauiProgram call. SKCanvasView draws for real on a raster
// SKSurface of its size; there is no GPU here, so SKGLView never paints, as on a machine whose GPU
// surface fails. A platform (here the headless host) delivers touches with SendTouch.
using System;
using Microsoft.Maui.Controls;
using Microsoft.Maui.Hosting;

namespace SkiaSharp.Views.Maui
{
    public enum SKTouchAction
    {
        Pressed,
        Moved,
        Released,
        Cancelled
    }

    public class SKTouchEventArgs : EventArgs
    {
        public SKTouchEventArgs(SKTouchAction actionType) => ActionType = actionType;

        public SKTouchAction ActionType { get; }

        public bool Handled { get; set; }
    }

    public class SKPaintSurfaceEventArgs : EventArgs
    {
        public SKPaintSurfaceEventArgs(SKSurface surface, SKImageInfo info)
        {
            Surface = surface;
            Info = info;
        }

        public SKSurface Surface { get; }

        public SKImageInfo Info { get; }
    }

    public class SKPaintGLSurfaceEventArgs : EventArgs
    {
        public SKPaintGLSurfaceEventArgs(SKSurface surface, GRBackendRenderTarget renderTarget)
        {
            Surface = surface;
            BackendRenderTarget = renderTarget;
        }

        public SKSurface Surface { get; }

        public GRBackendRenderTarget BackendRenderTarget { get; }
    }
}

namespace SkiaSharp.Views.Maui.Controls
{
    /// <summary>A view that paints in software when asked to.</summary>
    public class SKCanvasView : View
    {
        public bool EnableTouchEvents { get; set; }

        public event EventHandler<SKPaintSurfaceEventArgs>? PaintSurface;

        public event EventHandler<SKTouchEventArgs>? Touch;

        /// <summary>Paints now, on a raster surface of the view's laid-out size, when it shows.</summary>
        public void InvalidateSurface()
        {
            int width = (int)Math.Round(Width), height = (int)Math.Round(Height);
            if (!IsVisible || width <= 0 || height <= 0) return;
            var info = new SKImageInfo(width, height, SKColorType.Rgba8888, SKAlphaType.Premul);
            using var surface = SKSurface.Create(info);
            PaintSurface?.Invoke(this, new SKPaintSurfaceEventArgs(surface, info));
        }

        public void SendTouch(SKTouchEventArgs e)
        {
            if (EnableTouchEvents) Touch?.Invoke(this, e);
        }
    }

    /// <summary>A GPU view; with no GPU here its surface never paints.</summary>
    public class SKGLView : View
    {
        public bool HasRenderLoop { get; set; }

        public bool EnableTouchEvents { get; set; }

#pragma warning disable CS0067 // never raised: there is no GPU surface here
        public event EventHandler<SKPaintGLSurfaceEventArgs>? PaintSurface;
#pragma warning restore CS0067

        public event EventHandler<SKTouchEventArgs>? Touch;

        public void SendTouch(SKTouchEventArgs e)
        {
            if (EnableTouchEvents) Touch?.Invoke(this, e);
        }
    }
}

namespace SkiaSharp.Views.Maui.Controls.Hosting
{
    public static class AppHostBuilderExtensions
    {
        /// <summary>Registers the SkiaSharp views; they need no platform handler here.</summary>
        public static MauiAppBuilder UseSkiaSharp(this MauiAppBuilder builder) => builder;
    }
}
