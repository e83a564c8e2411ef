/*
 * Runs a full-screen kaleidoscope view with a settings overlay, and keeps one shared settings
 * object in step with the panel controls and the saved store. Settings are loaded once in the
 * constructor. Picker and switch changes write into that object and save at once. Sliders update
 * it live and save when a drag ends, the panel closes or the page disappears. SyncUi pushes the
 * settings back into the controls with _suppress raised, so the change events it causes do not
 * write back. A caption naming the pattern, mirror and shape fades in on appearing and after each
 * picker, step or shuffle change, then fades out unless a newer caption has started.
 */
using Kaleidoscope.Engine;
using Kaleidoscope.Services;
using Kaleidoscope.Views;
using Microsoft.Maui.Controls;
using Microsoft.Maui.Devices;
using Microsoft.Maui.Graphics;

namespace Kaleidoscope;

/// <summary>
/// Fullscreen kaleidoscope with the settings panel in code.
/// </summary>
public class MainPage : ContentPage
{
    private readonly KaleidoscopeSettings _settings;
    private readonly KaleidoscopeView _stage;
    private readonly Grid _settingsHost;
    private readonly Border _panel;
    private readonly Border _captionCard;
    private readonly Label _caption;
    private readonly Label _summary;
    private readonly Label _count;
    private readonly Label _speedLabel;
    private readonly Label _grainLabel;
    private readonly Label _glowLabel;
    private readonly Picker _pattern;
    private readonly Picker _shape;
    private readonly Picker _field;
    private readonly Picker _palette;
    private readonly Slider _speed;
    private readonly Slider _grain;
    private readonly Slider _glow;
    private readonly Switch _drift;
    private readonly Switch _spin;
    private readonly Switch _wild;
    /// <summary>
    /// Raised by SyncUi while it writes the controls, so every change handler returns early instead
    /// of writing values back into the settings and saving again.
    /// </summary>
    private bool _suppress;
    /// <summary>
    /// Incremented by each ShowCaption, so an older RevealCaption can see that a newer one has
    /// started and leave the fade-out to it.
    /// </summary>
    private int _captionGen;

    public MainPage()
    {
        // Loaded before any control exists, because the stage and the first SyncUi both read it.
        _settings = SettingsStore.Load();

        _stage = new KaleidoscopeView { Settings = _settings };
        _stage.RestartPhase();
        _stage.DoubleTapped += (_, _) => Shuffle();

        // Picker item positions are what gets stored: SelectedIndex is copied straight into
        // Pattern, Shape, Mirror and Palette, so the list order must match the catalog indexes.
        _pattern = PickerOf(PatternCatalog.All.Select(p => p.Name));
        _shape = PickerOf(SymmetryShapes.All.Select(s => s.Name));
        _field = PickerOf(FieldCatalog.Names);
        _palette = PickerOf(PaletteCatalog.Names);
        // The sliders run from 0 to 1, and their values are stored unchanged, as floats, in Speed,
        // Granularity and Glow.
        _speed = SliderOf();
        _grain = SliderOf();
        _glow = SliderOf();

        _drift = new Switch { OnColor = Color.FromArgb("#E8C98A") };
        _spin = new Switch { OnColor = Color.FromArgb("#E8C98A") };
        _wild = new Switch { OnColor = Color.FromArgb("#E8C98A") };

        _summary = new Label
        {
            FontSize = 13,
            TextColor = Color.FromArgb("#B7A99A"),
            LineBreakMode = LineBreakMode.WordWrap
        };
        _count = new Label { FontSize = 12, TextColor = Color.FromArgb("#E8C98A") };
        _speedLabel = CaptionLabel();
        _grainLabel = CaptionLabel();
        _glowLabel = CaptionLabel();

        _caption = new Label { FontSize = 16, TextColor = Colors.White, HorizontalTextAlignment = TextAlignment.Center };
        // Starts fully transparent and input-transparent, so taps pass through it to the stage
        // even while it is showing.
        _captionCard = new Border
        {
            HorizontalOptions = LayoutOptions.Center,
            VerticalOptions = LayoutOptions.End,
            Margin = new Thickness(20, 0, 20, 28),
            Padding = new Thickness(16, 8),
            BackgroundColor = Color.FromArgb("#CC100E16"),
            Stroke = Color.FromArgb("#66E8C98A"),
            StrokeThickness = 1,
            StrokeShape = new Microsoft.Maui.Controls.Shapes.RoundRectangle { CornerRadius = 18 },
            InputTransparent = true,
            Opacity = 0,
            Content = _caption
        };

        var gear = new ImageButton
        {
            Source = "settings_gear.png",
            HorizontalOptions = LayoutOptions.End,
            VerticalOptions = LayoutOptions.Start,
            Margin = new Thickness(0, 16, 16, 0),
            Padding = new Thickness(6),
            WidthRequest = 36,
            HeightRequest = 36,
            MinimumWidthRequest = 36,
            MinimumHeightRequest = 36,
            CornerRadius = 8,
            BackgroundColor = Color.FromArgb("#99000000"),
            BorderColor = Color.FromArgb("#55FFFFFF"),
            BorderWidth = 1,
            Opacity = 0.78
        };
        SemanticProperties.SetDescription(gear, "Settings");
        ToolTipProperties.SetText(gear, "Settings");
        gear.Clicked += (_, _) => OpenSettings();

        // Built only after all the controls exist, because BuildPanel adds these field instances
        // to its layout.
        _panel = BuildPanel();

        var backdrop = new BoxView { Color = Color.FromArgb("#99000000") };
        var backdropTap = new TapGestureRecognizer();
        backdropTap.Tapped += (_, _) => CloseSettings();
        backdrop.GestureRecognizers.Add(backdropTap);

        // The backdrop is added before the panel so the panel draws on top. Taps on the dimmed
        // area close the overlay, and taps on the panel stay with the panel.
        _settingsHost = new Grid
        {
            IsVisible = false,
            Children =
            {
                backdrop,
                _panel
            }
        };

        BackgroundColor = Color.FromArgb("#07060C");
        Shell.SetNavBarIsVisible(this, false);
        // Child order sets the stacking: the stage at the bottom, then the caption and the gear,
        // with the settings overlay above them all.
        Content = new Grid
        {
            Children =
            {
                _stage,
                _captionCard,
                gear,
                _settingsHost
            }
        };

        // Handlers are attached before the first SyncUi, so that call depends on _suppress to keep
        // the initial control values from being saved back.
        Wire();
        SyncUi();
    }

    protected override void OnAppearing()
    {
        base.OnAppearing();
        // Held only while the page is visible; OnDisappearing turns it off again.
        DeviceDisplay.KeepScreenOn = true;
        _stage.SetRunning(true);
        ShowCaption();
    }

    protected override void OnDisappearing()
    {
        // Saving here keeps live slider values that were changed but not yet saved by a completed
        // drag.
        SettingsStore.Save(_settings);
        DeviceDisplay.KeepScreenOn = false;
        base.OnDisappearing();
    }

    protected override void OnSizeAllocated(double width, double height)
    {
        base.OnSizeAllocated(width, height);
        // Layout can report a zero or negative size, and the sums below would then give useless
        // requests.
        if (width <= 0 || height <= 0)
        {
            return;
        }
        // Keeps a 14-unit gap on each side, capped at 440. For example, width 360 gives 332 and
        // width 800 gives 440. The height cap never drops below 280: height 700 gives 668, and
        // height 250 still gives 280.
        _panel.WidthRequest = Math.Min(440, width - 28);
        _panel.MaximumHeightRequest = Math.Max(280, height - 32);
    }

    private Border BuildPanel()
    {
        var stack = new VerticalStackLayout { Spacing = 8 };
        stack.Children.Add(new Label { Text = "Kaleidoscope", FontSize = 22, TextColor = Colors.White });
        stack.Children.Add(_count);

        stack.Children.Add(Section("Pattern"));
        stack.Children.Add(_pattern);
        stack.Children.Add(new Grid
        {
            ColumnDefinitions =
            {
                new ColumnDefinition(GridLength.Star),
                new ColumnDefinition(GridLength.Star)
            },
            ColumnSpacing = 8,
            Children =
            {
                Place(StepButton("Previous", -1), 0),
                Place(StepButton("Next", 1), 1)
            }
        });
        stack.Children.Add(_summary);

        stack.Children.Add(Section("Shape"));
        stack.Children.Add(_shape);

        stack.Children.Add(Section("Mirror"));
        stack.Children.Add(_field);

        stack.Children.Add(Section("Palette"));
        stack.Children.Add(_palette);

        stack.Children.Add(_speedLabel);
        stack.Children.Add(_speed);
        stack.Children.Add(_grainLabel);
        stack.Children.Add(_grain);
        stack.Children.Add(_glowLabel);
        stack.Children.Add(_glow);

        stack.Children.Add(SwitchRow("Color drift", _drift));
        stack.Children.Add(SwitchRow("Slow spin", _spin));
        stack.Children.Add(SwitchRow("Wild colors", _wild));

        stack.Children.Add(new Grid
        {
            ColumnDefinitions =
            {
                new ColumnDefinition(GridLength.Star),
                new ColumnDefinition(GridLength.Star)
            },
            ColumnSpacing = 8,
            Margin = new Thickness(0, 6, 0, 0),
            Children =
            {
                Place(ActionButton("Shuffle", Color.FromArgb("#2A2436"), Colors.White, (_, _) => Shuffle()), 0),
                Place(ActionButton("Close", Color.FromArgb("#E8C98A"), Color.FromArgb("#1A140C"), (_, _) => CloseSettings()), 1)
            }
        });

        return new Border
        {
            HorizontalOptions = LayoutOptions.Center,
            VerticalOptions = LayoutOptions.Center,
            WidthRequest = 420,
            Padding = new Thickness(18, 16),
            BackgroundColor = Color.FromArgb("#F014121C"),
            Stroke = Color.FromArgb("#66E8C98A"),
            StrokeThickness = 1,
            StrokeShape = new Microsoft.Maui.Controls.Shapes.RoundRectangle { CornerRadius = 16 },
            Content = new ScrollView { Content = stack }
        };
    }

    private void Wire()
    {
        _pattern.SelectedIndexChanged += (_, _) =>
        {
            // A picker reports -1 when nothing is selected, and that must not be stored as a
            // setting.
            if (_suppress || _pattern.SelectedIndex < 0)
            {
                return;
            }
            _settings.Pattern = _pattern.SelectedIndex;
            Persist(caption: true);
        };
        _shape.SelectedIndexChanged += (_, _) =>
        {
            if (_suppress || _shape.SelectedIndex < 0)
            {
                return;
            }
            _settings.Shape = _shape.SelectedIndex;
            Persist(caption: true);
        };
        _field.SelectedIndexChanged += (_, _) =>
        {
            if (_suppress || _field.SelectedIndex < 0)
            {
                return;
            }
            // Picker position is cast straight to the enum, so the order of the field names must
            // match the MirrorSystem values.
            _settings.Mirror = (MirrorSystem)_field.SelectedIndex;
            Persist(caption: true);
        };
        _palette.SelectedIndexChanged += (_, _) =>
        {
            if (_suppress || _palette.SelectedIndex < 0)
            {
                return;
            }
            _settings.Palette = _palette.SelectedIndex;
            Persist(caption: true);
        };

        // Slider changes update the settings and labels on every step for a live preview. Saving
        // waits for DragCompleted, closing the panel or leaving the page.
        _speed.ValueChanged += (_, e) => LiveSpeed(e.NewValue);
        _grain.ValueChanged += (_, e) => LiveGrain(e.NewValue);
        _glow.ValueChanged += (_, e) => LiveGlow(e.NewValue);
        _speed.DragCompleted += (_, _) => SettingsStore.Save(_settings);
        _grain.DragCompleted += (_, _) => SettingsStore.Save(_settings);
        _glow.DragCompleted += (_, _) => SettingsStore.Save(_settings);

        // Switches save directly without Persist, so toggling them shows no caption and skips
        // Clamp.
        _drift.Toggled += (_, _) =>
        {
            if (_suppress)
            {
                return;
            }
            _settings.Drift = _drift.IsToggled;
            SettingsStore.Save(_settings);
        };
        _spin.Toggled += (_, _) =>
        {
            if (_suppress)
            {
                return;
            }
            _settings.Spin = _spin.IsToggled;
            SettingsStore.Save(_settings);
        };
        _wild.Toggled += (_, _) =>
        {
            if (_suppress)
            {
                return;
            }
            _settings.WildColors = _wild.IsToggled;
            SettingsStore.Save(_settings);
        };
    }

    /// <summary>
    /// Updates only the setting and its label, not the other controls, because the slider is
    /// already showing this value.
    /// </summary>
    private void LiveSpeed(double value)
    {
        if (_suppress)
        {
            return;
        }
        _settings.Speed = (float)value;
        _speedLabel.Text = "Speed    " + MotionMath.SpeedLabel(_settings.Speed);
    }

    private void LiveGrain(double value)
    {
        if (_suppress)
        {
            return;
        }
        _settings.Granularity = (float)value;
        _grainLabel.Text = "Granularity    " + MotionMath.GranularityLabel(_settings.Granularity);
    }

    private void LiveGlow(double value)
    {
        if (_suppress)
        {
            return;
        }
        _settings.Glow = (float)value;
        _glowLabel.Text = "Glow    " + MotionMath.GlowLabel(_settings.Glow);
    }

    /// <summary>
    /// Clamps first so the saved and displayed values agree. SyncUi then writes any corrected
    /// values back into the controls and refreshes the summary and counter.
    /// </summary>
    private void Persist(bool caption)
    {
        _settings.Clamp();
        SettingsStore.Save(_settings);
        SyncUi();
        if (caption)
        {
            ShowCaption();
        }
    }

    /// <summary>
    /// Each control assignment would fire its handler; _suppress stays raised until every control
    /// and label has been written.
    /// </summary>
    private void SyncUi()
    {
        _suppress = true;
        _pattern.SelectedIndex = _settings.Pattern;
        _shape.SelectedIndex = _settings.Shape;
        _field.SelectedIndex = (int)_settings.Mirror;
        _palette.SelectedIndex = _settings.Palette;
        _speed.Value = _settings.Speed;
        _grain.Value = _settings.Granularity;
        _glow.Value = _settings.Glow;
        _drift.IsToggled = _settings.Drift;
        _spin.IsToggled = _settings.Spin;
        _wild.IsToggled = _settings.WildColors;

        var entry = PatternCatalog.Get(_settings.Pattern);
        _summary.Text = entry.Summary;
        // Shown 1-based: with Pattern 0 and 12 patterns, this reads "1 of 12".
        _count.Text = $"{_settings.Pattern + 1} of {PatternCatalog.Count}";
        _speedLabel.Text = "Speed    " + MotionMath.SpeedLabel(_settings.Speed);
        _grainLabel.Text = "Granularity    " + MotionMath.GranularityLabel(_settings.Granularity);
        _glowLabel.Text = "Glow    " + MotionMath.GlowLabel(_settings.Glow);
        _suppress = false;
    }

    /// <summary>
    /// Reached by a double-tap on the stage and by the Shuffle button. Every setting is replaced,
    /// including Seed, so the result does not depend on the previous state.
    /// </summary>
    private void Shuffle()
    {
        var randomized = KaleidoscopeRandomizer.Create(Random.Shared);
        _settings.Pattern = randomized.Pattern;
        _settings.Shape = randomized.Shape;
        _settings.Mirror = randomized.Mirror;
        _settings.Speed = randomized.Speed;
        _settings.Granularity = randomized.Granularity;
        _settings.Palette = randomized.Palette;
        _settings.Drift = randomized.Drift;
        _settings.Spin = randomized.Spin;
        _settings.Glow = randomized.Glow;
        _settings.Seed = randomized.Seed;
        _settings.WildColors = randomized.WildColors;
        _settings.Clamp();
        // Restarted after the new settings are in place and before Persist saves them and shows
        // the caption.
        _stage.RestartPhase();
        Persist(caption: true);
    }

    private void StepPattern(int delta)
    {
        int count = PatternCatalog.Count;
        // C# % keeps the sign of the left side, so count is added before the second modulo to wrap
        // negatives. With 10 patterns, Pattern 0 and delta -1 give (-1 % 10 + 10) % 10 = 9, and
        // Pattern 9 with +1 gives 0.
        _settings.Pattern = ((_settings.Pattern + delta) % count + count) % count;
        Persist(caption: true);
    }

    private void OpenSettings()
    {
        // Refreshes the controls from the settings before showing them, so they match the current
        // state when the panel opens.
        SyncUi();
        _settingsHost.IsVisible = true;
    }

    private void CloseSettings()
    {
        // Saves on close so slider values that were changed without a completed drag are not lost.
        SettingsStore.Save(_settings);
        _settingsHost.IsVisible = false;
    }

    private void ShowCaption()
    {
        // Taken before the text is set, so this caption's reveal can tell whether a later
        // ShowCaption has replaced it.
        int generation = ++_captionGen;
        var pattern = PatternCatalog.Get(_settings.Pattern);
        var mirror = FieldCatalog.Names[(int)_settings.Mirror];
        var shape = SymmetryShapes.All[_settings.Shape].Name;
        _caption.Text = pattern.Name + "    ·    " + mirror + "    ·    " + shape;
        // Started without awaiting; the generation check, not the caller, decides whether the
        // fade-out runs.
        _ = RevealCaption(generation);
    }

    private async Task RevealCaption(int gen)
    {
        // Any running fade is stopped and opacity reset, so a caption shown mid-fade starts again
        // from invisible. The full cycle is a 240 ms fade-in, a 2600 ms hold and a 700 ms
        // fade-out.
        _captionCard.CancelAnimations();
        _captionCard.Opacity = 0;
        await _captionCard.FadeToAsync(1, 240);
        await Task.Delay(2600);
        // A newer ShowCaption during the hold has reset the card itself, so fading here would hide
        // the newer text early.
        if (gen != _captionGen)
        {
            return;
        }
        await _captionCard.FadeToAsync(0, 700);
    }

    private Button StepButton(string text, int delta)
    {
        // Previous passes -1 and Next passes +1, and StepPattern wraps at either end of the
        // catalog.
        return ActionButton(text, Color.FromArgb("#2A2436"), Colors.White, (_, _) => StepPattern(delta));
    }

    private static Picker PickerOf(IEnumerable<string> items)
    {
        // The names are copied into a list once, so a picker index keeps pointing at the same
        // catalog position.
        return new Picker
        {
            ItemsSource = items.ToList(),
            TextColor = Color.FromArgb("#F4F0E8"),
            TitleColor = Color.FromArgb("#B7A99A"),
            BackgroundColor = Color.FromArgb("#241E2C"),
            FontSize = 16,
            MinimumHeightRequest = 44
        };
    }

    private static Slider SliderOf()
    {
        return new Slider
        {
            Minimum = 0,
            Maximum = 1,
            MinimumHeightRequest = 44,
            ThumbColor = Color.FromArgb("#E8C98A"),
            MinimumTrackColor = Color.FromArgb("#E8C98A"),
            MaximumTrackColor = Color.FromArgb("#3A3344")
        };
    }

    private static Label CaptionLabel()
    {
        return new Label { FontSize = 14, TextColor = Colors.White, Margin = new Thickness(0, 6, 0, 0) };
    }

    private static Label Section(string text)
    {
        return new Label
        {
            Text = text,
            FontSize = 12,
            TextColor = Color.FromArgb("#E8C98A"),
            Margin = new Thickness(0, 6, 0, 0)
        };
    }

    /// <summary>
    /// Sets the vertical alignment on the switch it is given. The switch sits in an auto-sized
    /// column, and its label fills the rest of the row.
    /// </summary>
    private static Grid SwitchRow(string text, Switch toggle)
    {
        var grid = new Grid
        {
            ColumnDefinitions =
            {
                new ColumnDefinition(GridLength.Auto),
                new ColumnDefinition(GridLength.Star)
            },
            ColumnSpacing = 12,
            Margin = new Thickness(0, 4, 0, 0)
        };
        toggle.VerticalOptions = LayoutOptions.Center;
        grid.Add(toggle, 0, 0);
        grid.Add(new Label { Text = text, TextColor = Colors.White, FontSize = 15, VerticalOptions = LayoutOptions.Center }, 1, 0);
        return grid;
    }

    private static Button ActionButton(string text, Color background, Color foreground, EventHandler clicked)
    {
        var button = new Button
        {
            Text = text,
            BackgroundColor = background,
            TextColor = foreground,
            FontSize = 15,
            HeightRequest = 48,
            MinimumHeightRequest = 48,
            CornerRadius = 10,
            Padding = new Thickness(12, 8)
        };
        button.Clicked += clicked;
        return button;
    }

    /// <summary>
    /// Sets the Grid column attached property and returns the same view, so it can be used inside a
    /// Children collection initializer.
    /// </summary>
    private static View Place(View view, int column)
    {
        Grid.SetColumn(view, column);
        return view;
    }
}
