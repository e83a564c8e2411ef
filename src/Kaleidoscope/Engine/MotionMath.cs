/*
 * Turns the 0–1 sliders into render multipliers and short text labels, and computes where four
 * parade planes sit across the view over time. Every method is a pure function of its arguments.
 */
using System;

namespace Kaleidoscope.Engine;

/// <summary>
/// Readouts and parade math, kept out of the view so they hold still and can be tested.
/// </summary>
public static class MotionMath
{
    /// <summary>
    /// Anything at or below 0.0001 counts as stopped. Above that, the curve is slightly convex and
    /// reaches 1.65 at full speed; the default 0.46 gives about 0.68.
    /// </summary>
    public static float SpeedScale(float speed01)
    {
        if (speed01 <= 0.0001f)
        {
            return 0f;
        }

        speed01 = Math.Clamp(speed01, 0f, 1f);
        return MathF.Pow(speed01, 1.15f) * 1.65f;
    }

    /// <summary>
    /// Linear from 0.72 at 0 to 3.87 at 1; the default 0.42 gives about 2.04.
    /// </summary>
    public static float DetailScale(float granularity01)
    {
        float granularity = Math.Clamp(granularity01, 0f, 1f);
        return 0.72f + granularity * 3.15f;
    }

    /// <summary>
    /// Linear from 0.65 to 1.35; the default 0.64 gives about 1.10.
    /// </summary>
    public static float GlowGain(float glow01)
    {
        return 0.65f + Math.Clamp(glow01, 0f, 1f) * 0.7f;
    }

    /// <summary>
    /// Bands are half-open, so exactly 0.45 reads "Flowing". Input is not clamped, so negative
    /// values read "Still".
    /// </summary>
    public static string SpeedLabel(float speed01)
    {
        if (speed01 < 0.02f)
        {
            return "Still";
        }

        if (speed01 < 0.25f)
        {
            return "Slow";
        }

        if (speed01 < 0.45f)
        {
            return "Gentle";
        }

        if (speed01 < 0.7f)
        {
            return "Flowing";
        }

        if (speed01 < 0.88f)
        {
            return "Lively";
        }

        return "Swift";
    }

    public static string GranularityLabel(float granularity01)
    {
        if (granularity01 < 0.2f)
        {
            return "Vast";
        }

        if (granularity01 < 0.4f)
        {
            return "Large";
        }

        if (granularity01 < 0.6f)
        {
            return "Medium";
        }

        if (granularity01 < 0.8f)
        {
            return "Fine";
        }

        return "Intricate";
    }

    public static string GlowLabel(float glow01)
    {
        if (glow01 < 0.25f)
        {
            return "Soft";
        }

        if (glow01 < 0.55f)
        {
            return "Even";
        }

        return glow01 < 0.8f ? "Bright" : "Radiant";
    }

    /// <summary>
    /// Margin beyond the view edge, swinging slowly with time and seed.
    /// </summary>
    public static float ParadeMargin(float time, float seed)
    {
        float wave = 0.5f + 0.5f * MathF.Sin(time * 0.11f + seed * 0.017f);
        return 2.3f + 0.9f * wave;
    }

    /// <summary>How many of the four tracked parade planes sit inside the view this instant.</summary>
    public static int ParadeVisibleCount(float time, float seed, float radiusAcross)
    {
        float margin = ParadeMargin(time, seed);
        int visible = 0;
        // Each plane's wave swings between 0.18 and 0.82, with phases a quarter turn apart, and
        // wave 0.5 always maps to across 0.5, the center. With margin 2.3 a plane ranges from
        // about -1.29 to 2.29. It counts only when it lies strictly within radiusAcross of the 0–1
        // span.
        for (int k = 0; k < 4; k++)
        {
            float wave = 0.5f + 0.32f * MathF.Sin(time * 0.15f + k * (MathF.PI / 2f));
            float across = -margin + (1f + 2f * margin) * wave;
            if (across > -radiusAcross && across < 1f + radiusAcross)
            {
                visible++;
            }
        }
        return visible;
    }
}
