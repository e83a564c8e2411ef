/*
 * Checks the engine without a window: codec round trip, versions, rejection and clamping,
 * bootstrap's choice between a stored blob and a random set, the randomizer's ranges, motion
 * scales and label thresholds, and that the painter puts pixels on a bitmap. Random is always
 * seeded, so runs repeat.
 */
using Kaleidoscope.Engine;
using Kaleidoscope.Rendering;
using SkiaSharp;

namespace Kaleidoscope.Tests;

public class SettingsCodecTests
{
    private const string V2 = "2|7|4|3|0.5|0.25|9|0|1|0.75|4242|1";

    [Fact]
    public void A_blob_round_trips_every_field()
    {
        // Speed 0.123456f comes back only if Encode writes enough digits; the two flags are set to
        // opposite states.
        var s = new KaleidoscopeSettings { Pattern = 7, Shape = 4, Mirror = MirrorSystem.SquareField, Speed = 0.123456f,
            Granularity = 0.25f, Palette = 9, Drift = false, Spin = true, Glow = 0.75f, Seed = 4242, WildColors = true };
        Assert.True(SettingsCodec.TryDecode(SettingsCodec.Encode(s), out var back));
        Assert.Equal(SettingsCodec.Encode(s), SettingsCodec.Encode(back));
        Assert.Equal(0.123456f, back.Speed);
        Assert.True(back.WildColors);
        Assert.False(back.Drift);
    }

    [Fact]
    public void A_v1_blob_is_read_without_wild_colours()
    {
        // A version-1 blob has eleven fields, lacking the final wild-colours flag; it reads as
        // pattern 7, shape 4, mirror 3 (SquareField), palette 9, seed 4242, with WildColors false.
        Assert.True(SettingsCodec.TryDecode("1|7|4|3|0.5|0.25|9|0|1|0.75|4242", out var s));
        Assert.Equal((7, 4, MirrorSystem.SquareField, 9, 4242), (s.Pattern, s.Shape, s.Mirror, s.Palette, s.Seed));
        Assert.False(s.WildColors);
    }

    /// <summary>
    /// Each blob breaks one rule: null or empty, a field count wrong for its version, version 3, a
    /// flag written as true, a final flag of 2, or text in a number's place.
    /// </summary>
    [Theory]
    [InlineData(null)]
    [InlineData("")]
    [InlineData("1|7|4|3|0.5|0.25|9|0|1|0.75|4242|1")]
    [InlineData("2|7|4|3|0.5|0.25|9|0|1|0.75|4242")]
    [InlineData("3|7|4|3|0.5|0.25|9|0|1|0.75|4242|1")]
    [InlineData("2|7|4|3|0.5|0.25|9|true|1|0.75|4242|1")]
    [InlineData("2|7|4|3|0.5|0.25|9|0|1|0.75|4242|2")]
    [InlineData("2|x|4|3|0.5|0.25|9|0|1|0.75|4242|1")]
    [InlineData("2|7|4|3|fast|0.25|9|0|1|0.75|4242|1")]
    public void Bad_blobs_are_rejected_with_default_settings(string? blob)
    {
        Assert.False(SettingsCodec.TryDecode(blob, out var s));
        // Even on failure the out value is set, to the default settings.
        Assert.Equal(SettingsCodec.Encode(new KaleidoscopeSettings()), SettingsCodec.Encode(s));
    }

    [Fact]
    public void Parsed_values_out_of_range_are_clamped()
    {
        // Parsing succeeds, then each field is clamped: pattern and palette 99 to their last
        // entries, shape -3 to 0, mirror 9 to PrismField, speed 5 and glow 2 to 1, granularity -1
        // to 0, seed 0 to 1.
        Assert.True(SettingsCodec.TryDecode("2|99|-3|9|5|-1|99|1|1|2|0|0", out var s));
        Assert.Equal((PatternCatalog.Count - 1, 0, MirrorSystem.PrismField, PaletteCatalog.Count - 1, 1),
                     (s.Pattern, s.Shape, s.Mirror, s.Palette, s.Seed));
        Assert.Equal((1f, 0f, 1f), (s.Speed, s.Granularity, s.Glow));
    }
}

public class BootstrapAndRandomTests
{
    [Fact]
    public void A_good_blob_is_restored_and_anything_else_rolls_a_random_set()
    {
        var stored = SettingsCodec.Encode(new KaleidoscopeSettings { Pattern = 5, Seed = 77 });
        var restored = SettingsBootstrap.Resolve(stored, new Random(1), out bool created);
        Assert.False(created);
        Assert.Equal(stored, SettingsCodec.Encode(restored));

        // A blob that fails to decode makes Resolve report created and return what
        // KaleidoscopeRandomizer.Create gives; with both generators seeded 1 the two sets encode
        // alike.
        var rolled = SettingsBootstrap.Resolve("garbage", new Random(1), out created);
        Assert.True(created);
        Assert.Equal(SettingsCodec.Encode(KaleidoscopeRandomizer.Create(new Random(1))), SettingsCodec.Encode(rolled));
    }

    [Fact]
    public void Random_settings_are_in_range()
    {
        var random = new Random(12345);
        for (int i = 0; i < 500; i++)
        {
            var s = KaleidoscopeRandomizer.Create(random);
            Assert.InRange(s.Pattern, 0, PatternCatalog.Count - 1);
            Assert.InRange(s.Shape, 0, SymmetryShapes.All.Length - 1);
            Assert.InRange((int)s.Mirror, 0, 4);
            Assert.InRange(s.Palette, 0, PaletteCatalog.Count - 1);
            Assert.InRange(s.Speed, 0.32f, 0.70f);
            Assert.InRange(s.Granularity, 0.28f, 0.70f);
            Assert.InRange(s.Glow, 0.48f, 0.88f);
            Assert.InRange(s.Seed, 1, 99999);
        }
    }
}

public class MotionMathTests
{
    [Fact]
    public void Scales_stop_at_zero_and_reach_their_ends()
    {
        // SpeedScale returns exactly 0 for a speed of 0.0001, reaches 1.65 at speed 1 and stays at
        // 1.65 for 3, so larger speeds are capped.
        Assert.Equal(0f, MotionMath.SpeedScale(0.0001f));
        Assert.Equal(1.65f, MotionMath.SpeedScale(1f), 4);
        Assert.Equal(1.65f, MotionMath.SpeedScale(3f), 4);
        Assert.Equal(0.72f, MotionMath.DetailScale(-1f), 4);
        Assert.Equal(3.87f, MotionMath.DetailScale(1f), 4);
        Assert.Equal(1f, MotionMath.GlowGain(0.5f), 4);
    }

    [Theory]
    [InlineData(0.0199f, "Still")] [InlineData(0.02f, "Slow")] [InlineData(0.25f, "Gentle")]
    [InlineData(0.45f, "Flowing")] [InlineData(0.7f, "Lively")] [InlineData(0.88f, "Swift")]
    public void Speed_labels_change_at_their_thresholds(float speed, string label) => Assert.Equal(label, MotionMath.SpeedLabel(speed));

    [Fact]
    public void Granularity_and_glow_labels_change_at_their_thresholds()
    {
        Assert.Equal(new[] { "Vast", "Large", "Medium", "Fine", "Intricate" },
                     new[] { 0.19f, 0.2f, 0.4f, 0.6f, 0.8f }.Select(MotionMath.GranularityLabel));
        Assert.Equal(new[] { "Soft", "Even", "Bright", "Radiant" },
                     new[] { 0.24f, 0.25f, 0.55f, 0.8f }.Select(MotionMath.GlowLabel));
    }

    [Fact]
    public void Parade_counts_the_planes_within_reach()
    {
        // At time 0 and seed 0 two planes sit mid-view and two 1.58 beyond the edges.
        Assert.Equal(2, MotionMath.ParadeVisibleCount(0, 0, 0f));
        // A reach of 1.5 leaves the two outer planes, 1.58 away, uncounted; 1.6 takes them in,
        // giving four.
        Assert.Equal(2, MotionMath.ParadeVisibleCount(0, 0, 1.5f));
        Assert.Equal(4, MotionMath.ParadeVisibleCount(0, 0, 1.6f));
        Assert.Equal(2.75f, MotionMath.ParadeMargin(0, 0), 4);
    }
}

public class PainterTests
{
    /// <summary>
    /// Paints on a new 48 by 32 RGBA bitmap that the caller disposes.
    /// </summary>
    private static SKBitmap Paint(Action<SKCanvas> draw)
    {
        var bitmap = new SKBitmap(48, 32, SKColorType.Rgba8888, SKAlphaType.Premul);
        using var canvas = new SKCanvas(bitmap);
        draw(canvas);
        return bitmap;
    }

    [Fact]
    public void Draw_paints_a_frame_that_depends_on_the_pattern()
    {
        Assert.Null(KaleidoscopePainter.CompileError);
        // Both calls share size and the last three arguments, so the two frames differ only by
        // pattern.
        using var a = Paint(c => KaleidoscopePainter.Draw(c, 48, 32, new KaleidoscopeSettings { Pattern = 0 }, 1f, 0f, 0f));
        using var b = Paint(c => KaleidoscopePainter.Draw(c, 48, 32, new KaleidoscopeSettings { Pattern = 11 }, 1f, 0f, 0f));
        Assert.Contains(a.Pixels, p => p != SKColors.Transparent);
        Assert.NotEqual(a.Pixels, b.Pixels);
    }

    [Fact]
    public void DrawFallback_paints_the_fan_on_the_stage_colour()
    {
        using var fan = Paint(c => KaleidoscopePainter.DrawFallback(c, 48, 32));
        // The corner keeps the stage colour (7, 6, 12), and some pixel of another colour shows
        // that the fan was drawn.
        Assert.Equal(new SKColor(7, 6, 12), fan.GetPixel(0, 0));
        Assert.Contains(fan.Pixels, p => p != new SKColor(7, 6, 12));
    }
}
