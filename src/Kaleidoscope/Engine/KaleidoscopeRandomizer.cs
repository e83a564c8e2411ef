/*
 * Picks a pattern uniformly, then leans the geometry and symmetry toward that pattern's
 * suggestions and rolls the sliders inside mid-range bands, so a fresh launch rarely lands on an
 * extreme. The result is clamped the same way as decoded settings.
 */
using System;

namespace Kaleidoscope.Engine;

/// <summary>
/// Builds a random complete configuration.
/// </summary>
public static class KaleidoscopeRandomizer
{
    public static KaleidoscopeSettings Create(Random random)
    {
        int pattern = random.Next(PatternCatalog.Count);
        var info = PatternCatalog.Get(pattern);
        // With probability 0.62 the pattern's suggested field is used. Otherwise all five fields
        // are drawn uniformly, so the suggested one can still come up on that branch.
        var mirror = (MirrorSystem)(random.NextDouble() < 0.62 ? (int)info.SuggestedField : random.Next(FieldCatalog.Count));
        int shape = random.NextDouble() < 0.62 ? info.SuggestedShape : random.Next(SymmetryShapes.All.Length);
        var settings = new KaleidoscopeSettings
        {
            Pattern = pattern,
            Shape = shape,
            Mirror = mirror,
            Speed = 0.32f + (float)random.NextDouble() * 0.38f,
            Granularity = 0.28f + (float)random.NextDouble() * 0.42f,
            Palette = random.Next(PaletteCatalog.Count),
            Drift = random.NextDouble() < 0.85,
            Spin = random.NextDouble() < 0.8,
            Glow = 0.48f + (float)random.NextDouble() * 0.4f,
            Seed = random.Next(1, 100000),
            WildColors = random.NextDouble() < 0.4
        };
        settings.Clamp();
        return settings;
    }
}
