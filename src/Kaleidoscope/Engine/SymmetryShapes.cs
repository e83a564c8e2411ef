/*
 * Lists ten symmetry shapes by fold count. Settings store an index into All, and FoldsOf turns
 * that index into a fold count.
 */
using System;

namespace Kaleidoscope.Engine;

public readonly record struct SymmetryShape(string Name, int Folds);

public static class SymmetryShapes
{
    /// <summary>Ten shapes, by fold count.</summary>
    public static readonly SymmetryShape[] All =
    {
        new SymmetryShape("Triangle", 3),
        new SymmetryShape("Square", 4),
        new SymmetryShape("Pentagon", 5),
        new SymmetryShape("Hexagon", 6),
        new SymmetryShape("Heptagon", 7),
        new SymmetryShape("Octagon", 8),
        new SymmetryShape("Nonagon", 9),
        new SymmetryShape("Decagon", 10),
        new SymmetryShape("Dodecagon", 12),
        new SymmetryShape("Star", 16)
    };

    /// <summary>
    /// The index is clamped, so -1 gives 3 folds and 12 gives 16. The empty-table branch returns 6.
    /// </summary>
    public static int FoldsOf(int index)
    {
        if (All.Length == 0)
        {
            return 6;
        }

        index = Math.Clamp(index, 0, All.Length - 1);
        return All[index].Folds;
    }
}
