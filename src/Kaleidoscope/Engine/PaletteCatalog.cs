/*
 * Lists twelve palette names. Count is what Clamp and the randomizer use to bound Palette indexes,
 * so it has to stay equal to the array length.
 */
namespace Kaleidoscope.Engine;

/// <summary>
/// Twelve color worlds.
/// </summary>
public static class PaletteCatalog
{
    public const int Count = 12;

    public static readonly string[] Names =
    {
        "Ruby Gold",
        "Sapphire",
        "Emerald",
        "Aurora",
        "Stained Glass",
        "Oil Slick",
        "Festival",
        "Temple",
        "Orchid",
        "Solar",
        "Arctic",
        "Prism"
    };
}
