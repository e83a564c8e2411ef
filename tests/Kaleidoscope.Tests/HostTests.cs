/*
 * Drives the app's screen jobs through HeadlessHost at 64 by 48, acting as the platform would:
 * clicking, setting pickers, sliders and switches, touching the canvas, calling the lifecycle and
 * running the loop for set times. Each test reads its own temp preferences file back. Tests run
 * one at a time because Start sets the thread's SynchronizationContext and process-wide
 * dispatcher, Preferences and DeviceDisplay.
 */
using System.Reflection;
using Kaleidoscope.Engine;
using Kaleidoscope.Views;
using KaleidoscopeHost;
using Microsoft.Maui.Controls;
using SkiaSharp.Views.Maui;
using SkiaSharp.Views.Maui.Controls;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Kaleidoscope.Tests;

/// <summary>Program C's screen jobs (C1 to C6) through the headless host, at a small size.</summary>
public class HostTests : IDisposable
{
    /// <summary>
    /// xUnit makes a new instance per test, so each test has its own file, shared by every host
    /// that test starts.
    /// </summary>
    private readonly string _prefs = Path.Combine(Path.GetTempPath(), "kaleidoscope_" + Guid.NewGuid().ToString("N") + ".json");
    /// <summary>
    /// Captured before Start replaces the context, so Dispose can put it back.
    /// </summary>
    private readonly SynchronizationContext? _context = SynchronizationContext.Current;

    public void Dispose()
    {
        SynchronizationContext.SetSynchronizationContext(_context);
        File.Delete(_prefs);
    }

    private HeadlessHost Start()
    {
        var host = new HeadlessHost(_prefs, new Size(64, 48));
        host.Start();
        return host;
    }

    /// <summary>
    /// Depth-first, each match before its descendants, never the root itself; First and Last in the
    /// tests rely on this order.
    /// </summary>
    private static IEnumerable<T> All<T>(IVisualTreeElement root) =>
        root.GetVisualChildren().SelectMany(c => (c is T t ? new[] { t } : Array.Empty<T>()).Concat(All<T>(c)));

    /// <summary>
    /// A new FilePreferences reads the file afresh; empty means nothing stored.
    /// </summary>
    private string Stored() => new FilePreferences(_prefs).Get("kaleidoscope.settings.v1", "");

    private static KaleidoscopeSettings Decode(string blob)
    {
        Assert.True(SettingsCodec.TryDecode(blob, out var settings));
        return settings;
    }

    private static Button ButtonOf(HeadlessHost host, string text) => All<Button>(host.Page).Single(b => b.Text == text);

    private static Grid SettingsHost(HeadlessHost host) => All<Grid>(host.Page).Single(g => g.Children.FirstOrDefault() is BoxView);

    private static Label Caption(HeadlessHost host) => (Label)All<Border>(host.Page).Single(b => b.InputTransparent).Content!;

    /// <summary>
    /// Reads the stage's private _time by reflection; the unboxing cast needs the field to be a
    /// double.
    /// </summary>
    private static double Time(HeadlessHost host) =>
        (double)typeof(KaleidoscopeView).GetField("_time", BindingFlags.Instance | BindingFlags.NonPublic)!.GetValue(All<KaleidoscopeView>(host.Page).Single())!;

    [Fact]
    public void C1_A_first_start_makes_and_saves_settings_and_the_next_restores_them()
    {
        var first = Start();
        // The title comes from the app, the size from the host, since 64 by 48 overrides what the
        // app asks.
        Assert.Equal(("Kaleidoscope", 64d, 48d), (first.Window.Title, first.Window.Width, first.Window.Height));
        Assert.IsType<MainPage>(first.Page);
        var blob = Stored();
        var settings = Decode(blob);
        first.Stop();

        // A second start on the same file must leave the blob as it was and show its pattern,
        // counted from one.
        var second = Start();
        Assert.Equal(blob, Stored());
        Assert.Equal(settings.Pattern, All<Picker>(second.Page).First().SelectedIndex);
        Assert.Equal($"{settings.Pattern + 1} of 20", All<Label>(second.Page).Single(l => l.Text?.EndsWith(" of 20") == true).Text);
    }

    [Fact]
    public void C2_The_software_canvas_paints_frames_once_the_watchdog_has_fired()
    {
        var host = Start();
        host.Run(TimeSpan.FromSeconds(1.2));
        // Nothing is painted on the software canvas for 1.2 seconds; by 2.4 seconds over three
        // full-size, many-coloured frames have come and the GPU view is hidden.
        Assert.Equal(0, host.Frames);
        host.Run(TimeSpan.FromSeconds(1.2));
        Assert.True(host.Frames > 3, host.Frames.ToString());
        Assert.False(All<SKGLView>(host.Page).Single().IsVisible);
        using var pixels = SkiaSharp.SKBitmap.FromImage(host.LastFrame!);
        Assert.Equal((64, 48), (pixels.Width, pixels.Height));
        Assert.True(pixels.Pixels.Distinct().Count() > 10);
    }

    [Fact]
    public void C3_The_settings_panel_changes_and_stores_every_setting()
    {
        var host = Start();
        var panel = SettingsHost(host);
        All<ImageButton>(host.Page).Single().SendClicked();
        Assert.True(panel.IsVisible);

        var pickers = All<Picker>(host.Page).ToArray();
        // Pickers come in tree order: pattern, shape, mirror, palette; each change is stored at
        // once.
        pickers[0].SelectedIndex = 19;
        pickers[1].SelectedIndex = 9;
        pickers[2].SelectedIndex = 4;
        pickers[3].SelectedIndex = 2;
        var s = Decode(Stored());
        Assert.Equal((19, 9, MirrorSystem.PrismField, 2), (s.Pattern, s.Shape, s.Mirror, s.Palette));
        // Next from pattern 19 wraps to 0, shown as 1 of 20, and Previous wraps back to 19.
        ButtonOf(host, "Next").SendClicked();
        Assert.Equal(0, Decode(Stored()).Pattern);
        Assert.Contains(All<Label>(host.Page), l => l.Text == "1 of 20");
        ButtonOf(host, "Previous").SendClicked();
        Assert.Equal(19, Decode(Stored()).Pattern);
        Assert.Contains(All<Label>(host.Page), l => l.Text == PatternCatalog.Get(19).Summary);

        var speed = All<Slider>(host.Page).First();
        speed.Value = 0.1;
        ((ISliderController)speed).SendDragCompleted();
        // Speed 0.1 lies between the Slow and Gentle thresholds, 0.02 and 0.25.
        Assert.Equal(0.1f, Decode(Stored()).Speed);
        Assert.Contains(All<Label>(host.Page), l => l.Text == "Speed    Slow");
        var wild = All<Switch>(host.Page).Last();
        wild.IsToggled = !wild.IsToggled;
        Assert.Equal(wild.IsToggled, Decode(Stored()).WildColors);

        var before = Stored();
        ButtonOf(host, "Shuffle").SendClicked();
        Assert.NotEqual(before, Stored());
        ButtonOf(host, "Close").SendClicked();
        Assert.False(panel.IsVisible);

        All<ImageButton>(host.Page).Single().SendClicked();
        var backdrop = (BoxView)panel.Children[0];
        var tap = (TapGestureRecognizer)backdrop.GestureRecognizers.Single();
        // SendTapped is internal, so the backdrop tap is raised by reflection, with no event
        // arguments.
        typeof(TapGestureRecognizer).GetMethod("SendTapped", BindingFlags.Instance | BindingFlags.NonPublic)!.Invoke(tap, new object?[] { backdrop, null });
        Assert.False(panel.IsVisible);
    }

    [Fact]
    public void C4_Two_quick_touches_shuffle_and_a_third_starts_a_new_pair()
    {
        var host = Start();
        host.Run(TimeSpan.FromSeconds(2));
        var canvas = All<SKCanvasView>(host.Page).Single();
        var first = Stored();
        // A single press changes nothing; a second press soon after shuffles, and a third,
        // straight after, only begins a new pair.
        canvas.SendTouch(new SKTouchEventArgs(SKTouchAction.Pressed));
        Assert.Equal(first, Stored());
        canvas.SendTouch(new SKTouchEventArgs(SKTouchAction.Released));
        canvas.SendTouch(new SKTouchEventArgs(SKTouchAction.Pressed));
        var shuffled = Stored();
        Assert.NotEqual(first, shuffled);
        canvas.SendTouch(new SKTouchEventArgs(SKTouchAction.Pressed));
        Assert.Equal(shuffled, Stored());
        Thread.Sleep(400);
        // 400 ms later a fourth press would close that pair, but the gap is too long, so nothing
        // changes.
        canvas.SendTouch(new SKTouchEventArgs(SKTouchAction.Pressed));
        Assert.Equal(shuffled, Stored());
    }

    [Fact]
    public void C5_A_change_shows_its_caption_which_fades_in_and_out()
    {
        var host = Start();
        var caption = Caption(host);
        var card = (Border)caption.Parent;
        host.Run(TimeSpan.FromSeconds(0.4));
        Assert.Equal(1, card.Opacity, 3);
        int pattern = (Decode(Stored()).Pattern + 1) % PatternCatalog.All.Length;
        All<Picker>(host.Page).First().SelectedIndex = pattern;
        var s = Decode(Stored());
        // The caption joins pattern name, mirror field name and shape name with a spaced middle
        // dot.
        Assert.Equal(PatternCatalog.Get(pattern).Name + "    ·    " + FieldCatalog.Names[(int)s.Mirror] + "    ·    " + SymmetryShapes.All[s.Shape].Name, caption.Text);
        host.Run(TimeSpan.FromSeconds(0.6));
        Assert.Equal(1, card.Opacity, 3);
        // The card stays at full opacity 0.6 seconds after the change and is gone 3.6 seconds
        // later.
        host.Run(TimeSpan.FromSeconds(3.6));
        Assert.Equal(0, card.Opacity, 3);
    }

    [Fact]
    public void C6_Sleep_stops_the_painting_and_resume_goes_on_without_a_jump()
    {
        var host = Start();
        Assert.True(host.Display.KeepScreenOn);
        host.Run(TimeSpan.FromSeconds(2));
        host.Stop();
        int frames = host.Frames;
        double time = Time(host);
        host.Run(TimeSpan.FromSeconds(1));
        Assert.Equal(frames, host.Frames);
        host.Resume();
        host.Run(TimeSpan.FromSeconds(0.5));
        Assert.True(host.Frames > frames);
        // Time must advance, by at most 0.5 seconds at the top SpeedScale of 1.65 plus 0.06 slack.
        Assert.InRange(Time(host) - time, 0.0001, 0.5 * 1.65 + 0.06);

        // A stage taken off its page stops painting and the app no longer holds it.
        var stage = All<KaleidoscopeView>(host.Page).Single();
        ((Grid)stage.Parent).Children.Remove(stage);
        host.Stop();
        host.Resume();
        frames = host.Frames;
        host.Run(TimeSpan.FromSeconds(0.5));
        Assert.Equal(frames, host.Frames);
        // App's private static RunningChanged delegate is null when nothing is subscribed, hence
        // the empty fallback.
        var handlers = (Delegate?)typeof(App).GetField("RunningChanged", BindingFlags.Static | BindingFlags.NonPublic)!.GetValue(null);
        Assert.DoesNotContain(stage, handlers?.GetInvocationList().Select(d => d.Target) ?? []);
    }
}
