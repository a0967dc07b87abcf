/*
 * Builds a PDF in memory from dictionaries and optional stream bodies added in order, then writes
 * it to disk with Save. Add numbers objects from 1, so Next is both the number the next Add
 * returns and one more than the object count. Save takes Next and Next+1 for the object stream and
 * cross-reference stream it adds when packed. Unpacked, every object is written in full, followed
 * by a classic xref table and trailer. Packed, dictionaries without a stream go into one
 * Flate-compressed object stream, and a predictor-encoded XRef stream replaces the table.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;

/// <summary>
/// Writes small PDF files for the tests: objects with a classic cross-reference table, or (packed)
/// the dictionaries in an object stream and a Flate cross-reference stream with PNG Up predictor.
/// </summary>
public class PdfTestFile
{
    /// <summary>
    /// Parallel lists indexed by object number minus one; a null stream marks an object that is
    /// only a dictionary.
    /// </summary>
    private readonly List<string> dictionaries = new List<string>();
    private readonly List<byte[]> streams = new List<byte[]>();

    /// <summary>Adds object n (from 1) and returns n; a stream gets its /Length.</summary>
    public int Add(string dictionary, byte[] stream = null)
    {
        // /Length is inserted before each ">>" of the dictionary text, e.g. "<< >>" with a 3-byte
        // stream becomes "<<  /Length 3>>".
        dictionaries.Add(stream == null ? dictionary : dictionary.Replace(">>", " /Length " + stream.Length + ">>"));
        streams.Add(stream);
        return dictionaries.Count;
    }

    public int Next { get { return dictionaries.Count + 1; } }

    /// <summary>
    /// Code page 28591 is ISO-8859-1, one byte per character below 256, so the binary marker in the
    /// header stays intact and string lengths equal byte counts.
    /// </summary>
    public static byte[] Latin1(string s) { return Encoding.GetEncoding(28591).GetBytes(s); }

    public static byte[] Zlib(byte[] data)
    {
        MemoryStream ms = new MemoryStream();
        // A zlib stream, as FlateDecode readers expect: the 0x78 0x9C header, raw deflate data,
        // then an Adler-32 checksum.
        ms.WriteByte(0x78); ms.WriteByte(0x9C);
        // leaveOpen keeps ms usable after the deflate stream is disposed, and disposing is what
        // flushes the last compressed bytes.
        using (DeflateStream d = new DeflateStream(ms, CompressionMode.Compress, true)) { d.Write(data, 0, data.Length); }
        uint a = 1, b = 0;
        // Adler-32: a sums the bytes starting from 1 and b sums each running a, both modulo 65521.
        // For data {1, 2}, a goes 2 then 4 and b goes 2 then 6, giving 0x00060004.
        foreach (byte x in data) { a = (a + x) % 65521; b = (b + a) % 65521; }
        // BitConverter gives the bytes in machine order; reversing turns little-endian order into
        // the big-endian order zlib uses.
        ms.Write(BitConverter.GetBytes((b << 16) | a).Reverse().ToArray(), 0, 4);
        return ms.ToArray();
    }

    /// <summary>
    /// A solid blue w x h bitmap saved as JPEG, used as a DCTDecode image body.
    /// </summary>
    public static byte[] Jpeg(int w, int h)
    {
        using (Bitmap bmp = new Bitmap(w, h))
        using (MemoryStream ms = new MemoryStream())
        {
            using (Graphics g = Graphics.FromImage(bmp)) { g.Clear(Color.Blue); }
            bmp.Save(ms, ImageFormat.Jpeg);
            return ms.ToArray();
        }
    }

    public void Save(string path, string trailer, bool packed)
    {
        MemoryStream ms = new MemoryStream();
        Action<string> write = s => { byte[] b = Latin1(s); ms.Write(b, 0, b.Length); };
        write("%PDF-1.5\n%\xE2\xE3\xCF\xD3\n");
        // Indexed by object number, so slot 0 is unused. When packed, slots Next and Next+1 hold
        // the offsets of the object stream and the xref stream.
        long[] offsets = new long[Next + 2];
        int objStm = Next, xref = Next + 1;
        StringBuilder head = new StringBuilder(), body = new StringBuilder();
        List<int> packedObjects = new List<int>();
        for (int n = 1; n < Next; n++)
        {
            if (packed && streams[n - 1] == null)
            {
                // The object stream header holds pairs of object number and offset within body. If
                // the first dictionary and its newline take 35 characters, it reads "1 0 2 35 ".
                head.Append(n + " " + body.Length + " ");
                body.Append(dictionaries[n - 1] + "\n");
                packedObjects.Add(n);
                continue;
            }
            // Byte positions in ms; valid as offsets because Latin1 writes one byte per character.
            offsets[n] = ms.Length;
            write(n + " 0 obj\n" + dictionaries[n - 1]);
            if (streams[n - 1] != null) { write("\nstream\r\n"); ms.Write(streams[n - 1], 0, streams[n - 1].Length); write("\nendstream"); }
            write("\nendobj\n");
        }
        if (!packed)
        {
            long start = ms.Length;
            // Each entry is exactly 20 bytes: a 10-digit offset, a 5-digit generation, a type
            // letter, CR LF and two spaces. Entry 0 is the free-list head, which is why /Size is
            // Next.
            write("xref\n0 " + Next + "\n0000000000 65535 f\r\n");
            for (int n = 1; n < Next; n++) { write(offsets[n].ToString("0000000000") + " 00000 n\r\n"); }
            write("trailer\n<< /Size " + Next + " " + trailer + " >>\nstartxref\n" + start + "\n%%EOF\n");
        }
        else
        {
            byte[] content = Zlib(Latin1(head.ToString() + body));
            offsets[objStm] = ms.Length;
            // /First is the header length in characters, the point where the first packed
            // dictionary starts in the decompressed stream.
            write(objStm + " 0 obj\n<< /Type /ObjStm /N " + packedObjects.Count + " /First " + head.Length + " /Filter /FlateDecode /Length " + content.Length + " >>\nstream\n");
            ms.Write(content, 0, content.Length);
            write("\nendstream\nendobj\n");
            offsets[xref] = ms.Length;
            // rows: type (1 byte), offset or object stream (4 bytes), generation or index (1 byte), each after a PNG "Up" filter byte
            byte[] prior = new byte[6];
            MemoryStream rows = new MemoryStream();
            // Rows cover object numbers 0 through xref, including the object stream and this xref
            // stream, whose offset was stored just before.
            for (int n = 0; n <= xref; n++)
            {
                int index = packedObjects.IndexOf(n);
                // Type 2 rows name the object stream and the index within it, and type 1 rows
                // carry the byte offset as 4 big-endian bytes. Object 0 is type 0 with generation
                // 255.
                byte[] row = index >= 0 ? new byte[] { 2, 0, 0, 0, (byte)objStm, (byte)index } : n == 0 ? new byte[] { 0, 0, 0, 0, 0, 255 }
                    : new byte[] { 1, (byte)(offsets[n] >> 24), (byte)(offsets[n] >> 16), (byte)(offsets[n] >> 8), (byte)offsets[n], 0 };
                rows.WriteByte(2);
                // Up filter: each byte minus the same byte of the previous row, wrapped to a byte,
                // with the first row compared against zeros. Offsets 15 and then 60 store 15 and
                // then 45.
                for (int i = 0; i < 6; i++) { rows.WriteByte((byte)(row[i] - prior[i])); }
                prior = row;
            }
            byte[] data = Zlib(rows.ToArray());
            // Predictor 12 is PNG Up, and Columns 6 matches W [1 4 1]. The trailer entries go into
            // this dictionary because a packed file has no trailer keyword.
            write(xref + " 0 obj\n<< /Type /XRef /Size " + (xref + 1) + " /W [1 4 1] " + trailer + " /Filter /FlateDecode /DecodeParms << /Columns 6 /Predictor 12 >> /Length " + data.Length + " >>\nstream\n");
            ms.Write(data, 0, data.Length);
            write("\nendstream\nendobj\nstartxref\n" + offsets[xref] + "\n%%EOF\n");
        }
        File.WriteAllBytes(path, ms.ToArray());
    }
}
