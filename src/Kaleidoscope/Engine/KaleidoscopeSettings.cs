/*
 * Holds one full configuration as mutable properties with defaults. Clamp pulls every value back
 * into its catalog or unit range, and Copy clamps before duplicating, so both encoding and copying
 * see legal values.
 */
using System;

namespace Kaleidoscope.Engine;

/// <summary>
/// Five geometries.
/// </summary>
public enum MirrorSystem
{
    /// <summary>glass drifting in a rotating tube</summary>
    Tube,
    /// <summary>the classic wheel of radial sectors</summary>
    Mandala,
    /// <summary>triangle tilings</summary>
    TriangleField,
    /// <summary>square tilings</summary>
    SquareField,
    /// <summary>right-triangle tilings</summary>
    PrismField
}

public sealed class KaleidoscopeSettings
{
    public int Pattern { get; set; }

    public int Shape { get; set; } = 3;

    public MirrorSystem Mirror { get; set; } = MirrorSystem.Mandala;

    public float Speed { get; set; } = 0.46f;

    public float Granularity { get; set; } = 0.42f;

    public int Palette { get; set; } = 3;

    public bool Drift { get; set; } = true;

    public bool Spin { get; set; } = true;

    public float Glow { get; set; } = 0.64f;

    public int Seed { get; set; } = 1;

    public bool WildColors { get; set; }

    /// <summary>
    /// Indexes are bounded by each catalog's size, the three sliders by 0 to 1, and Seed only from
    /// below. For example, Pattern 25 becomes 19, and a Seed of 0 or less becomes 1.
    /// </summary>
    public void Clamp()
    {
        Pattern = Math.Clamp(Pattern, 0, PatternCatalog.Count - 1);
        Shape = Math.Clamp(Shape, 0, SymmetryShapes.All.Length - 1);
        // An out-of-range cast value lands on Tube or PrismField.
        Mirror = (MirrorSystem)Math.Clamp((int)Mirror, 0, FieldCatalog.Count - 1);
        Speed = Math.Clamp(Speed, 0f, 1f);
        Granularity = Math.Clamp(Granularity, 0f, 1f);
        Palette = Math.Clamp(Palette, 0, PaletteCatalog.Count - 1);
        Glow = Math.Clamp(Glow, 0f, 1f);
        if (Seed < 1)
        {
            Seed = 1;
        }
    }

    /// <summary>
    /// This instance is clamped in place first, so the source object can change as a side effect of
    /// copying it.
    /// </summary>
    public KaleidoscopeSettings Copy()
    {
        Clamp();
        return new KaleidoscopeSettings
        {
            Pattern = Pattern,
            Shape = Shape,
            Mirror = Mirror,
            Speed = Speed,
            Granularity = Granularity,
            Palette = Palette,
            Drift = Drift,
            Spin = Spin,
            Glow = Glow,
            Seed = Seed,
            WildColors = WildColors
        };
    }
}
