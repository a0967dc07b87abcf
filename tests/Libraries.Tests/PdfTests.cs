/*
 * Tests ChpPdfParser against PDFs built with PdfTestFile: a JPEG image on one page, a Flate image
 * shared by two pages through an object stream and an XRef stream, the one-page file encrypted
 * with RC4 and with AES, and a file with no PDF header. Each file goes into its own temporary
 * folder. Open runs PdfOpen, ImageCount and ReadPages in that order before pages and image sizes
 * are checked. Extracted files, named from a prefix and a three-digit number, are compared with
 * the bytes put in or loaded as images. The Md5 and Rc4 helpers build the encryption values the
 * parser has to derive again.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using PriviRia;
using Xunit;

public class PdfTests
{
    /// <summary>
    /// A fresh GUID-named folder per file keeps the fixed im_001.jpg names of different tests
    /// apart.
    /// </summary>
    private static string Temp(string name)
    {
        string dir = Path.Combine(Path.GetTempPath(), "pdftests" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        return Path.Combine(dir, name);
    }

    /// <summary>One page drawing one image (object 4) at 200 x 150 from (50, 60).</summary>
    private static PdfTestFile OnePage(string imageDictionary, byte[] image, Func<int, byte[], byte[]> crypt = null)
    {
        // Without crypt the stream bodies go in unchanged. crypt receives the object number
        // because encrypted files use a key per object.
        if (crypt == null) { crypt = (n, data) => data; }
        PdfTestFile pdf = new PdfTestFile();
        pdf.Add("<< /Type /Catalog /Pages 2 0 R >>");
        pdf.Add("<< /Type /Pages /Kids [3 0 R] /Count 1 >>");
        pdf.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 300 300] /Resources << /XObject << /Im1 4 0 R >> >> /Contents 5 0 R >>");
        // Object numbers follow Add order: 1 catalog, 2 pages, 3 page, 4 image, 5 content,
        // matching the references in the dictionaries above.
        pdf.Add(imageDictionary, crypt(4, image));
        // The cm matrix 200 0 0 150 50 60 is what the tests read back as imagesMatrix.
        pdf.Add("<< >>", crypt(5, PdfTestFile.Latin1("q 200 0 0 150 50 60 cm /Im1 Do Q")));
        return pdf;
    }

    private static ChpPdfParser Open(string path, out List<ChpPdfParser.imageShortMetrics> sizes)
    {
        ChpPdfParser parser = new ChpPdfParser();
        parser.PdfOpen(path);
        sizes = null;
        // sizes is passed as null by ref; the tests then read the image sizes from it.
        parser.ImageCount(ref sizes);
        parser.ReadPages();
        return parser;
    }

    [Fact]
    public void JpegImageIsCountedPlacedAndExtractedAsItIs()
    {
        byte[] jpeg = PdfTestFile.Jpeg(40, 30);
        string path = Temp("jpeg.pdf");
        OnePage("<< /Type /XObject /Subtype /Image /Width 40 /Height 30 /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode >>", jpeg)
            .Save(path, "/Root 1 0 R", false);

        List<ChpPdfParser.imageShortMetrics> sizes;
        ChpPdfParser parser = Open(path, out sizes);
        // One image of 40 x 30 with colorKind 3 is expected for this DeviceRGB JPEG.
        Assert.Equal("40 30 3", string.Join(" ", sizes.Select(s => s.width + " " + s.height + " " + s.colorKind)));
        // The point's Y is 4, the object number of the image XObject; X is 1.
        Assert.Equal(new Point(1, 4), parser.pages.Single().imagesList.Single());
        Assert.Equal(new float[] { 200, 0, 0, 150, 50, 60 }, parser.pages[0].imagesMatrix[0]);

        string prefix = Path.Combine(Path.GetDirectoryName(path), "im_");
        ChpPdfDiagnostics.Clear();
        parser.ImageExtract(prefix, new List<int> { 1 });
        parser.PdfClose();
        // The DCTDecode stream is expected to be written out as it is, so the file equals the JPEG
        // put in.
        Assert.Equal(jpeg, File.ReadAllBytes(prefix + "001.jpg"));
        Assert.Equal(1, ChpPdfDiagnostics.extractedCount);
    }

    [Fact]
    public void FlateImageOnTwoPagesIsDecodedThroughAnObjectStreamAndAnXRefStream()
    {
        // 4 x 2 RGB: a red row over a green one; page 2 is rotated and scales the image twice
        byte[] samples = new byte[24];
        // Three bytes per pixel and 12 per row: bytes 0, 3, 6 and 9 make row 0 red, and bytes 13,
        // 16, 19 and 22 make row 1 green.
        for (int i = 0; i < 12; i += 3) { samples[i] = 255; samples[12 + i + 1] = 255; }
        PdfTestFile pdf = new PdfTestFile();
        pdf.Add("<< /Type /Catalog /Pages 2 0 R >>");
        // /Resources sits on the Pages node, so both pages have to inherit Im1 from their parent.
        pdf.Add("<< /Type /Pages /Kids [3 0 R 4 0 R] /Count 2 /Resources << /XObject << /Im1 5 0 R >> >> >>");
        pdf.Add("<< /Type /Page /Parent 2 0 R /Contents 6 0 R >>");
        pdf.Add("<< /Type /Page /Parent 2 0 R /Rotate 90 /Contents 7 0 R >>");
        pdf.Add("<< /Type /XObject /Subtype /Image /Width 4 /Height 2 /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /FlateDecode >>", PdfTestFile.Zlib(samples));
        // Page 1's content stream is itself Flate-compressed; page 2's is plain.
        pdf.Add("<< /Filter /FlateDecode >>", PdfTestFile.Zlib(PdfTestFile.Latin1("q 40 0 0 20 0 0 cm /Im1 Do Q")));
        // The matrices combine: 40 x 20 scaled by 2 gives 80 x 40 and the translation stays 10,
        // 10, which is what is checked for page 2.
        pdf.Add("<< >>", PdfTestFile.Latin1("q 2 0 0 2 10 10 cm q 40 0 0 20 0 0 cm /Im1 Do Q Q"));
        string path = Temp("flate.pdf");
        // Packed: objects 1 to 4 have no stream and go into the object stream, while objects 5 to
        // 7 stay in the file body.
        pdf.Save(path, "/Root 1 0 R", true);

        List<ChpPdfParser.imageShortMetrics> sizes;
        ChpPdfParser parser = Open(path, out sizes);
        // sizes has a single entry even though the image is used on two pages.
        Assert.Equal("(4 x 2, Colors)", sizes.Single().ToString());
        Assert.Equal(new[] { 0, 90 }, parser.pages.Select(p => p.rotate));
        Assert.All(parser.pages, p => Assert.Equal(new Point(1, 5), p.imagesList.Single()));
        Assert.Equal(new float[] { 80, 0, 0, 40, 10, 10 }, parser.pages[1].imagesMatrix[0]);
        // Takes the same pair as the imagesList point and decodes the Flate samples, so pixel (3,
        // 0) is red and (0, 1) is green.
        using (Bitmap b = parser.GetPDFImage(1, 5))
        {
            Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), b.GetPixel(3, 0).ToArgb());
            Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb(), b.GetPixel(0, 1).ToArgb());
        }
        string prefix = Path.Combine(Path.GetDirectoryName(path), "im_");
        parser.ImageExtract(prefix, new List<int> { 1 });
        parser.PdfClose();
        // A Flate image has no JPEG to copy, so only the format and the 4 x 2 size are checked,
        // not the colors, which JPEG alters.
        using (Image jpeg = Image.FromFile(prefix + "001.jpg"))
        {
            Assert.Equal(System.Drawing.Imaging.ImageFormat.Jpeg.Guid, jpeg.RawFormat.Guid);
            Assert.Equal(new Size(4, 2), jpeg.Size);
        }
    }

    private static byte[] Md5(params byte[][] parts)
    {
        // MD5 of all parts joined in order.
        using (MD5 md5 = MD5.Create()) { return md5.ComputeHash(parts.SelectMany(p => p).ToArray()); }
    }

    /// <summary>
    /// RC4: the key schedule permutes s with the key repeated, then each data byte is XORed with
    /// the next keystream byte. Running it twice with the same key gives the data back.
    /// </summary>
    private static byte[] Rc4(byte[] key, byte[] data)
    {
        byte[] s = Enumerable.Range(0, 256).Select(i => (byte)i).ToArray(), res = new byte[data.Length];
        for (int i = 0, j = 0; i < 256; i++) { j = (j + s[i] + key[i % key.Length]) & 255; byte t = s[i]; s[i] = s[j]; s[j] = t; }
        for (int k = 0, x = 0, y = 0; k < data.Length; k++)
        {
            x = (x + 1) & 255; y = (y + s[x]) & 255;
            byte t = s[x]; s[x] = s[y]; s[y] = t;
            res[k] = (byte)(data[k] ^ s[(s[x] + s[y]) & 255]);
        }
        return res;
    }

    /// <summary>
    /// Fixed 32 bytes that are appended to the owner password, or stand in for the empty user
    /// password, in the MD5 inputs below.
    /// </summary>
    private static readonly byte[] Padding = { 0x28, 0xBF, 0x4E, 0x5E, 0x4E, 0x75, 0x8A, 0x41, 0x64, 0x00, 0x4E, 0x56, 0xFF, 0xFA, 0x01, 0x08,
                                               0x2E, 0x2E, 0x00, 0xB6, 0xD0, 0x68, 0x3E, 0x80, 0x2F, 0x0C, 0xA9, 0xFE, 0x64, 0x53, 0x69, 0x7A };

    /// <summary>
    /// PDF hex string, e.g. {0xAB, 0x01} gives "&lt;AB01&gt;".
    /// </summary>
    private static string Hex(byte[] b) { return "<" + BitConverter.ToString(b).Replace("-", "") + ">"; }

    [Fact]
    public void Rc4EncryptedPdfWithAnEmptyUserPasswordOpens()
    {
        // standard security handler, revision 2 (40-bit RC4), owner password "owner"
        byte[] pad = Padding;
        byte[] id = Md5(new byte[] { 1, 2, 3 });
        // O: the owner password padded to 32 bytes, hashed with MD5, with its first 5 bytes used
        // as the RC4 key to encrypt the padding bytes.
        byte[] o = Rc4(Md5(PdfTestFile.Latin1("owner").Concat(pad).Take(32).ToArray()).Take(5).ToArray(), pad);
        // File key: MD5 of the 32 padding bytes (empty user password), O, P = -4 as four
        // BitConverter bytes, and the ID, cut to 5 bytes.
        byte[] key = Md5(pad, o, BitConverter.GetBytes(-4), id).Take(5).ToArray();
        byte[] jpeg = PdfTestFile.Jpeg(16, 8);
        PdfTestFile pdf = OnePage("<< /Type /XObject /Subtype /Image /Width 16 /Height 8 /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode >>", jpeg,
            (n, data) => Rc4(Md5(key, new byte[] { (byte)n, 0, 0, 0, 0 }).Take(10).ToArray(), data));
        // U is the padding encrypted with the file key. The dictionary is added last, so it
        // becomes object 6 and is not passed through crypt.
        int encrypt = pdf.Add("<< /Filter /Standard /V 1 /R 2 /O " + Hex(o) + " /U " + Hex(Rc4(key, pad)) + " /P -4 >>");
        string path = Temp("rc4.pdf");
        // The ID here has to be the one that went into the key.
        pdf.Save(path, "/Root 1 0 R /Encrypt " + encrypt + " 0 R /ID [" + Hex(id) + Hex(id) + "]", false);

        List<ChpPdfParser.imageShortMetrics> sizes;
        ChpPdfParser parser = Open(path, out sizes);
        Assert.Single(parser.pages.Single().imagesList);
        string prefix = Path.Combine(Path.GetDirectoryName(path), "im_");
        parser.ImageExtract(prefix, new List<int> { 1 });
        parser.PdfClose();
        Assert.Equal(jpeg, File.ReadAllBytes(prefix + "001.jpg"));
    }

    [Fact]
    public void AesEncryptedPdfWhoseDictionaryGivesNoLengthOpens()
    {
        // revision 4 with the AESV2 crypt filter, no /Length (a 128-bit key), owner password "owner", empty user password
        byte[] id = Md5(new byte[] { 4, 5, 6 }), hash = Md5(PdfTestFile.Latin1("owner").Concat(Padding).Take(32).ToArray()), o = Padding;
        // Revision 4 hashes the padded owner password 50 more times and uses all 16 bytes as the
        // RC4 key.
        for (int k = 0; k < 50; k++) { hash = Md5(hash); }
        // Twenty RC4 passes turn the padding into O, pass i using each key byte XOR i.
        for (int i = 0; i < 20; i++) { o = Rc4(hash.Select(b => (byte)(b ^ i)).ToArray(), o); }
        // The file key has the same inputs as revision 2 but keeps all 16 bytes and is rehashed 50
        // times. u starts as MD5 of the padding and the ID.
        byte[] key = Md5(Padding, o, BitConverter.GetBytes(-4), id), u = Md5(Padding, id);
        for (int k = 0; k < 50; k++) { key = Md5(key); }
        // The same 20-pass RC4, this time with the file key, gives U's first 16 bytes; 16 zero
        // bytes fill it to 32 below.
        for (int i = 0; i < 20; i++) { u = Rc4(key.Select(b => (byte)(b ^ i)).ToArray(), u); }
        byte[] jpeg = PdfTestFile.Jpeg(16, 8);
        PdfTestFile pdf = OnePage("<< /Type /XObject /Subtype /Image /Width 16 /Height 8 /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode >>", jpeg,
            (n, data) =>
            {
                using (Aes aes = Aes.Create())
                {
                    // AES per-object key: MD5 of the file key, the object number with a zero
                    // generation, and the four bytes "sAlT", giving 16 bytes.
                    aes.Key = Md5(key, new byte[] { (byte)n, 0, 0, 0, 0 }, PdfTestFile.Latin1("sAlT"));
                    // The random IV goes in front of the ciphertext, which the default Aes
                    // settings encrypt in CBC mode with PKCS7 padding.
                    return aes.IV.Concat(aes.CreateEncryptor().TransformFinalBlock(data, 0, data.Length)).ToArray();
                }
            });
        // The dictionary has no /Length, so the file opens only if the parser uses a 128-bit key
        // in that case.
        int encrypt = pdf.Add("<< /Filter /Standard /V 4 /R 4 /CF << /StdCF << /CFM /AESV2 /AuthEvent /DocOpen >> >> /StmF /StdCF /StrF /StdCF /O "
            + Hex(o) + " /U " + Hex(u.Concat(new byte[16]).ToArray()) + " /P -4 >>");
        string path = Temp("aes.pdf");
        pdf.Save(path, "/Root 1 0 R /Encrypt " + encrypt + " 0 R /ID [" + Hex(id) + Hex(id) + "]", false);

        List<ChpPdfParser.imageShortMetrics> sizes;
        ChpPdfParser parser = Open(path, out sizes);
        string prefix = Path.Combine(Path.GetDirectoryName(path), "im_");
        parser.ImageExtract(prefix, new List<int> { 1 });
        parser.PdfClose();
        Assert.Equal(jpeg, File.ReadAllBytes(prefix + "001.jpg"));
    }

    [Fact]
    public void FileThatIsNotAPdfThrowsAndIsLogged()
    {
        string path = Temp("text.pdf");
        File.WriteAllText(path, "just some text, no header");
        ChpPdfDiagnostics.Clear();
        // Any exception type passes; both its message and the last diagnostic must contain the
        // text.
        Exception e = Assert.ThrowsAny<Exception>(() => new ChpPdfParser().PdfOpen(path));
        Assert.Contains("Not a PDF file", e.Message);
        Assert.Contains("Not a PDF file", ChpPdfDiagnostics.diagnostics.Last().errorText);
    }
}
