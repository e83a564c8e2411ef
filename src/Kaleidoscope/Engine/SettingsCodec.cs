/*
 * Serializes settings as twelve pipe-separated fields headed by a version number, and parses them
 * back. Both directions clamp, so a round trip yields in-range values even from hand-edited text.
 * Malformed text makes TryDecode return false, and SettingsBootstrap then rolls fresh settings.
 */
using System;
using System.Globalization;
using System.Text;

namespace Kaleidoscope.Engine;

/// <summary>
/// One persisted blob for the whole configuration. Versioned so a later field addition
/// does not leave an old install stranded on defaults.
/// </summary>
public static class SettingsCodec
{
    public static string Encode(KaleidoscopeSettings settings)
    {
        // Clamp mutates the object passed in, so the caller's settings are normalized as a side
        // effect. Default settings encode as 2|0|3|1|0.46|0.42|3|1|1|0.64|1|0.
        settings.Clamp();
        var c = CultureInfo.InvariantCulture;
        // The "R" round-trip format with the invariant culture keeps floats exact and always
        // writes a dot decimal separator, whatever the user's locale.
        static string RLevel(float v) => v.ToString("R", CultureInfo.InvariantCulture);
        var sb = new StringBuilder();
        sb.Append("2|");
        sb.Append(settings.Pattern.ToString(c)); sb.Append('|');
        sb.Append(settings.Shape.ToString(c)); sb.Append('|');
        sb.Append(((int)settings.Mirror).ToString(c)); sb.Append('|');
        sb.Append(RLevel(settings.Speed)); sb.Append('|');
        sb.Append(RLevel(settings.Granularity)); sb.Append('|');
        sb.Append(settings.Palette.ToString(c)); sb.Append('|');
        sb.Append(settings.Drift ? "1" : "0"); sb.Append('|');
        sb.Append(settings.Spin ? "1" : "0"); sb.Append('|');
        sb.Append(RLevel(settings.Glow)); sb.Append('|');
        sb.Append(settings.Seed.ToString(c)); sb.Append('|');
        sb.Append(settings.WildColors ? "1" : "0");
        return sb.ToString();
    }

    /// <summary>
    /// Accepts the current v2 blob and the older v1 shape, which had no wild-colors field.
    /// </summary>
    public static bool TryDecode(string? text, out KaleidoscopeSettings settings)
    {
        // Every failure path returns this default instance, so the out value is never null.
        settings = new KaleidoscopeSettings();
        if (string.IsNullOrWhiteSpace(text))
        {
            return false;
        }

        string[] p = text.Split('|');
        // The version is recognized only from the first field together with the field count. A "1"
        // with twelve fields, or a "2" with eleven, is rejected.
        bool v1 = p.Length == 11 && p[0] == "1";
        bool v2 = p.Length == 12 && p[0] == "2";
        if (!v1 && !v2)
        {
            return false;
        }

        var c = CultureInfo.InvariantCulture;
        if (!int.TryParse(p[1], NumberStyles.Integer, c, out int pattern)) return false;
        if (!int.TryParse(p[2], NumberStyles.Integer, c, out int shape)) return false;
        if (!int.TryParse(p[3], NumberStyles.Integer, c, out int mirror)) return false;
        if (!float.TryParse(p[4], NumberStyles.Float, c, out float speed)) return false;
        if (!float.TryParse(p[5], NumberStyles.Float, c, out float granularity)) return false;
        if (!int.TryParse(p[6], NumberStyles.Integer, c, out int palette)) return false;
        // Booleans must be exactly "0" or "1"; "true" or " 1" fails the whole decode.
        if (p[7] is not ("0" or "1")) return false;
        if (p[8] is not ("0" or "1")) return false;
        if (!float.TryParse(p[9], NumberStyles.Float, c, out float glow)) return false;
        if (!int.TryParse(p[10], NumberStyles.Integer, c, out int seed)) return false;

        bool wild = false;
        if (v2)
        {
            if (p[11] is not ("0" or "1")) return false;
            wild = p[11] == "1";
        }

        // Out-of-range numbers are clamped, not rejected: a pattern of 99 becomes 19 and a seed of
        // 0 becomes 1. A v1 blob always yields WildColors false.
        settings = new KaleidoscopeSettings
        {
            Pattern = pattern,
            Shape = shape,
            Mirror = (MirrorSystem)mirror,
            Speed = speed,
            Granularity = granularity,
            Palette = palette,
            Drift = p[7] == "1",
            Spin = p[8] == "1",
            Glow = glow,
            Seed = seed,
            WildColors = wild
        };
        settings.Clamp();
        return true;
    }
}
