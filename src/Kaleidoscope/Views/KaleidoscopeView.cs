/*
 * Shows an animated kaleidoscope in a Grid that stacks a GPU SKGLView over a hidden software
 * SKCanvasView. Both draw through KaleidoscopePainter and share one motion state (_time, _spin,
 * _hue), which Advance moves forward by real stopwatch time. The GL view runs its own render loop.
 * A one-shot watchdog switches to software if no GL paint happened within 1.6 s of loading, and
 * any exception in a GL paint switches too. In software mode, a 16 ms dispatcher timer asks the
 * canvas to repaint. SetRunning pauses or resumes whichever loop is active and rebases the clock,
 * while app-wide running changes arrive through a static event and are handled on the main thread.
 */
using Kaleidoscope.Engine;
using Kaleidoscope.Rendering;
using Microsoft.Maui.Controls;
using Microsoft.Maui.Dispatching;
using SkiaSharp;
using SkiaSharp.Views.Maui;
using SkiaSharp.Views.Maui.Controls;
using System.Diagnostics;

namespace Kaleidoscope.Views;

/// <summary>
/// Public view. Tries GPU (SKGLView), and if the GPU surface never produces a frame
/// it swaps to the software canvas.
/// </summary>
public sealed class KaleidoscopeView : Grid
{
    private readonly SKGLView _gl;
    private readonly SKCanvasView _soft;
    private readonly IDispatcherTimer _timer;
    private readonly IDispatcherTimer _watchdog;
    private readonly Stopwatch _clock = new();
    private SKBitmap? _softBitmap;
    private bool _software;
    /// <summary>
    /// Stays false until the first Advance or SetRunning(true), so the first frame only records a
    /// timestamp instead of adding the whole elapsed time.
    /// </summary>
    private bool _clockReady;
    private bool _running = true;
    private long _lastTicks;
    private long _lastTapMs;
    /// <summary>
    /// Counts every GL paint callback, including ones made while paused; the watchdog only checks
    /// whether it is still zero.
    /// </summary>
    private int _glFrames;
    private int _softDiv = 1;          // 1 = full, 2 = half-resolution backbuffer
    private double _time;
    private double _spin;
    private double _hue;

    public KaleidoscopeSettings Settings { get; set; } = new();

    public KaleidoscopeView()
    {
        BackgroundColor = Microsoft.Maui.Graphics.Color.FromArgb("#07060C");

        _gl = new SKGLView { HasRenderLoop = true, EnableTouchEvents = true,
            HorizontalOptions = LayoutOptions.Fill, VerticalOptions = LayoutOptions.Fill };
        _gl.PaintSurface += OnGlPaint;
        _gl.Touch += OnTouch;

        _soft = new SKCanvasView { IsVisible = false, EnableTouchEvents = true,
            HorizontalOptions = LayoutOptions.Fill, VerticalOptions = LayoutOptions.Fill };
        _soft.PaintSurface += OnSoftPaint;
        _soft.Touch += OnTouch;

        Children.Add(_gl);
        Children.Add(_soft);

        _timer = Dispatcher.CreateTimer();
        _timer.Interval = TimeSpan.FromMilliseconds(16);
        _timer.IsRepeating = true;
        _timer.Tick += (_, _) => { if (_running) _soft.InvalidateSurface(); };

        _watchdog = Dispatcher.CreateTimer();
        _watchdog.Interval = TimeSpan.FromMilliseconds(1600);
        _watchdog.IsRepeating = false;
        _watchdog.Tick += (_, _) => { if (_glFrames == 0) UseSoftware(); };

        Loaded += (_, _) =>
        {
            if (!_clock.IsRunning) _clock.Start();
            if (!_software) _watchdog.Start();
            App.RunningChanged += OnAppRunning;
        };
        // The app's event is static: a view that leaves the page lets go of it and stops drawing, so
        // it is not kept alive. The page's OnAppearing starts a view that comes back again.
        Unloaded += (_, _) =>
        {
            App.RunningChanged -= OnAppRunning;
            SetRunning(false);
        };
    }

    public event EventHandler? DoubleTapped;

    public void RestartPhase()
    {
        // Gives each seed its own starting phase, for example Seed 1000 gives 3 * 0.017 = 0.051.
        _time = (Settings.Seed % 997) * 0.017;
        _spin = 0;
        _hue = 0;
    }

    /// <summary>
    /// Stop drawing entirely while the app is backgrounded, and resume the motion
    /// clock without a jump when it comes back.
    /// </summary>
    public void SetRunning(bool running)
    {
        _running = running;
        if (running)
        {
            if (!_clock.IsRunning) _clock.Start();
            // Rebasing here keeps the paused interval from counting as one frame's delta.
            _lastTicks = _clock.ElapsedTicks;
            _clockReady = true;
        }
        // Only one loop is ever active: the timer in software mode, the GL render loop otherwise.
        if (_software) { if (running) _timer.Start(); else _timer.Stop(); }
        else _gl.HasRenderLoop = running;
    }

    private void OnAppRunning(bool running)
    {
        // Runs SetRunning on the main thread because it touches views and timers.
        MainThread.BeginInvokeOnMainThread(() => SetRunning(running));
    }

    private void OnTouch(object? sender, SKTouchEventArgs e)
    {
        if (e.ActionType != SKTouchAction.Pressed) return;
        e.Handled = true;
        var now = Environment.TickCount64;
        // Resetting to 0 means a third quick press starts a new pair instead of firing again.
        if (now - _lastTapMs < 320) { _lastTapMs = 0; DoubleTapped?.Invoke(this, EventArgs.Empty); }
        else _lastTapMs = now;
    }

    private void OnGlPaint(object? sender, SKPaintGLSurfaceEventArgs e)
    {
        // Counted before the running check so the watchdog still sees that GL works while paused.
        _glFrames++;
        try
        {
            // Backgrounded: draw nothing.
            if (!_running) return;
            Advance();
            int w = e.BackendRenderTarget.Width, h = e.BackendRenderTarget.Height;
            var canvas = e.Surface.Canvas;
            canvas.Clear(StageColor);
            KaleidoscopePainter.Draw(canvas, w, h, Settings, (float)_time, (float)_spin, (float)_hue);
            canvas.Flush();
        }
        catch (Exception)
        {
            // Any drawing failure moves the view to software for good; a second call does nothing.
            UseSoftware();
        }
    }

    private void OnSoftPaint(object? sender, SKPaintSurfaceEventArgs e)
    {
        if (!_running) return;
        Advance();
        var canvas = e.Surface.Canvas;
        int w = e.Info.Width, h = e.Info.Height;
        // Skips surfaces too small to draw into.
        if (w < 2 || h < 2) return;
        var start = Stopwatch.GetTimestamp();
        if (_softDiv <= 1)
        {
            canvas.Clear(StageColor);
            KaleidoscopePainter.Draw(canvas, w, h, Settings, (float)_time, (float)_spin, (float)_hue);
        }
        else
        {
            // At half resolution, a 1080x1920 surface draws into a 540x960 bitmap that DrawBitmap
            // then stretches to the full rectangle.
            int bw = Math.Max(2, w / _softDiv), bh = Math.Max(2, h / _softDiv);
            // The bitmap is reused across frames and rebuilt only when the size changes.
            if (_softBitmap is null || _softBitmap.Width != bw || _softBitmap.Height != bh)
            {
                _softBitmap?.Dispose();
                _softBitmap = new SKBitmap(bw, bh, SKColorType.Rgba8888, SKAlphaType.Premul);
            }
            using (var bc = new SKCanvas(_softBitmap))
            {
                bc.Clear(StageColor);
                KaleidoscopePainter.Draw(bc, bw, bh, Settings, (float)_time, (float)_spin, (float)_hue);
            }
            using var sp = new SKPaint { IsAntialias = true };
            canvas.DrawBitmap(_softBitmap, new SKRect(0, 0, w, h), sp);
        }
        var ms = Stopwatch.GetElapsedTime(start).TotalMilliseconds;
        // Uses only this frame's draw time and has a gap so it does not flip back and forth: above
        // 34 ms it drops to half resolution, below 12 ms it returns to full, and in between it
        // keeps the current setting.
        if (ms > 34 && _softDiv < 2) _softDiv = 2;
        else if (ms < 12 && _softDiv > 1) _softDiv = 1;
    }

    private void UseSoftware()
    {
        if (_software) return;
        _software = true;
        _gl.HasRenderLoop = false;
        _gl.IsVisible = false;
        _soft.IsVisible = true;
        if (_running) _timer.Start();
    }

    /// <summary>
    /// Advance the motion clock by the real time since the last frame.
    /// </summary>
    private void Advance()
    {
        long now = _clock.ElapsedTicks;
        if (!_clockReady)
        {
            _lastTicks = now;
            _clockReady = true;
            // Sets the seed phase only when RestartPhase has not already set _time.
            if (_time == 0) _time = (Settings.Seed % 997) * 0.017;
            return;                        // first frame
        }
        // Turns ticks into seconds, then clamps the result to 0..0.05, so a stall moves the
        // pattern by at most 50 ms.
        float dt = (float)((now - _lastTicks) / (double)Stopwatch.Frequency);
        _lastTicks = now;
        if (dt < 0) dt = 0;
        if (dt > 0.05f) dt = 0.05f;
        float scale = MotionMath.SpeedScale(Settings.Speed);
        // When the speed scale is not positive, time, spin and hue all stay where they are.
        if (scale <= 0) return;            // everything is at 0: the pattern freezes
        _time += dt * scale;
        // At a scale of 1, spin advances by 0.24 per second and hue by 0.047 per second.
        if (Settings.Spin) _spin += dt * (0.05 + 0.19 * scale);
        if (Settings.Drift) _hue += dt * (0.012 + 0.035 * scale);
        // Subtracting a fixed amount keeps these values bounded over long runs.
        if (_spin > 6283) _spin -= 6283;
        if (_hue > 1000) _hue -= 1000;
    }

    /// <summary>
    /// Matches the view's BackgroundColor, so the cleared stage and the surrounding area look the
    /// same.
    /// </summary>
    private static readonly SKColor StageColor = new(0x07, 0x06, 0x0C);
}
