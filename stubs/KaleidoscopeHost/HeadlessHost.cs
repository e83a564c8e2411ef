// Stand-in for program C's host (WinUI on Windows): a headless host that does the platform's part
// and no more. It runs posted work and timers on one loop, keeps Preferences in a file, builds the
// app with MauiProgram.CreateMauiApp, makes the window through IApplication.CreateWindow and adds it
// as a platform does, lays the page out at the window's size with MAUI's cross-platform layout,
// drives animations and passes the window's lifecycle on. It shows nothing: the software canvas's
// frames are kept so that the latest can be written to a PNG.
using System.Collections.Concurrent;
using System.Reflection;
using System.Text.Json;
using Kaleidoscope;
using Microsoft.Maui.Animations;
using Microsoft.Maui.Devices;
using Microsoft.Maui.Dispatching;
using Microsoft.Maui.Storage;
using SkiaSharp;
using SkiaSharp.Views.Maui.Controls;

namespace KaleidoscopeHost;

public sealed class HeadlessHost
{
    private readonly LoopDispatcher _dispatcher = new();
    private readonly HashSet<VisualElement> _watched = new();
    private readonly LoopTicker _ticker = new();
    private bool _layoutDirty = true;

    private readonly Size? _size;

    /// <param name="size">The window's size where the platform gives another than the app asks.</param>
    public HeadlessHost(string preferencesFile, Size? size = null)
    {
        _size = size;
        Preferences = new FilePreferences(preferencesFile);
        Display = new HeadlessDisplay();
    }

    public FilePreferences Preferences { get; }
    public HeadlessDisplay Display { get; }
    public Window Window { get; private set; } = null!;
    public Page Page => Window.Page is Shell shell ? shell.CurrentPage : Window.Page!;
    /// <summary>Frames the software canvas painted, and the latest of them.</summary>
    public int Frames { get; private set; }
    public SKImage? LastFrame { get; private set; }

    /// <summary>Starts the app on the current thread, which becomes the host's UI loop.</summary>
    public void Start()
    {
        _dispatcher.Bind();
        SynchronizationContext.SetSynchronizationContext(new LoopContext(_dispatcher));
        DispatcherProvider.SetCurrent(new LoopDispatcherProvider(_dispatcher));
        // Essentials keeps these setters internal; a platform's own build sets them itself.
        typeof(Microsoft.Maui.Storage.Preferences).GetMethod("SetDefault", BindingFlags.Static | BindingFlags.NonPublic)!.Invoke(null, new object[] { Preferences });
        typeof(DeviceDisplay).GetMethod("SetCurrent", BindingFlags.Static | BindingFlags.NonPublic)!.Invoke(null, new object[] { Display });

        var mauiApp = MauiProgram.CreateMauiApp();
        var services = new HostServices(mauiApp.Services, new AnimationManager(_ticker));
        var application = (IApplication)mauiApp.Services.GetRequiredService<IApplication>();
        // The platform's application and window handlers bring the context that animations are found
        // through; the application has its handler before the window is made, so the first page's
        // appearing can animate too.
        var context = new MauiContext(services);
        application.Handler = new HeadlessHandler(context);
        Window = (Window)application.CreateWindow(null);
        if (_size is Size given) (Window.Width, Window.Height) = (given.Width, given.Height);
        ((IElement)Window).Handler = new HeadlessHandler(context);
        ((IWindow)Window).Created();
        ((IWindow)Window).Activated();
        ((IWindow)Window).Resumed();
        Pump();
    }

    /// <summary>Runs the loop for the given time, at about 60 steps a second.</summary>
    public void Run(TimeSpan time)
    {
        var end = DateTime.UtcNow + time;
        do
        {
            Pump();
            Thread.Sleep(8);
        } while (DateTime.UtcNow < end);
        Pump();
    }

    public void Stop() { ((IWindow)Window).Stopped(); Pump(); }

    public void Resume() { ((IWindow)Window).Resumed(); Pump(); }

    /// <summary>One pass of the loop: posted work, due timers, animations, then layout.</summary>
    public void Pump()
    {
        _dispatcher.RunDue();
        _ticker.Fire?.Invoke();
        if (_layoutDirty) LayOut();
    }

    private void LayOut()
    {
        _layoutDirty = false;
        var size = new Size(Window.Width, Window.Height);
        IView page = Page;
        page.Measure(size.Width, size.Height);
        page.Arrange(new Rect(Point.Zero, size));
        Place(page, size);
    }

    private void Place(IView view, Size size)
    {
        if (view is VisualElement element && _watched.Add(element))
        {
            element.MeasureInvalidated += (_, _) => _layoutDirty = true;
            if (element is SKCanvasView canvas) canvas.PaintSurface += (_, e) => KeepFrame(e.Surface);
        }
        IEnumerable<IView> children;
        if (view is Microsoft.Maui.ILayout layout)
        {
            layout.CrossPlatformMeasure(size.Width, size.Height);
            layout.CrossPlatformArrange(new Rect(Point.Zero, size));
            children = layout;
        }
        else if (view is IContentView content && content.PresentedContent is IView presented)
        {
            content.CrossPlatformMeasure(size.Width, size.Height);
            content.CrossPlatformArrange(new Rect(Point.Zero, size));
            children = new[] { presented };
        }
        else return;
        foreach (var child in children) Place(child, child.Frame.Size);
    }

    private void KeepFrame(SKSurface surface)
    {
        Frames++;
        LastFrame?.Dispose();
        LastFrame = surface.Snapshot();
    }

    public void SavePng(string path)
    {
        if (LastFrame is null) return;
        using var data = LastFrame.Encode(SKEncodedImageFormat.Png, 100);
        using var file = File.Create(path);
        data.SaveTo(file);
    }

    private sealed class HostServices(IServiceProvider app, IAnimationManager animations) : IServiceProvider
    {
        public object? GetService(Type serviceType) =>
            serviceType == typeof(IAnimationManager) ? animations : app.GetService(serviceType);
    }
}

/// <summary>The application's and the window's handler: no platform view, only the context that a platform gives.</summary>
internal sealed class HeadlessHandler(IMauiContext context) : IElementHandler
{
    public object? PlatformView => null;
    public IElement? VirtualView { get; private set; }
    public IMauiContext? MauiContext { get; private set; } = context;
    public void SetMauiContext(IMauiContext mauiContext) => MauiContext = mauiContext;
    public void SetVirtualView(IElement view) => VirtualView = view;
    public void UpdateValue(string property) { }
    public void Invoke(string command, object? args = null) { }
    public void DisconnectHandler() => VirtualView = null;
}

/// <summary>Fires the animation manager from the host's loop.</summary>
internal sealed class LoopTicker : ITicker
{
    public bool IsRunning { get; private set; }
    public bool SystemEnabled => true;
    public int MaxFps { get; set; } = 60;
    public Action? Fire { get; set; }
    public void Start() => IsRunning = true;
    public void Stop() => IsRunning = false;
}

/// <summary>Runs posted work and timers on the host's one loop.</summary>
public sealed class LoopDispatcher : IDispatcher
{
    private readonly ConcurrentQueue<Action> _work = new();
    private readonly List<(DateTime Due, Action Action)> _delayed = new();
    private Thread? _thread;

    internal void Bind() => _thread = Thread.CurrentThread;

    public bool IsDispatchRequired => Thread.CurrentThread != _thread;

    public bool Dispatch(Action action) { _work.Enqueue(action); return true; }

    public bool DispatchDelayed(TimeSpan delay, Action action)
    {
        lock (_delayed) _delayed.Add((DateTime.UtcNow + delay, action));
        return true;
    }

    public IDispatcherTimer CreateTimer() => new LoopTimer(this);

    internal void RunDue()
    {
        List<Action> due;
        lock (_delayed)
        {
            var now = DateTime.UtcNow;
            due = _delayed.Where(d => d.Due <= now).Select(d => d.Action).ToList();
            _delayed.RemoveAll(d => d.Due <= now);
        }
        foreach (var action in due) action();
        for (int n = _work.Count; n > 0 && _work.TryDequeue(out var action); n--) action();
    }

    private sealed class LoopTimer(LoopDispatcher dispatcher) : IDispatcherTimer
    {
        private int _generation;
        public TimeSpan Interval { get; set; }
        public bool IsRepeating { get; set; } = true;
        public bool IsRunning { get; private set; }
        public event EventHandler? Tick;

        public void Start()
        {
            if (IsRunning) return;
            IsRunning = true;
            Schedule(++_generation);
        }

        public void Stop() { IsRunning = false; _generation++; }

        private void Schedule(int generation) => dispatcher.DispatchDelayed(Interval, () =>
        {
            if (!IsRunning || generation != _generation) return;
            if (!IsRepeating) IsRunning = false;
            Tick?.Invoke(this, EventArgs.Empty);
            if (IsRunning && IsRepeating && generation == _generation) Schedule(generation);
        });
    }
}

internal sealed class LoopDispatcherProvider(LoopDispatcher dispatcher) : IDispatcherProvider
{
    public IDispatcher? GetForCurrentThread() => dispatcher.IsDispatchRequired ? null : dispatcher;
}

/// <summary>Awaits resume on the host's loop, as on a platform's UI thread.</summary>
internal sealed class LoopContext(LoopDispatcher dispatcher) : SynchronizationContext
{
    public override void Post(SendOrPostCallback d, object? state) => dispatcher.Dispatch(() => d(state));
    public override SynchronizationContext CreateCopy() => this;
}

/// <summary>Preferences kept as JSON in a file, so values last between runs.</summary>
public sealed class FilePreferences(string path) : IPreferences
{
    public string Path { get; } = path;

    private Dictionary<string, string> Read() => File.Exists(Path)
        ? JsonSerializer.Deserialize<Dictionary<string, string>>(File.ReadAllText(Path)) ?? new()
        : new();

    private static string Name(string key, string? sharedName) => sharedName is null ? key : sharedName + "/" + key;

    public bool ContainsKey(string key, string? sharedName = null) => Read().ContainsKey(Name(key, sharedName));

    public void Remove(string key, string? sharedName = null)
    {
        var values = Read();
        if (values.Remove(Name(key, sharedName))) File.WriteAllText(Path, JsonSerializer.Serialize(values));
    }

    public void Clear(string? sharedName = null) => File.Delete(Path);

    public void Set<T>(string key, T value, string? sharedName = null)
    {
        var values = Read();
        values[Name(key, sharedName)] = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture) ?? "";
        File.WriteAllText(Path, JsonSerializer.Serialize(values));
    }

    public T Get<T>(string key, T defaultValue, string? sharedName = null) =>
        Read().TryGetValue(Name(key, sharedName), out var text)
            ? (T)Convert.ChangeType(text, typeof(T), System.Globalization.CultureInfo.InvariantCulture)
            : defaultValue;
}

/// <summary>The display: only whether the screen is kept on.</summary>
public sealed class HeadlessDisplay : IDeviceDisplay
{
    public bool KeepScreenOn { get; set; }
    public DisplayInfo MainDisplayInfo => new(1440, 900, 1, DisplayOrientation.Landscape, DisplayRotation.Rotation0);
#pragma warning disable CS0067 // the display never changes here
    public event EventHandler<DisplayInfoChangedEventArgs>? MainDisplayInfoChanged;
#pragma warning restore CS0067
}
