using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace TMHelper
{
    /// <summary>
    /// An implementation of an octree to exact match a palette
    /// </summary>
    public class ColorOctree
    {
        /// <summary>
        /// Static, so the palette list and its count are shared by every tree; building any new
        /// node resets the count to zero.
        /// </summary>
        private static Color[] palColors = new Color[256];
        public ulong lRefs = 0;
        public ulong lRed = 0;
        public ulong lGreen = 0;
        public ulong lBlue = 0;
        private static int numColors = 0;

        public ColorOctree[] octChildren = new ColorOctree[8]; // These will be the next 8 levels down

        public ColorOctree()
        {
            lRefs = 0;
            lRed = 0;
            lGreen = 0;
            lBlue = 0;
            // Every child created while adding pixels also resets the shared count, so ListColors
            // must run only after the tree is finished.
            numColors = 0;
        }

        /// <summary>
        /// Adds a pixel to the tree, from level 7 down to level zero.
        /// </summary>
        /// <param name="cColor">The color to add</param>
        /// <param name="iBits">0 == level seven</param>
        public void AddPixel(Color cColor, int iBits)
        {
            if (iBits == 0)
            {
                lRefs++;
                lRed += cColor.R;
                lGreen += cColor.G;
                lBlue += cColor.B;
                return;
            }
            // get most significant color bit (7-0)
            int idx = ((cColor.R >> 7 & 1) * (4)) |
                      ((cColor.G >> 7 & 1) * (2)) |
                      ((cColor.B >> 7) & 1);
            if (octChildren[idx] == null) octChildren[idx] = new ColorOctree();
            // The deeper levels use the overload that reads bit 6 next, then 5 and so on.
            octChildren[idx].AddPixel(cColor, iBits - 1, 6);
        }

        public void AddPixel(Color cColor, int iBits, int iMSB)
        {
            // Stops at the requested depth or at bit 0, whichever comes first; the colour's full
            // values are summed into the leaf.
            if (iBits == 0 || iMSB == 0)
            {
                lRefs++;
                lRed += cColor.R;
                lGreen += cColor.G;
                lBlue += cColor.B;
                return;
            }
            // get most significant color bit at the MSB given
            int idx = ((cColor.R >> iMSB & 1) * (4)) |
                      ((cColor.G >> iMSB & 1) * (2)) |
                      ((cColor.B >> iMSB) & 1);
            if (octChildren[idx] == null) octChildren[idx] = new ColorOctree();
            octChildren[idx].AddPixel(cColor, iBits - 1, iMSB - 1);
        }

        /// <summary>
        /// True for a node without children.
        /// </summary>
        private bool IsLeaf => Array.TrueForAll(octChildren, c => c == null);

        /// <summary>
        /// Counts the leaf quantity
        /// </summary>
        public ulong CountLeaves()
        {
            ulong branches = 0;
            for (int i = 0; i <= 7; i++)
            {
                if (octChildren[i] != null)
                    branches += octChildren[i].CountLeaves();
            }
            // A node without children counts as one leaf, itself included, and so does an inner
            // node that holds pixels merged up from its children.
            if (branches == 0) return 1;
            else return branches + (lRefs > 0 ? 1UL : 0UL);
        }

        /// <summary>
        /// Moves the RGB details up if there is a branch with only 1 leaf
        /// </summary>
        public void ReduceSingles()
        {
            for (int i = 0; i <= 7; i++)
            {
                if (octChildren[i] == null) continue;
                else
                {
                    octChildren[i].ReduceSingles();
                    // After its own reduction, a leaf child seen by at most one pixel is folded
                    // into this node; a child that still has children keeps them. Sums are
                    // multiplied by lRefs, at most 1, so they are kept unchanged.
                    if (octChildren[i].lRefs <= 1 && octChildren[i].IsLeaf)
                    {
                        lRefs += octChildren[i].lRefs;
                        lRed += (octChildren[i].lRed * octChildren[i].lRefs);
                        lGreen += (octChildren[i].lGreen * octChildren[i].lRefs);
                        lBlue += (octChildren[i].lBlue * octChildren[i].lRefs);
                        octChildren[i] = null;
                    }
                }
            }
        }

        /// <summary>
        /// Removes the lowest occurances of an color until only 256 left
        /// </summary>
        /// <param name="minRefs">The reference count below which a child is merged</param>
        public void ReduceMinimal(ulong minRefs)
        {
            int minRefPosX = -1;
            ulong orgRefs = minRefs;
            for (int i = 0; i <= 7; i++)
            {
                if (octChildren[i] != null)
                {
                    // Descends into every child, so each call merges one leaf under every node
                    // that has leaves as children.
                    octChildren[i].ReduceMinimal(orgRefs);
                    // Tracks the leaf child with the fewest references below minRefs; only that
                    // single child is merged at this level per call. A child that still has
                    // children is never merged, so no pixel leaves the tree.
                    if (octChildren[i].lRefs < minRefs && octChildren[i].IsLeaf)
                    {
                        minRefs = octChildren[i].lRefs;
                        minRefPosX = i;
                    }
                }
            }
            if (minRefPosX >= 0 && octChildren[minRefPosX] != null)
            {
                lRefs += octChildren[minRefPosX].lRefs;
                // Sums are added as totals, so the merged node's average stays the weighted mean
                // of both.
                lRed += octChildren[minRefPosX].lRed;
                lGreen += octChildren[minRefPosX].lGreen;
                lBlue += octChildren[minRefPosX].lBlue;
                octChildren[minRefPosX] = null;
            }
        }

        /// <summary>
        /// Generates a color palette quantized from your image
        /// </summary>
        /// <param name="maxColors">The max amount of colors 256 (256 color gif), 16 (16 color bitmap) etc</param>
        public ColorPalette GeneratePalette(int maxColors)
        {
            Bitmap tmpIndex = new Bitmap(1, 1, PixelFormat.Format8bppIndexed);
            ColorPalette tmpPalette = tmpIndex.Palette;
            // Fills the shared static list from its start, so a second call gives the same palette.
            numColors = 0;
            ListColors();
            // The static list has room for 256 entries, so the tree must have at most 256 leaves
            // by now.
            if (numColors < maxColors) maxColors = numColors;

            for (int i = 0; i < maxColors; i++)
            {
                tmpPalette.Entries[i] = palColors[i];
            }
            for (int i = 0; i < tmpPalette.Entries.Length; i++)
            {
                // Every entry, including the unused ones past maxColors, is forced to be fully
                // opaque.
                tmpPalette.Entries[i] = Color.FromArgb(255, tmpPalette.Entries[i]);
            }
            tmpIndex.Dispose();
            return tmpPalette;
        }

        public void ListColors()
        {
            ulong branches = 0;
            for (int i = 0; i <= 7; i++)
            {
                if (octChildren[i] != null)
                {
                    branches++;
                    octChildren[i].ListColors();
                }
            }
            if (branches == 0 || lRefs > 0)
            {
                // Each leaf, and each inner node holding merged pixels, contributes the average of
                // its summed channels, e.g. sums 300, 60, 90 over 3 pixels give (100, 20, 30).
                // Every leaf holds at least one pixel, as ReduceMinimal merges only leaves.
                palColors[numColors] = Color.FromArgb((int)(lRed / lRefs), (int)(lGreen / lRefs), (int)(lBlue / lRefs));
                numColors++;
            }
        }

        public byte GetNearestColor(Color cColor, ColorPalette cPal)
        {
            float lDist;
            // Starts above the largest possible distance, sqrt(3*255*255) ≈ 441.7, so the first
            // entry always matches.
            float lLeastDist = 512;
            int iRedDist, iGreenDist, iBlueDist;
            byte iColorIndex = 0;
            Color cMatchColor;
            Color[] cPalette = cPal.Entries;
            for (int cur = 0; cur < cPalette.Length; cur++)
            {
                cMatchColor = cPalette[cur];
                iRedDist = cColor.R - cMatchColor.R;
                iGreenDist = cColor.G - cMatchColor.G;
                iBlueDist = cColor.B - cMatchColor.B;
                lDist = (iRedDist * iRedDist + iGreenDist * iGreenDist + iBlueDist * iBlueDist);
                lDist = (float)Math.Sqrt(lDist);
                // A strict comparison keeps the first entry on ties, so duplicate or unused black
                // entries later in the palette never replace an earlier match.
                if (lDist < lLeastDist)
                {
                    lLeastDist = lDist;
                    // The index is truncated to a byte, which fits because 8bpp palettes hold at
                    // most 256 entries.
                    iColorIndex = (byte)cur;
                }
            }
            return iColorIndex;
        }
    }
}
