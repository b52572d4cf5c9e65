/*
 * Tests the ColorOctree operations and the QuickHelper steps around them: building a tree from a
 * tile, counting leaves, ReduceMinimal and ReduceSingles, averaging leaves into a palette, finding
 * the nearest palette entry and writing palette indexes into an 8bpp bitmap. Tree builds small
 * trees at a chosen depth, Pixels totals the pixel counts over a whole tree to show that
 * reductions lose no pixels, and Palette gives a 256-entry palette in which only the chosen
 * entries are not white.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Runtime.InteropServices;
using TMHelper;
using Xunit;

public class OctreeTests
{
    static ColorOctree Tree(int depth, params Color[] colors)
    {
        var tree = new ColorOctree();
        foreach (var color in colors)
            tree.AddPixel(color, depth);
        return tree;
    }

    /// <summary>
    /// Adds the node's own lRefs to those of all non-null children, recursively.
    /// </summary>
    static ulong Pixels(ColorOctree node) =>
        node.lRefs + node.octChildren.Where(c => c != null).Aggregate(0UL, (sum, c) => sum + Pixels(c));

    /// <summary>A palette of 256 white entries with the given ones set.</summary>
    static ColorPalette Palette(params (int Index, Color Color)[] entries)
    {
        // The 1x1 indexed bitmap supplies the palette object, because ColorPalette has no public
        // constructor.
        var palette = new Bitmap(1, 1, PixelFormat.Format8bppIndexed).Palette;
        for (int i = 0; i < palette.Entries.Length; i++)
            palette.Entries[i] = Color.White;
        foreach (var entry in entries)
            palette.Entries[entry.Index] = entry.Color;
        return palette;
    }

    [Fact]
    public void BuildTreeSharesALeafBetweenColoursThatDifferOnlyInTheirLowestTwoBits()
    {
        // Black and (3,3,3) differ only in their two lowest bits, so they are expected to land in
        // one leaf.
        var tile = GifTests.Tile(4, 1, (x, y) => new[] { Color.FromArgb(0, 0, 0), Color.FromArgb(3, 3, 3), Color.Red, Color.Blue }[x]);
        ColorOctree tree = QuickHelper.BuildTree(tile);

        Assert.Equal(3UL, tree.CountLeaves());
        var leaf = tree;
        // Both colours have zeros in their top six bits, so child 0 at each of six levels leads to
        // their shared leaf.
        for (int level = 0; level < 6; level++)
            leaf = leaf.octChildren[0];
        // Two pixels, and each channel sums to 0 + 3 = 3.
        Assert.Equal(new ulong[] { 2, 3, 3, 3 }, new[] { leaf.lRefs, leaf.lRed, leaf.lGreen, leaf.lBlue });
        // An empty tree counts as one leaf, its root.
        Assert.Equal(1UL, new ColorOctree().CountLeaves());
    }

    [Fact]
    public void ReduceMinimalBringsTheTreeDownTo256LeavesAndKeepsEveryPixel()
    {
        // With 40 × 25 = 1000 pixels and no two colours sharing a leaf, the tree starts with 1000
        // leaves.
        var tile = GifTests.Tile(40, 25, (x, y) => Color.FromArgb(x * 6, y * 10, (x + y) * 4));
        ColorOctree tree = QuickHelper.BuildTree(tile);
        Assert.Equal(1000UL, tree.CountLeaves());
        while (tree.CountLeaves() > 256)
            tree.ReduceMinimal(1000);
        Assert.InRange(tree.CountLeaves(), 1UL, 256UL);
        Assert.Equal(1000UL, Pixels(tree));

        // A leaf merged into a node that keeps other children still gives its colour.
        var merged = Tree(1, Color.Red, Color.Blue, Color.Blue);
        // At depth 1, red and blue go into different children, so one reduction leaves two leaves
        // and red must still appear in the palette.
        merged.ReduceMinimal(3);
        Assert.Equal(2UL, merged.CountLeaves());
        Assert.Contains(Color.Red.ToArgb(), merged.GeneratePalette(256).Entries.Take(2).Select(c => c.ToArgb()));
    }

    [Fact]
    public void GeneratePaletteGivesEachLeafItsAverageColour()
    {
        // The first two colours share a leaf at depth 6, so their entry is the average (8+10)/2 =
        // 9, 21, 33.
        var tree = Tree(6, Color.FromArgb(8, 20, 32), Color.FromArgb(10, 22, 34), Color.FromArgb(200, 100, 50));
        ColorPalette palette = tree.GeneratePalette(256);

        Assert.Equal(Color.FromArgb(9, 21, 33).ToArgb(), palette.Entries[0].ToArgb());
        Assert.Equal(Color.FromArgb(200, 100, 50).ToArgb(), palette.Entries[1].ToArgb());
        // Entries past the leaves are still expected to be opaque.
        Assert.All(palette.Entries.Skip(2), c => Assert.Equal(255, c.A));
        Assert.Equal(palette.Entries, tree.GeneratePalette(256).Entries);
    }

    [Fact]
    public void GetNearestColorTakesTheClosestEntryAndTheFirstOfEqualOnes()
    {
        var palette = Palette((3, Color.FromArgb(90, 0, 0)), (7, Color.FromArgb(110, 0, 0)));
        // Red 100 is 10 from both 90 and 110, so the tie goes to the earlier index 3; 106 is 4
        // from 110 and 16 from 90, so it gives 7.
        Assert.Equal(3, new ColorOctree().GetNearestColor(Color.FromArgb(100, 0, 0), palette));
        Assert.Equal(7, new ColorOctree().GetNearestColor(Color.FromArgb(106, 0, 0), palette));
    }

    [Fact]
    public void MatchPaletteGivesEachPixelItsPaletteIndex()
    {
        var colors = new[] { Color.Red, Color.Lime, Color.Blue, Color.FromArgb(250, 10, 0) };
        var tile = GifTests.Tile(2, 2, (x, y) => colors[y * 2 + x]);
        var palette = Palette((1, Color.Red), (2, Color.Lime), (4, Color.Blue));

        Bitmap indexed = QuickHelper.MatchPalette(new ColorOctree(), tile, palette);

        Assert.Equal(PixelFormat.Format8bppIndexed, indexed.PixelFormat);
        var data = indexed.LockBits(new Rectangle(0, 0, 2, 2), ImageLockMode.ReadOnly, indexed.PixelFormat);
        // Rows may be padded, so the second row is read at Stride, not at the width.
        var indexes = new[] { Marshal.ReadByte(data.Scan0, 0), Marshal.ReadByte(data.Scan0, 1),
                              Marshal.ReadByte(data.Scan0, data.Stride), Marshal.ReadByte(data.Scan0, data.Stride + 1) };
        indexed.UnlockBits(data);
        // (250,10,0) has no exact entry and maps to red at index 1.
        Assert.Equal(new byte[] { 1, 2, 4, 1 }, indexes);
    }

    [Fact]
    public void ReduceSinglesFoldsSinglePixelLeavesIntoTheirParent()
    {
        // At depth 1 the lone reddish pixel and the three blue ones go into different children, so
        // only the reddish leaf has a single pixel.
        var tree = Tree(1, Color.FromArgb(200, 10, 20), Color.Blue, Color.Blue, Color.Blue);
        tree.ReduceSingles();

        // The folded pixel's count and colour sums now sit on the root.
        Assert.Equal(new ulong[] { 1, 200, 10, 20 }, new[] { tree.lRefs, tree.lRed, tree.lGreen, tree.lBlue });
        var kept = tree.octChildren.Single(c => c != null);
        Assert.Equal(3UL, kept.lRefs);

        // A branch without pixels of its own keeps the leaves below it.
        var deep = Tree(2, Color.Blue, Color.Blue, Color.FromArgb(200, 10, 20));
        // At depth 2 the single pixel hangs below an intermediate node that holds no pixels
        // itself, and the total still comes to 3.
        deep.ReduceSingles();
        Assert.Equal(3UL, Pixels(deep));
    }
}
