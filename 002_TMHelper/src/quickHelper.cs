/*
 * Turns a bitmap's pixels into an octree of summed colors and maps a bitmap onto an 8-bit indexed
 * image with a given palette. BuildTree and MatchPalette both lock the source as 32 bits per pixel
 * and walk it row by row through raw pointers. BuildTree feeds each pixel's RGB into the tree.
 * MatchPalette writes, for each pixel, the index of the nearest palette entry.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace TMHelper
{
    public static class QuickHelper
    {
        public static int flagMode = (int)SourceMode.SingleImage;
        public enum SourceMode : int
        {
            SingleImage = 1,
            FolderBatch = 2
        }

        /// <summary>
        /// Colorize a image from an existing octree.
        /// </summary>
        /// <param name="octColors">Your octree</param>
        /// <param name="originalImage">The image to turn into a palette</param>
        /// <param name="palColors">The palette that you want</param>
        public static unsafe Bitmap MatchPalette(ColorOctree octColors, Bitmap originalImage, ColorPalette palColors)
        {
            Bitmap bmpIndexed = new Bitmap(originalImage.Width, originalImage.Height, PixelFormat.Format8bppIndexed);
            // The pixel loop below matches every source color against this palette, read back from
            // the new bitmap.
            bmpIndexed.Palette = palColors;

            BitmapData bdSrc = originalImage.LockBits(
                    new Rectangle(0, 0, originalImage.Width, originalImage.Height),
                    ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);

            BitmapData bdDest = bmpIndexed.LockBits(
                    new Rectangle(0, 0, originalImage.Width, originalImage.Height),
                    ImageLockMode.WriteOnly, bmpIndexed.PixelFormat);

            IntPtr Scan0Src = bdSrc.Scan0;
            IntPtr Scan0Dest = bdDest.Scan0;

            byte* pixelSrc;    // byte* uses for unsafe context
            byte* pixelDest;
            byte* pixelR;
            byte* pixelG;
            byte* pixelB;

            if (bdSrc.Stride > 0)
            {
                pixelSrc = (byte*)Scan0Src.ToPointer();
            }
            else
            {
                // With a negative stride, the start moves to the lowest-addressed row, Scan0 plus
                // Stride times (Height - 1), so rows can be stepped with the positive offset
                // below; e.g. stride -400 and height 3 start 800 bytes below Scan0.
                pixelSrc = ((byte*)Scan0Src.ToPointer() + bdSrc.Stride * (bdSrc.Height - 1));
            }
            // Bytes per row, padding included, which may exceed 4 times the width.
            uint offsetSrc = (uint)Math.Abs(bdSrc.Stride);

            if (bdDest.Stride > 0)
            {
                pixelDest = (byte*)Scan0Dest.ToPointer();
            }
            else
            {
                pixelDest = ((byte*)Scan0Dest.ToPointer() + bdDest.Stride * (bdDest.Height - 1));
            }
            uint offsetDest = (uint)Math.Abs(bdDest.Stride);

            for (int y = 0; y < originalImage.Height; y++)
            {
                for (int x = 0; x < originalImage.Width; x++)
                {
                    // Each source pixel is read as 4 bytes in B, G, R order, as the source is locked
                    // in a 32 bits per pixel format whatever its own; alpha is ignored.
                    pixelB = pixelSrc + (offsetSrc * y) + (4 * x);
                    pixelG = pixelSrc + (offsetSrc * y) + (4 * x) + 1;
                    pixelR = pixelSrc + (offsetSrc * y) + (4 * x) + 2;

                    Color clrCurrent = Color.FromArgb(*pixelR, *pixelG, *pixelB);
                    // Checks every entry by Euclidean RGB distance, and a tie keeps the earlier
                    // index. The starting limit of 512 is above the largest possible distance,
                    // about 441.7, so some entry is always chosen.
                    byte paletteIndex = octColors.GetNearestColor(clrCurrent, bmpIndexed.Palette);

                    // The destination holds one byte per pixel, so the index goes at the row
                    // offset plus x.
                    byte* destPixel = pixelDest + (offsetDest * y) + x;

                    *destPixel = paletteIndex;
                }
            }

            originalImage.UnlockBits(bdSrc);
            // Both bitmaps must be unlocked before the indexed one is returned and used.
            bmpIndexed.UnlockBits(bdDest);
            return bmpIndexed;
        }

        public static unsafe ColorOctree BuildTree(Bitmap sourceImage)
        {
            ColorOctree octColors = new ColorOctree();
            BitmapData bmd = sourceImage.LockBits(
                    new Rectangle(0, 0, sourceImage.Width, sourceImage.Height),
                    ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            IntPtr Scan0 = bmd.Scan0;

            byte* pixel;    // byte* uses for unsafe context
            byte* pixelR;
            byte* pixelG;
            byte* pixelB;

            if (bmd.Stride > 0)
            {
                pixel = (byte*)Scan0.ToPointer();
            }
            else
            {
                pixel = ((byte*)Scan0.ToPointer() + bmd.Stride * (bmd.Height - 1));
            }
            uint offset = (uint)Math.Abs(bmd.Stride);

            for (int y = 0; y < sourceImage.Height; y++)
            {
                for (int x = 0; x < sourceImage.Width; x++)
                {
                    pixelB = pixel + (offset * y) + (4 * x);
                    pixelG = pixel + (offset * y) + (4 * x) + 1;
                    pixelR = pixel + (offset * y) + (4 * x) + 2;

                    Color pix = Color.FromArgb(*pixelR, *pixelG, *pixelB);
                    // A depth of 6 splits on bits 7 to 2 of each channel. The root picks a child
                    // by bit 7, and each level below uses the next lower bit. A pixel is summed
                    // six levels down, so colors that differ only in bits 1 and 0 share a node.
                    octColors.AddPixel(pix, 6);
                }
            }
            sourceImage.UnlockBits(bmd);
            return octColors;
        }
    }
}
