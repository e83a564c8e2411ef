using Kaleidoscope.Engine;

namespace Kaleidoscope.Services;

/// <summary>
/// Settings are persisted with Preferences under a single well-known key.
/// </summary>
public static class SettingsStore
{
    public const string Key = "kaleidoscope.settings.v1";

    public static KaleidoscopeSettings Load()
    {
        string blob = Microsoft.Maui.Storage.Preferences.Default.Get<string>(Key, string.Empty);
        // Settings that Resolve created at random are saved straight back.
        var settings = SettingsBootstrap.Resolve(blob, Random.Shared, out bool created);
        if (created) Save(settings);
        return settings;
    }

    public static void Save(KaleidoscopeSettings settings)
    {
        // Settings are clamped before encoding, so the stored value is always within range.
        settings.Clamp();
        Microsoft.Maui.Storage.Preferences.Default.Set(Key, SettingsCodec.Encode(settings));
    }
}
