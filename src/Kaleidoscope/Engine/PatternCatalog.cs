/*
 * Describes each pattern as a record and keeps them in one table whose positions match their Id
 * values. The randomizer reads a pattern's suggested field and shape to bias its roll, and Get
 * gives a clamped lookup by index.
 */
using System;

namespace Kaleidoscope.Engine;

/// <param name="Summary">One sentence describing the pattern.</param>
/// <param name="SuggestedField">The geometry suggested for this pattern.</param>
/// <param name="SuggestedShape">Symmetry suggestion, an index into SymmetryShapes.</param>
public sealed record PatternInfo(int Id, string Name, string Summary, MirrorSystem SuggestedField, int SuggestedShape);

/// <summary>
/// The twenty patterns the engine draws.
/// </summary>
public static class PatternCatalog
{
    /// <summary>
    /// Count, not All.Length, bounds both Get and KaleidoscopeSettings.Clamp, so a pattern appended
    /// without raising Count can never be selected.
    /// </summary>
    public const int Count = 20;

    /// <summary>
    /// SuggestedShape indexes SymmetryShapes.All: 3 is Hexagon with 6 folds, 4 Heptagon with 7, 5
    /// Octagon with 8, 7 Decagon with 10 and 8 Dodecagon with 12. The Id in each record equals its
    /// position here.
    /// </summary>
    public static readonly PatternInfo[] All =
    {
        new PatternInfo(0, "Glass Gems", "Brewster's 1817 object cell: large glass jewels drifting in the chamber.", MirrorSystem.Tube, 3),
        new PatternInfo(1, "Stained Shards", "Leaded glass, a voronoi window repeated by the mirrors.", MirrorSystem.TriangleField, 3),
        new PatternInfo(2, "Cathedral Rose", "Rounds of colored glass with gold came, packed like a church window.", MirrorSystem.Mandala, 7),
        new PatternInfo(3, "Jewel Facets", "A cut stone. Facet lines catch the light as the chamber turns.", MirrorSystem.Tube, 5),
        new PatternInfo(4, "Carnival Wheels", "Object wheels on one axle, each ring turning its own way.", MirrorSystem.Mandala, 5),
        new PatternInfo(5, "Oil Lantern", "The oil wheel: liquid color cells rolling against each other.", MirrorSystem.Mandala, 3),
        new PatternInfo(6, "Bead Tumble", "A dry cell of small glass beads.", MirrorSystem.Tube, 7),
        new PatternInfo(7, "Garden Glass", "A teleidoscope aimed at a garden. The world outside becomes the chamber.", MirrorSystem.Mandala, 3),
        new PatternInfo(8, "Firework Wand", "The wand scope: streaks and sparks, like fireworks in a tube.", MirrorSystem.Mandala, 8),
        new PatternInfo(9, "Prism Film", "Polarized light. Interference bands in the style of a Michel-Lévy chart.", MirrorSystem.Tube, 3),
        new PatternInfo(10, "Frost Fern", "Ice on the glass. Branching arms, then the mirrors make the snowflake.", MirrorSystem.Mandala, 3),
        new PatternInfo(11, "Rose Window", "Gothic tracery. Concentric petal rings and a bright hub.", MirrorSystem.Mandala, 8),
        new PatternInfo(12, "Girih Star", "Islamic star lattice, layered 8-point and 10-point girih.", MirrorSystem.Mandala, 5),
        new PatternInfo(13, "Golden Spiral", "Logarithmic ribbons in the golden ratio, winding without a seam.", MirrorSystem.Mandala, 5),
        new PatternInfo(14, "Rhodonea", "Grandi's rose curve, r = cos(kθ), as petals.", MirrorSystem.Mandala, 3),
        new PatternInfo(15, "Hyperbolic Disk", "A Poincaré disk. Circle inversions standing in for a triangle group.", MirrorSystem.Mandala, 4),
        new PatternInfo(16, "Fractal Bloom", "A Julia set colored by an orbit trap, then folded.", MirrorSystem.Mandala, 3),
        new PatternInfo(17, "Lotus Breath", "Petal rings that open and close on a slow breath.", MirrorSystem.Mandala, 5),
        new PatternInfo(18, "Ripple Well", "Circular waves from moving sources, interfering.", MirrorSystem.TriangleField, 3),
        new PatternInfo(19, "Nebula Drift", "Domain-warped clouds and a few quiet stars.", MirrorSystem.Mandala, 3)
    };

    /// <summary>
    /// Out-of-range ids are clamped rather than rejected: -3 returns entry 0 and 40 returns entry
    /// 19.
    /// </summary>
    public static PatternInfo Get(int id)
    {
        id = Math.Clamp(id, 0, PatternCatalog.Count - 1);
        // Lookup is by array position, not by the record's Id field, so reordering entries changes
        // which pattern an index names.
        return All[id];
    }
}
