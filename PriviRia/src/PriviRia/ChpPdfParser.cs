/*
 * Reads one PDF for the import through the static RaltafenPdfParser core, keeping that document's
 * parser state in this instance between calls. Each public call except PdfClose and
 * ChpPdfParserClear runs StateIn, which takes the parser lock and loads this instance's fields
 * into the static parser, then runs StateOut in a finally to copy the state back, clear the static
 * parser and release the lock. PdfOpen must come first: it reads the objects, sets the trailer and
 * picks the image list. The other calls depend on what it leaves. Images are numbered from 1 in
 * object-number order, and that number links ImageCount, ImageExtract and the page entries.
 * ReadPages scans content streams for where each image is drawn, and images that are not JPEG are
 * decoded by SamplesToBitmap into 24-bit RGB.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;

namespace PriviRia
{
    /// <summary>
    /// One PDF document for the import: its images (counted, decoded, written as JPEG files) and
    /// its pages with where each image is drawn. Each instance keeps its own document; the
    /// parser core is static, so every call brings this document in under the parser lock.
    /// </summary>
    public class ChpPdfParser
    {
        /// <summary>
        /// It is drawn on every placeholder bitmap and used as the diagnostic text; being public
        /// and static, one assignment changes it for all instances.
        /// </summary>
        public static string unSupportedFormatMessage = "Unsupported image format";

        /// <summary>
        /// ReadPages rebuilds this list on each call, and ChpPdfParserClear empties it.
        /// </summary>
        public List<PdfPage> pages = new List<PdfPage>();

        /// <summary>
        /// A page: its images (X = image number as ImageExtract counts them, from 1; Y = the
        /// image's object number), the matrix [a b c d e f] that places each one on the page
        /// (image space 0..1 to page space), and the page's /Rotate in degrees.
        /// </summary>
        public class PdfPage
        {
            /// <summary>
            /// Set from pages.Count + 1 when the page leaf is reached, so pages are numbered from 1
            /// in page-tree order.
            /// </summary>
            public int pageNumber;
            public int rotate;
            /// <summary>
            /// imagesList and imagesMatrix are filled together, so the same index describes one
            /// drawing; an image drawn twice on a page appears twice.
            /// </summary>
            public List<Point> imagesList = new List<Point>();
            public List<float[]> imagesMatrix = new List<float[]>();

            public override string ToString()
            {
                return String.Format("Page {0}: {1} image(s), rotation {2}", pageNumber, imagesList.Count, rotate);
            }
        }

        /// <summary>
        /// Size and colour kind of one image: 0 unknown, 1 black and white, 2 grey levels,
        /// 3 colours; SetLanguage gives the captions.
        /// </summary>
        public class imageShortMetrics
        {
            /// <summary>
            /// colorKind indexes captions, so it must stay within 0..3; ImageCount sets 1, 2 or 3,
            /// or leaves 0.
            /// </summary>
            public int width, height, colorKind;
            public static bool initialized = false;
            private static string[] captions = { "<unknown>", "Black and white", "Gray levels", "Colors" };

            /// <summary>
            /// The order of the arguments must match the colorKind values, and being static the
            /// captions change for every instance.
            /// </summary>
            public static void SetLanguage(string unknown, string blackAndWhite, string grey, string colour)
            {
                captions = new string[] { unknown, blackAndWhite, grey, colour };
                initialized = true;
            }

            public override string ToString()
            {
                return String.Format("({0} x {1}, {2})", width, height, captions[colorKind]);
            }
        }

        // this document, brought into RaltafenPdfParser for each call
        private List<RaltafenPDFObject> pdfObjects = new List<RaltafenPDFObject>();
        private Dictionary<string, int> hashTable = new Dictionary<string, int>();
        /// <summary>
        /// StateOut sets the static fs to null after copying it here, so the open file stays with
        /// this instance between calls.
        /// </summary>
        private FileStream fs = null;
        private PdfEncryptionMetrics decoder = null;
        private string cryptRef = "";
        private RaltafenPDFObject trailer = null;
        /// <summary>
        /// Index + 1 is the image number used by ImageExtract, ImageCount and PdfPage.imagesList.
        /// </summary>
        private List<RaltafenPDFObject> images = new List<RaltafenPDFObject>();

        /// <summary>
        /// Monitor.Enter is not undone here; every caller runs StateOut in a finally, so the lock
        /// is released even when the work throws.
        /// </summary>
        private void StateIn()
        {
            Monitor.Enter(RaltafenPdfParser.parserLock);
            RaltafenPdfParser.pdfObjects = pdfObjects;
            RaltafenPdfParser.hashTable = hashTable;
            RaltafenPdfParser.fs = fs;
            RaltafenPdfParser.decoder = decoder;
            RaltafenPdfParser.cryptRef = cryptRef;
            RaltafenPdfParser.trailer = trailer;
        }

        /// <summary>
        /// The lists are taken back by reference from whatever the static fields hold, so a list
        /// the parser replaced is kept. Monitor.Exit must run on the same thread as StateIn's
        /// Enter.
        /// </summary>
        private void StateOut()
        {
            pdfObjects = RaltafenPdfParser.pdfObjects;
            hashTable = RaltafenPdfParser.hashTable;
            fs = RaltafenPdfParser.fs;
            decoder = RaltafenPdfParser.decoder;
            cryptRef = RaltafenPdfParser.cryptRef;
            trailer = RaltafenPdfParser.trailer;
            RaltafenPdfParser.fs = null;
            RaltafenPdfParser.PdfClear();
            Monitor.Exit(RaltafenPdfParser.parserLock);
        }

        /// <summary>
        /// Opens the file and reads its objects; the images are the image XObjects that are not
        /// another image's mask, in object number order. Throws when the file can't be read.
        /// </summary>
        public void PdfOpen(string fileName)
        {
            StateIn();
            try
            {
                RaltafenPdfParser.PdfOpen(fileName);
                // Every image's SMask and Mask values are gathered as text; an image whose own "n
                // g R" reference is among them is a mask and gets no image number.
                List<string> masks = new List<string>();
                foreach (RaltafenPDFObject o in RaltafenPdfParser.pdfObjects)
                {
                    if (o.GetStringValue("Subtype") != "Image") { continue; }
                    masks.Add(o.GetStringValue("SMask"));
                    masks.Add(o.GetStringValue("Mask"));
                }
                // Ordering by object number fixes the numbering, so the same file always gives the
                // same image numbers.
                images = RaltafenPdfParser.pdfObjects.Where(o => o.GetStringValue("Subtype") == "Image" && !masks.Contains(o.GetUserHashCode() + " R"))
                    .OrderBy(o => o.objNumber).ToList();
            }
            catch (Exception)
            {
                // The static parser's file is closed before StateOut copies the state back, and
                // throw rethrows the original exception.
                RaltafenPdfParser.PdfClose();
                throw;
            }
            finally { StateOut(); }
        }

        /// <summary>
        /// Takes no lock and leaves the objects and images in place; ChpPdfParserClear resets
        /// those.
        /// </summary>
        public void PdfClose()
        {
            if (fs != null) { fs.Close(); }
            fs = null;
        }

        /// <summary>
        /// fs is not touched here, so an open file stays open until PdfClose.
        /// </summary>
        public void ChpPdfParserClear()
        {
            pdfObjects = new List<RaltafenPDFObject>();
            hashTable = new Dictionary<string, int>();
            images = new List<RaltafenPDFObject>();
            decoder = null;
            cryptRef = "";
            trailer = null;
            pages = new List<PdfPage>();
        }

        /// <summary>
        /// One entry per image (its count is the image count): size and colour kind.
        /// </summary>
        public void ImageCount(ref List<imageShortMetrics> sizes)
        {
            // The list is appended to and not cleared, so its count equals the image count only
            // when it starts empty or null; a null list is replaced and the caller sees the new
            // one through ref.
            if (sizes == null) { sizes = new List<imageShortMetrics>(); }
            StateIn();
            try
            {
                // Push and Pop are not in a finally, so an exception from FormatRead leaves this
                // trace entry on the stack.
                ChpPdfDiagnostics.Push("ChpPdfParser:ImageCount", 80);
                foreach (RaltafenPDFObject o in images)
                {
                    ImageFormat f = FormatRead(o);
                    imageShortMetrics m = new imageShortMetrics();
                    m.width = f.width;
                    m.height = f.height;
                    // Examples: 1-bit grey without a palette gives 1; an Indexed image over
                    // DeviceRGB (1 component, paletteComponents 3) gives 3; an unhandled colour
                    // space gives 0 components and stays 0.
                    if (f.imageMask || (f.bpc == 1 && f.components == 1 && f.palette == null)) { m.colorKind = 1; }
                    else if (f.components == 1 && (f.palette == null || f.paletteComponents == 1)) { m.colorKind = 2; }
                    else if (f.components > 0) { m.colorKind = 3; }
                    sizes.Add(m);
                }
                ChpPdfDiagnostics.Pop();
            }
            finally { StateOut(); }
        }

        /// <summary>
        /// Walks the page tree (Resources and Rotate inherited) and reads each page's content
        /// stream, following q/Q/cm down to each image drawn by Do, also inside form XObjects.
        /// </summary>
        public void ReadPages()
        {
            StateIn();
            try
            {
                ChpPdfDiagnostics.Push("ChpPdfParser:ReadPages", 81);
                pages = new List<PdfPage>();
                // trailer is null until PdfOpen succeeds, so ReadPages needs PdfOpen first.
                RaltafenPDFObject catalog = Lookup(trailer.GetStringValue("Root"));
                // The walk starts with no inherited resources, rotation 0 and depth 0.
                if (catalog != null) { PagesWalk(Lookup(catalog.GetStringValue("Pages")), "", 0, 0); }
                ChpPdfDiagnostics.Pop();
            }
            finally { StateOut(); }
        }

        /// <summary>
        /// Writes the images numbered in imageNumbers (from 1) as prefix + nnn + ".jpg": JPEG
        /// streams as they are, other images decoded and saved as JPEG. Stops on cancelProcess.
        /// </summary>
        public void ImageExtract(string prefix, List<int> imageNumbers)
        {
            // The lock is taken and released per image, so other instances can work between
            // images, and cancelProcess is checked before each one.
            foreach (int n in imageNumbers)
            {
                if (ChpPdfDiagnostics.cancelProcess) { break; }
                StateIn();
                try
                {
                    // Set before the range check so the "No such image" entry and any later
                    // entries carry this number.
                    ChpPdfDiagnostics.currentImageIndex = n;
                    // The "000" format pads to three digits: 7 gives "007", while 1234 stays
                    // "1234".
                    string fileName = prefix + n.ToString("000") + ".jpg";
                    if (n < 1 || n > images.Count)
                    {
                        ChpPdfDiagnostics.AddEntry("No such image", 82, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Warning, false);
                        // continue from inside the try still runs the finally, so StateOut
                        // releases the lock.
                        continue;
                    }
                    ImageFormat f = FormatRead(images[n - 1]);
                    // A supported JPEG's stream is written without re-encoding; every other image,
                    // including unsupported ones, goes through ImageBitmap and is saved at quality
                    // 100.
                    if (f.jpeg && f.supported) { File.WriteAllBytes(fileName, StreamRead(images[n - 1])); }
                    else
                    {
                        using (Bitmap b = ImageBitmap(images[n - 1], f))
                        {
                            new ChpImageUtils().JpgSave(b, fileName);
                        }
                    }
                    // Placeholder images are counted too, because ImageBitmap returns a
                    // placeholder instead of throwing.
                    ChpPdfDiagnostics.extractedCount++;
                }
                finally { StateOut(); }
            }
        }

        /// <summary>
        /// The image of object objNumber as a bitmap (imageIndex is its number, for the
        /// diagnostics). An image that can't be decoded gives a white bitmap of its size with
        /// unSupportedFormatMessage written on it.
        /// </summary>
        public Bitmap GetPDFImage(int imageIndex, int objNumber)
        {
            StateIn();
            try
            {
                ChpPdfDiagnostics.currentImageIndex = imageIndex;
                // The object is found by object number in the image list, so a mask or a non-image
                // object gives a 400 x 300 placeholder.
                RaltafenPDFObject o = images.FirstOrDefault(i => i.objNumber == objNumber);
                if (o == null) { return Unsupported(0, 0); }
                return ImageBitmap(o, FormatRead(o));
            }
            finally { StateOut(); }
        }

        #region images

        private class ImageFormat
        {
            public int width, height, bpc, components;
            public byte[] palette;
            public int paletteComponents;
            public bool imageMask, invert, jpeg, supported;
        }

        /// <summary>
        /// Filters that can be undone before the samples or JPEG data; any other filter name makes
        /// the image unsupported.
        /// </summary>
        private static readonly string[] knownFilters = { "FlateDecode", "LZWDecode", "ASCII85Decode", "ASCIIHexDecode", "CCITTFaxDecode" };

        private ImageFormat FormatRead(RaltafenPDFObject o)
        {
            ImageFormat f = new ImageFormat();
            f.width = o.SolveForIntValue("Width", ref RaltafenPdfParser.pdfObjects);
            f.height = o.SolveForIntValue("Height", ref RaltafenPdfParser.pdfObjects);
            f.imageMask = o.GetBooleanValue("ImageMask");
            // An image mask is always 1 bit per sample with one component.
            f.bpc = f.imageMask ? 1 : o.SolveForIntValue("BitsPerComponent", ref RaltafenPdfParser.pdfObjects);
            string filter = o.SolveForStringValue("Filter", ref RaltafenPdfParser.pdfObjects) ?? "";
            // Filter is either one name or an array; "[/FlateDecode /DCTDecode]" becomes
            // FlateDecode, DCTDecode once the slashes are trimmed.
            List<string> filters = filter.StartsWith("[") ? RaltafenPdfParser.String_GetStringArray(filter) : new List<string> { filter };
            filters = filters.Select(s => s.TrimStart('/')).Where(s => s.Length > 0).ToList();
            // JPEG only when DCTDecode is the last filter; it is removed so the remaining filters
            // must all be known ones.
            f.jpeg = filters.Count > 0 && filters[filters.Count - 1] == "DCTDecode";
            if (f.jpeg) { filters.RemoveAt(filters.Count - 1); }
            f.components = f.imageMask ? 1 : ColorSpaceRead(o.SolveForStringValue("ColorSpace", ref RaltafenPdfParser.pdfObjects), f);
            string decode = o.GetStringValue("Decode");
            // Only the first Decode value is checked: [1 0] sets invert. Palette images ignore
            // invert in SamplesToBitmap.
            f.invert = decode.StartsWith("[") && RaltafenPdfParser.String_GetStringArray(decode).FirstOrDefault() == "1";
            // Examples: 8-bit RGB with FlateDecode is supported, 16 bits per component is not, and
            // a JPEG passes whatever its component count.
            f.supported = filters.All(s => knownFilters.Contains(s)) && f.width > 0 && f.height > 0
                && (f.jpeg || ((f.components == 1 || f.components == 3 || f.components == 4) && (f.bpc == 1 || f.bpc == 2 || f.bpc == 4 || f.bpc == 8)));
            return f;
        }

        /// <summary>
        /// Components per sample of a colour space (0 when not handled). Indexed gives 1 and
        /// sets the palette with its base's component count.
        /// </summary>
        private int ColorSpaceRead(string cs, ImageFormat f)
        {
            if (cs == null) { return 0; }
            cs = cs.Trim();
            // A colour space given by reference is replaced by the referenced object's raw text; a
            // missing object gives "", which matches no case and returns 0.
            if (cs.EndsWith(" R")) { RaltafenPDFObject r = Lookup(cs); cs = r == null ? "" : r.rawData.Trim(); }
            List<string> parts = cs.StartsWith("[") ? RaltafenPdfParser.String_GetStringArray(cs) : new List<string> { cs };
            if (parts.Count == 0) { return 0; }
            switch (parts[0].TrimStart('/'))
            {
                case "DeviceGray": case "CalGray": case "G": return 1;
                case "DeviceRGB": case "CalRGB": case "RGB": return 3;
                case "DeviceCMYK": case "CMYK": return 4;
                case "ICCBased":
                    RaltafenPDFObject icc = parts.Count > 1 ? Lookup(parts[1]) : null;
                    // ICCBased takes the component count from N of the profile stream's
                    // dictionary.
                    return icc == null ? 0 : icc.SolveForIntValue("N", ref RaltafenPdfParser.pdfObjects);
                case "Indexed": case "I":
                    // [/Indexed base hival lookup] needs all four parts; hival is not read, so the
                    // palette's length alone bounds the entries.
                    if (parts.Count < 4) { return 0; }
                    ImageFormat baseFormat = new ImageFormat();
                    // The base is read into a throwaway format so it cannot overwrite f's palette;
                    // only its component count is kept.
                    f.paletteComponents = ColorSpaceRead(parts[1], baseFormat);
                    string lookup = parts[3];
                    if (lookup.EndsWith(" R"))
                    {
                        RaltafenPDFObject l = Lookup(lookup);
                        if (l == null) { return 0; }
                        // The lookup table can be a stream or a string object.
                        f.palette = l.streamMetrics != null && l.streamMetrics.streamStart > -1 ? StreamRead(l) : RaltafenPdfParser.StringToBytes(RaltafenPdfParser.PDFStringToString(l.rawData));
                    }
                    else { f.palette = RaltafenPdfParser.StringToBytes(RaltafenPdfParser.PDFStringToString(lookup)); }
                    // An indexed image counts as one component only when its base colour space was
                    // understood.
                    return f.paletteComponents > 0 ? 1 : 0;
            }
            return 0;
        }

        private byte[] StreamRead(RaltafenPDFObject o)
        {
            // Stream parameters are read once, on first use.
            if (o.streamMetrics == null || !o.streamMetrics.parametersRead) { o.ReadStreamParameters(); }
            return o.StreamDecode(false);
        }

        private Bitmap ImageBitmap(RaltafenPDFObject o, ImageFormat f)
        {
            if (!f.supported) { return Unsupported(f.width, f.height); }
            try
            {
                byte[] data = StreamRead(o);
                if (f.jpeg)
                {
                    using (MemoryStream ms = new MemoryStream(data))
                    using (Image jpeg = Image.FromStream(ms))
                    {
                        // Copying into a new Bitmap lets the result outlive the MemoryStream,
                        // which GDI+ needs kept open for an image made by Image.FromStream.
                        return new Bitmap(jpeg);
                    }
                }
                return SamplesToBitmap(data, f);
            }
            catch (Exception E)
            {
                // A decoding error becomes a warning with the exception's message and a
                // placeholder, so extraction of other images goes on.
                ChpPdfDiagnostics.AddEntry(E.Message, 83, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Warning, false);
                return Unsupported(f.width, f.height);
            }
        }

        /// <summary>
        /// Rows of samples (bpc bits each, rows padded to a byte) to 24-bit RGB.
        /// </summary>
        private Bitmap SamplesToBitmap(byte[] data, ImageFormat f)
        {
            // max is the largest sample: 255 at 8 bits, 1 at 1 bit. rowBytes example: 10 pixels, 1
            // component, 1 bit gives (10 + 7) / 8 = 2 bytes.
            int w = f.width, h = f.height, n = f.components, max = (1 << f.bpc) - 1;
            int rowBytes = (w * n * f.bpc + 7) / 8;
            Bitmap bmp = new Bitmap(w, h, PixelFormat.Format24bppRgb);
            BitmapData bd = bmp.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb);
            // One row buffer is reused for every row, and the full stride is copied, padding
            // included.
            byte[] line = new byte[bd.Stride];
            int[] v = new int[4];
            for (int y = 0; y < h; y++)
            {
                for (int x = 0; x < w; x++)
                {
                    for (int c = 0; c < n; c++)
                    {
                        int bit = y * rowBytes * 8 + (x * n + c) * f.bpc;
                        // Example at 4 bits, one component, x = 3: the bit offset in the row is
                        // 12, so byte 1 shifted by 8 - 4 - 4 = 0 gives its low nibble. Samples
                        // beyond the data read as 0 instead of throwing.
                        int s = bit / 8 < data.Length ? (data[bit / 8] >> (8 - f.bpc - bit % 8)) & max : 0;
                        // Palette samples stay raw indexes; others scale to 0..255, so a 2-bit
                        // value of 2 gives 2 * 255 / 3 = 170.
                        v[c] = f.palette != null ? s : (f.invert ? max - s : s) * 255 / max;
                    }
                    int r, g, b;
                    int pn = f.paletteComponents;
                    if (f.palette != null)
                    {
                        // Index 5 over an RGB base reads palette bytes 15, 16 and 17; bytes past
                        // the palette's end give 0.
                        int entry = v[0] * pn;
                        for (int c = 0; c < pn; c++) { v[c] = entry + c < f.palette.Length ? f.palette[entry + c] : 0; }
                    }
                    // Any kind other than 1 or 3 is taken as CMYK and reads four values.
                    int kind = f.palette != null ? pn : n;
                    if (kind == 1) { r = g = b = v[0]; }
                    else if (kind == 3) { r = v[0]; g = v[1]; b = v[2]; }
                    else
                    {
                        // CMYK to RGB without colour management: C 0, M 255, Y 255, K 0 gives red
                        // 255, green 0, blue 0.
                        r = (255 - v[0]) * (255 - v[3]) / 255;
                        g = (255 - v[1]) * (255 - v[3]) / 255;
                        b = (255 - v[2]) * (255 - v[3]) / 255;
                    }
                    // 24bpp GDI+ pixels are stored blue, green, red.
                    line[x * 3] = (byte)b; line[x * 3 + 1] = (byte)g; line[x * 3 + 2] = (byte)r;
                }
                Marshal.Copy(line, 0, bd.Scan0 + y * bd.Stride, bd.Stride);
            }
            bmp.UnlockBits(bd);
            return bmp;
        }

        private Bitmap Unsupported(int width, int height)
        {
            // Logged on each call, so a decoding failure leaves both code 83 and code 84.
            ChpPdfDiagnostics.AddEntry(unSupportedFormatMessage, 84, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Warning, false);
            // Out-of-range sizes are replaced: a width of 0 becomes 400 and a height of 0 becomes
            // 300.
            if (width < 100 || width > 5000) { width = 400; }
            if (height < 50 || height > 5000) { height = 300; }
            Bitmap bmp = new Bitmap(width, height, PixelFormat.Format24bppRgb);
            using (Graphics g = Graphics.FromImage(bmp))
            using (Font font = new Font(FontFamily.GenericSansSerif, Math.Max(8, width / 30)))
            {
                g.Clear(Color.White);
                g.DrawString(unSupportedFormatMessage, font, Brushes.Black, new RectangleF(0, 0, width, height),
                    new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center });
            }
            return bmp;
        }

        #endregion

        #region pages

        /// <summary>
        /// The object an "n g R" reference points to, or null.
        /// </summary>
        private RaltafenPDFObject Lookup(string reference)
        {
            if (reference == null) { return null; }
            return trailer.GetIndirectReference(reference.Trim(), ref RaltafenPdfParser.pdfObjects);
        }

        /// <summary>
        /// A dictionary given in place ("&lt;&lt; ... &gt;&gt;") or by reference.
        /// </summary>
        private RaltafenPDFObject Dictionary(string value)
        {
            if (value == null) { return null; }
            value = value.Trim();
            // Text that is not an inline dictionary is taken as a reference.
            if (!value.StartsWith("<<")) { return Lookup(value); }
            // The inline dictionary is wrapped in a new object that is not added to pdfObjects.
            RaltafenPDFObject d = new RaltafenPDFObject();
            d.rawData = value;
            d.type = PdfObjectTypes.PdfDictionnary;
            d.PdfObject_ReadDictionnary();
            return d;
        }

        private void PagesWalk(RaltafenPDFObject node, string resources, int rotate, int depth)
        {
            // The depth cap of 64 ends the walk on cyclic or very deep page trees.
            if (node == null || depth > 64) { return; }
            string r = node.GetStringValue("Resources");
            // Resources and Rotate are inherited: a node's own value replaces the parent's, and
            // int.MinValue from SolveForIntValue marks Rotate as absent.
            if (r.Length > 0) { resources = r; }
            int rot = node.SolveForIntValue("Rotate", ref RaltafenPdfParser.pdfObjects);
            if (rot != int.MinValue) { rotate = rot; }
            // A node of type Pages recurses into its kids; any other node is taken as a page leaf.
            if (node.GetStringValue("Type") == "Pages")
            {
                foreach (string kid in RaltafenPdfParser.String_GetStringArray(node.SolveForStringValue("Kids", ref RaltafenPdfParser.pdfObjects)))
                {
                    PagesWalk(Lookup(kid), resources, rotate, depth + 1);
                }
                return;
            }
            PdfPage page = new PdfPage();
            page.pageNumber = pages.Count + 1;
            page.rotate = rotate;
            string contents = node.GetStringValue("Contents");
            List<string> parts = contents.StartsWith("[") ? RaltafenPdfParser.String_GetStringArray(contents) : new List<string> { contents };
            // Contents may refer to an array object, which is expanded into its stream references.
            if (parts.Count == 1 && Lookup(parts[0]) != null && Lookup(parts[0]).type == PdfObjectTypes.PdfArray)
            {
                parts = RaltafenPdfParser.String_GetStringArray(Lookup(parts[0]).rawData);
            }
            MemoryStream content = new MemoryStream();
            foreach (string part in parts)
            {
                RaltafenPDFObject c = Lookup(part);
                if (c == null) { continue; }
                byte[] data = StreamRead(c);
                // A newline between streams stops a token at the end of one from joining the first
                // token of the next.
                if (data != null) { content.Write(data, 0, data.Length); content.WriteByte((byte)'\n'); }
            }
            ContentRead(RaltafenPdfParser.BytesToString(content.ToArray()), Dictionary(resources), new float[] { 1, 0, 0, 1, 0, 0 }, page, 0);
            pages.Add(page);
        }

        /// <summary>
        /// [a b c d e f] = m x ctm, the way cm composes matrices.
        /// </summary>
        private static float[] Multiply(float[] m, float[] ctm)
        {
            // Example: m translating by (10, 20) and ctm scaling by 2 give e = 10 * 2 = 20 and f =
            // 20 * 2 = 40.
            return new float[] {
                m[0] * ctm[0] + m[1] * ctm[2], m[0] * ctm[1] + m[1] * ctm[3],
                m[2] * ctm[0] + m[3] * ctm[2], m[2] * ctm[1] + m[3] * ctm[3],
                m[4] * ctm[0] + m[5] * ctm[2] + ctm[4], m[4] * ctm[1] + m[5] * ctm[3] + ctm[5] };
        }

        /// <summary>
        /// Reads a content stream for the operators that place images: q, Q, cm and Do (inline
        /// images are skipped).
        /// </summary>
        private void ContentRead(string s, RaltafenPDFObject resources, float[] ctm, PdfPage page, int depth)
        {
            // Holds CTMs saved by q; a Q with nothing saved is ignored.
            Stack<float[]> saved = new Stack<float[]>();
            List<string> operands = new List<string>();
            RaltafenPDFObject xObjects = resources == null ? null : Dictionary(resources.GetStringValue("XObject"));
            int i = 0;
            while (i < s.Length)
            {
                char c = s[i];
                int start = i;
                // Array and procedure brackets are skipped, so array members become separate
                // operands.
                if (" \r\n\t\f\0".IndexOf(c) > -1 || c == '[' || c == ']' || c == '{' || c == '}') { i++; continue; }
                if (c == '%') { while (i < s.Length && s[i] != '\r' && s[i] != '\n') { i++; } continue; }
                // A string literal is kept only as a "()" operand; its text is not needed.
                if (c == '(') { i = RaltafenPdfParser.String_LiteralEnd(s, i); operands.Add("()"); continue; }
                if (c == '<' || c == '>')
                {
                    // "<<" and ">>" are skipped as tokens; a single "<" is a hex string read up to
                    // ">".
                    if (i + 1 < s.Length && s[i + 1] == c) { i += 2; continue; }
                    if (c == '<') { i = s.IndexOf('>', i); i = i < 0 ? s.Length : i + 1; operands.Add("<>"); continue; }
                    i++; continue;
                }
                i++;
                while (i < s.Length && " \r\n\t\f\0()<>[]{}/%".IndexOf(s[i]) < 0) { i++; }
                string word = s.Substring(start, i - start);
                float num;
                // Names and numbers pile up as operands; any other word is an operator.
                if (c == '/' || LowLevelParser.FloatTryParse(word, out num)) { operands.Add(word); continue; }
                switch (word)
                {
                    case "q": saved.Push(ctm); break;
                    case "Q": if (saved.Count > 0) { ctm = saved.Pop(); } break;
                    case "cm":
                        if (operands.Count >= 6)
                        {
                            float[] m = new float[6];
                            // The last six operands are taken, so "2 0 0 2 10 20 cm" gives m = [2
                            // 0 0 2 10 20].
                            for (int k = 0; k < 6; k++) { LowLevelParser.FloatTryParse(operands[operands.Count - 6 + k], out m[k]); }
                            ctm = Multiply(m, ctm);
                        }
                        break;
                    case "Do":
                        // The last operand, without its '/', names the XObject in the resources'
                        // XObject dictionary.
                        if (operands.Count > 0 && xObjects != null) { XObjectDraw(Lookup(xObjects.GetStringValue(operands[operands.Count - 1].TrimStart('/'))), resources, ctm, page, depth); }
                        break;
                    case "ID":
                        // inline image data, up to an "EI" between white space
                        int e = i + 1;
                        // EI ends the data only with white space before it and white space or the
                        // end after it, so "EI" bytes inside the image data are passed over.
                        while ((e = s.IndexOf("EI", e, StringComparison.Ordinal)) > -1 && !(" \r\n\t".IndexOf(s[e - 1]) > -1 && (e + 2 >= s.Length || " \r\n\t".IndexOf(s[e + 2]) > -1))) { e++; }
                        i = e < 0 ? s.Length : e + 2;
                        break;
                }
                // Operands are cleared after every operator, known or not.
                operands.Clear();
            }
        }

        private void XObjectDraw(RaltafenPDFObject x, RaltafenPDFObject resources, float[] ctm, PdfPage page, int depth)
        {
            if (x == null) { return; }
            string subtype = x.GetStringValue("Subtype");
            if (subtype == "Image")
            {
                // Objects not in the image list, such as masks, are not recorded.
                int index = images.IndexOf(x);
                if (index < 0) { return; }
                page.imagesList.Add(new Point(index + 1, x.objNumber));
                // The array is stored itself; cm and form matrices always build new arrays, so it
                // is not changed afterwards.
                page.imagesMatrix.Add(ctm);
            }
            else if (subtype == "Form" && depth < 16)
            {
                // Forms are followed only below depth 16; a Matrix without exactly six entries
                // leaves the identity.
                float[] m = { 1, 0, 0, 1, 0, 0 };
                List<string> matrix = RaltafenPdfParser.String_GetStringArray(x.GetStringValue("Matrix"));
                for (int k = 0; k < 6 && matrix.Count == 6; k++) { LowLevelParser.FloatTryParse(matrix[k], out m[k]); }
                // A form without its own Resources uses those of the stream that drew it.
                RaltafenPDFObject formResources = Dictionary(x.GetStringValue("Resources")) ?? resources;
                byte[] data = StreamRead(x);
                if (data != null) { ContentRead(RaltafenPdfParser.BytesToString(data), formResources, Multiply(m, ctm), page, depth + 1); }
            }
        }

        #endregion
    }
}
