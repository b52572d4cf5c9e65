/*
 * Tests that reducing a tile to at most 256 colours through the colour octree, and saving it as a
 * GIF, gives an image close to the tile. SaveAsGif does the same steps a caller would: build the
 * tree, reduce it, map the tile onto the tree's palette, write the GIF to a temporary file and
 * read it back. The two facts check a many-coloured tile against colour-distance bounds and a tile
 * of few colours for an exact match. Test parallelization is turned off for the whole assembly.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using TMHelper;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class GifTests
{
    /// <summary>A 32bpp tile, or one of the given format, whose colours are given per pixel.</summary>
    public static Bitmap Tile(int width, int height, Func<int, int, Color> color, PixelFormat format = PixelFormat.Format32bppArgb)
    {
        var bmp = new Bitmap(width, height, format);
        for (int y = 0; y < height; y++)
            for (int x = 0; x < width; x++)
                bmp.SetPixel(x, y, color(x, y));
        return bmp;
    }

    /// <summary>Reduces and saves the tile as the split windows do for GIF, and reads it back.</summary>
    static Bitmap SaveAsGif(Bitmap tile)
    {
        ColorOctree tree = QuickHelper.BuildTree(tile);
        // Each ReduceMinimal call is given the tile's pixel count, and the loop repeats until the
        // tree's leaves fit a 256-entry palette.
        while (tree.CountLeaves() > 256)
            tree.ReduceMinimal((ulong)(tile.Width * tile.Height));
        var path = Path.GetTempFileName();
        QuickHelper.MatchPalette(tree, tile, tree.GeneratePalette(256)).Save(path, ImageFormat.Gif);
        var copy = new Bitmap(path);
        File.Delete(path);
        return copy;
    }

    /// <summary>
    /// Takes the largest single-channel difference, so (10,20,30) against (14,15,30) gives
    /// max(4,5,0) = 5.
    /// </summary>
    static int Distance(Color a, Color b) =>
        Math.Max(Math.Abs(a.R - b.R), Math.Max(Math.Abs(a.G - b.G), Math.Abs(a.B - b.B)));

    [Fact]
    public void TileOfManyColoursSavesAsGifOfAtMost256OfItsOwnColours()
    {
        // 64 x 48 from ImageMagick's "plasma:red-blue -seed 1": about 2,500 leaves in the tree.
        var tile = new Bitmap(64, 48, PixelFormat.Format32bppArgb);
        using (var plasma = new Bitmap(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "plasma.png")))
        using (var g = Graphics.FromImage(tile))
            g.DrawImage(plasma, 0, 0, 64, 48);
        var gif = SaveAsGif(tile);

        Assert.Equal(tile.Size, gif.Size);
        var pixels = from y in Enumerable.Range(0, 48) from x in Enumerable.Range(0, 64)
                     select new { Tile = tile.GetPixel(x, y), Gif = gif.GetPixel(x, y) };
        // The list makes the GetPixel query run once instead of again for each Min, Max, All and
        // Average below.
        pixels = pixels.ToList();
        Assert.InRange(pixels.Select(p => p.Gif).Distinct().Count(), 1, 256);
        // For one channel, checks that every GIF value lies between the tile's lowest and highest
        // values of that channel.
        Func<Func<Color, int>, bool> inTileRange = channel =>
        {
            int min = pixels.Min(q => channel(q.Tile)), max = pixels.Max(q => channel(q.Tile));
            return pixels.All(p => channel(p.Gif) >= min && channel(p.Gif) <= max);
        };
        Assert.True(inTileRange(c => c.R) && inTileRange(c => c.G) && inTileRange(c => c.B));
        Assert.All(pixels, p => Assert.InRange(Distance(p.Tile, p.Gif), 0, 64));
        Assert.InRange(pixels.Average(p => Distance(p.Tile, p.Gif)), 0, 12);
    }

    [Fact]
    public void TileOfFewColoursKeepsThemExactly()
    {
        // Also from a 24-bit tile, as a JPEG gives, with 3 bytes a pixel.
        foreach (var format in new[] { PixelFormat.Format32bppArgb, PixelFormat.Format24bppRgb })
        {
            // Channels step by 16, above the two low bits that share a leaf, so the 256 colours
            // stay in separate leaves, fit without reduction and must come back exactly.
            var tile = Tile(16, 16, (x, y) => Color.FromArgb(x * 16, y * 16, 100), format);
            var gif = SaveAsGif(tile);
            for (int y = 0; y < 16; y++)
                for (int x = 0; x < 16; x++)
                    Assert.Equal(tile.GetPixel(x, y).ToArgb(), gif.GetPixel(x, y).ToArgb());
        }
    }
}
