/*
 * Re-encodes bitmaps as JPEG files and provides two drawing helpers. Both JpgSave overloads redraw
 * the source into a fresh 24-bit RGB bitmap using high-quality Graphics settings. They then fetch
 * the JPEG codec through GetEncoderInfo and save with a single Quality parameter. The first
 * overload keeps the pixel size at quality 100; the second scales the image to fit a box at a
 * caller-given quality. Each overload brackets its work with ChpPdfDiagnostics.Push and Pop, so
 * the save is the current diagnostics origin while it runs. ColorFromAhsb is a standalone static
 * converter, and the renderer paints tool strip separators as a thick centred line.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Text;

using System.Runtime.InteropServices;

namespace PriviRia
{
    public class ChpImageUtils
    {


        /// <summary>
        /// Save a given Bitmap as JPG
        /// </summary>
        /// <param name="image">The bitmap.</param>
        /// <param name="filePath">Name of the file.</param>
        public void JpgSave(Bitmap image, String filePath)
        {
            // Pop is reached only when drawing and saving succeed. An exception leaves this entry
            // on the trace stack, with the origin still pointing here.
            ChpPdfDiagnostics.Push("RaltafenImageUtils:JpgSave", 23);

            int width = image.Width;
            int height = image.Height;

            // Create a new bitmap with the correct size and format
            Bitmap newBitmap = new Bitmap(width, height, PixelFormat.Format24bppRgb);
            // Format24bppRgb has no alpha channel, so drawing into it flattens any transparency in
            // the source.
            using (Graphics g = Graphics.FromImage(newBitmap))
            {
                // High-quality settings for resizing
                g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
                // Width and height are the source's own, so this overload changes only the pixel
                // format and encoding, not the size.
                g.DrawImage(image, 0, 0, width, height);
            }
            ImageCodecInfo jpgEncoder = GetEncoderInfo(ImageFormat.Jpeg);
            System.Drawing.Imaging.Encoder myEncoder = System.Drawing.Imaging.Encoder.Quality;
            var myEncoderParameters = new EncoderParameters(1);
            // Quality is fixed at 100, the top of the JPEG quality scale.
            var myEncoderParameter = new EncoderParameter(myEncoder, 100L);
            myEncoderParameters.Param[0] = myEncoderParameter;

            newBitmap.Save(filePath, jpgEncoder, myEncoderParameters);

            // Release resources
            newBitmap.Dispose();
            ChpPdfDiagnostics.Pop();
        }

        public void JpgSave(Bitmap image, int maxWidth, int maxHeight, int quality, String filePath)
        {
            int width = image.Width;
            int height = image.Height;
            // The text matches the first overload but the code is 24, so only the numeric code
            // tells the two apart in a trace.
            ChpPdfDiagnostics.Push("RaltafenImageUtils:JpgSave", 24);

            // Scale to fit the maximum size
            float ratioX = (float)maxWidth / width;
            float ratioY = (float)maxHeight / height;
            // Taking the smaller ratio makes the result fit both limits while keeping the aspect
            // ratio. Example: 4000x3000 into 1000x1000 gives ratioX 0.25 and ratioY 0.333, so the
            // ratio is 0.25 and the result is 1000x750. A ratio above 1 enlarges a small image.
            float ratio = Math.Min(ratioX, ratioY);

            // The int casts truncate. A side that comes out below one pixel becomes 0, which the
            // Bitmap constructor rejects with an exception.
            width = (int)((float)image.Width * ratio);
            height = (int)((float)image.Height * ratio);

            // Create a new bitmap with the correct size and format
            Bitmap newBitmap = new Bitmap(width, height, PixelFormat.Format24bppRgb);
            using (Graphics g = Graphics.FromImage(newBitmap))
            {
                // High-quality settings for resizing
                g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;

                g.DrawImage(image, 0, 0, width, height);
            }
            ImageCodecInfo jpgEncoder = GetEncoderInfo(ImageFormat.Jpeg);
            System.Drawing.Imaging.Encoder myEncoder = System.Drawing.Imaging.Encoder.Quality;
            var myEncoderParameters = new EncoderParameters(1);
            // The caller's quality is passed through unchanged, with no clamping to the 0 to 100
            // JPEG range.
            var myEncoderParameter = new EncoderParameter(myEncoder, (long)quality);
            myEncoderParameters.Param[0] = myEncoderParameter;

            newBitmap.Save(filePath, jpgEncoder, myEncoderParameters);

            // Release resources
            newBitmap.Dispose();
            ChpPdfDiagnostics.Pop();
        }

        private ImageCodecInfo GetEncoderInfo(ImageFormat format)
        {
            // Returns the codec whose FormatID equals the format's Guid, searched among the
            // installed image decoders. SingleOrDefault gives null when none matches and throws
            // when more than one does.
            return ImageCodecInfo.GetImageDecoders().SingleOrDefault(c => c.FormatID == format.Guid);
        }


        /// <summary>
        /// Converts alpha 0..255, hue 0..360, and saturation and brightness 0..1 into a Color. Any
        /// value outside those inclusive ranges throws ArgumentOutOfRangeException. The model works
        /// like HSL: brightness 0.5 with saturation 1 yields a fully saturated colour.
        /// </summary>
        public static Color ColorFromAhsb(int a, float h, float s, float b)
        {
            if (0 > a || 255 < a)
            {
                throw new ArgumentOutOfRangeException("Alpha is out of range");
            }

            if (0f > h || 360f < h)
            {
                throw new ArgumentOutOfRangeException("Hue is out of range");
            }

            if (0f > s || 1f < s)
            {
                throw new ArgumentOutOfRangeException("Saturation is out of range");
            }

            if (0f > b || 1f < b)
            {
                throw new ArgumentOutOfRangeException("Brightness is out of range");
            }

            // Zero saturation is pure grey: all three channels are brightness times 255, and hue
            // is ignored.
            if (0 == s)
            {
                return Color.FromArgb(a, Convert.ToInt32(b * 255),
                  Convert.ToInt32(b * 255), Convert.ToInt32(b * 255));
            }

            float fMax, fMid, fMin;
            int iSextant, iMax, iMid, iMin;

            // fMax and fMin are the highest and lowest channel levels. Example: b 0.75 and s 0.5
            // give fMax 0.75 - 0.375 + 0.5 = 0.875 and fMin 0.75 + 0.375 - 0.5 = 0.625.
            if (0.5 < b)
            {
                fMax = b - (b * s) + s;
                fMin = b + (b * s) - s;
            }
            else
            {
                fMax = b + (b * s);
                fMin = b - (b * s);
            }

            // The sextant is the 60-degree slice holding the hue. A hue of 360 gives 6, which
            // falls to the default case like 0, so both ends of the range give red.
            iSextant = (int)Math.Floor(h / 60f);
            // Hues from 300 upward are moved to -60..0, so the sextant 5 position is measured back
            // from red.
            if (300f <= h)
            {
                h -= 360f;
            }

            h /= 60f;
            // Example with h 90, s 1, b 0.5: the sextant is 1 and h becomes 1.5.
            // floor(((1+1)%6)/2) is 1, so h becomes -0.5, and the odd branch gives fMid = 0 -
            // (-0.5 x 1) = 0.5.
            h -= 2f * (float)Math.Floor(((iSextant + 1f) % 6f) / 2f);
            if (0 == iSextant % 2)
            {
                fMid = (h * (fMax - fMin)) + fMin;
            }
            else
            {
                fMid = fMin - (h * (fMax - fMin));
            }

            // Convert.ToInt32 rounds halves to even, so fMid 0.5 gives 127.5 and then 128. The
            // example above therefore ends in case 1 as red 128, green 255, blue 0.
            iMax = Convert.ToInt32(fMax * 255);
            iMid = Convert.ToInt32(fMid * 255);
            iMin = Convert.ToInt32(fMin * 255);

            // Each sextant places max, mid and min into a different red, green, blue order;
            // sextants 0 and 6 share the default order.
            switch (iSextant)
            {
                case 1:
                    return Color.FromArgb(a, iMid, iMax, iMin);
                case 2:
                    return Color.FromArgb(a, iMin, iMax, iMid);
                case 3:
                    return Color.FromArgb(a, iMin, iMid, iMax);
                case 4:
                    return Color.FromArgb(a, iMid, iMin, iMax);
                case 5:
                    return Color.FromArgb(a, iMax, iMin, iMid);
                default:
                    return Color.FromArgb(a, iMax, iMid, iMin);
            }
        }
    }

    /// <summary>
    /// Replaces the default separator painting entirely, because OnRenderSeparator never calls the
    /// base renderer.
    /// </summary>
    public class RaltafenToolStripRenderer : System.Windows.Forms.ToolStripProfessionalRenderer
    {
        protected override void OnRenderSeparator(System.Windows.Forms.ToolStripSeparatorRenderEventArgs e)
        {
            Rectangle rect = new Rectangle(Point.Empty, e.Item.Size);
            Pen pen = new Pen(e.Item.BackColor);
            //get the center of the Separator for the line drawing
            int center = rect.Height / 2;


            // Outlines the item area in its back colour. The rectangle starts at the origin, so
            // Right and Bottom equal the width and height that DrawRectangle expects.
            e.Graphics.DrawRectangle(pen, rect.Left, rect.Top, rect.Right, rect.Bottom);
            pen.Dispose();
            pen = new Pen(e.Item.ForeColor, (float)3);

            // Draws a 3-pixel line in the fore colour across the vertical middle. Each Pen is
            // disposable, so it is released right after use.
            e.Graphics.DrawLine(pen, rect.Left, center, rect.Right - 1, center);
            pen.Dispose();
        }
    }
}
