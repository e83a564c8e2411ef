namespace Kaleidoscope.Engine;

/// <summary>
/// Display names for the five geometries, in MirrorSystem order.
/// </summary>
public static class FieldCatalog
{
    /// <summary>
    /// Must equal the MirrorSystem member count and the length of Names.
    /// </summary>
    public const int Count = 5;

    public static readonly string[] Names =
    { "Tube", "Mandala", "Triangle tessellation", "Square tessellation", "Prism tessellation" };
}
