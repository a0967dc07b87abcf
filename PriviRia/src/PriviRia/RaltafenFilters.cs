/*
 * Decodes PDF stream data held in byte arrays: zlib or raw deflate through DeflateStream, LZW with
 * a growing code table, ASCII85 text, PNG and TIFF predictor rows, and CCITT fax bit streams into
 * packed one-bit rows. Each decoder takes the whole encoded buffer and returns a new array,
 * keeping no state between calls except the CCITT code tables, which are built on first use and
 * then shared by every call. The fax decoder makes a per-call instance holding the data and a bit
 * position, which Line1D, Line2D, Run, Code and EndOfLine all advance in turn. A decoding error
 * there ends the loop, is logged as a diagnostics warning, and the rows still missing are filled
 * with white.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace PriviRia
{
    /// <summary>
    /// The stream filters of RaltafenPDFObject.StreamDecode: Flate, LZW, ASCII85, CCITT fax and
    /// the PNG/TIFF predictors.
    /// </summary>
    public class RaltafenFilters
    {
        /// <summary>
        /// True for a PDF white-space character (space, tab, NUL, form feed; CR and LF when
        /// withEndOfLine).
        /// </summary>
        public static bool IsWhitespace(string s, bool withEndOfLine)
        {
            // Null or empty input is not white space, and only the first character is examined.
            if (s == null || s.Length == 0) { return false; }
            char c = s[0];
            if (c == '\r' || c == '\n') { return withEndOfLine; }
            return c == ' ' || c == '\t' || c == '\x0' || c == '\x0C';
        }

        /// <summary>
        /// zlib data (2-byte header, deflate, Adler-32) or bare deflate data.
        /// </summary>
        public static byte[] FlateDecode(byte[] data)
        {
            // Two bytes are skipped only when they look like a zlib header: the low nibble of the
            // first is 8 (deflate) and both read as one big-endian number divide by 31. For 0x78
            // 0x9C that number is 30876 = 31 × 996, so skip is 2. Anything else, including data of
            // two bytes or fewer, goes to DeflateStream unchanged as raw deflate.
            int skip = (data.Length > 2 && (data[0] & 0x0F) == 8 && ((data[0] << 8) | data[1]) % 31 == 0) ? 2 : 0;
            using (MemoryStream input = new MemoryStream(data, skip, data.Length - skip))
            using (DeflateStream inflater = new DeflateStream(input, CompressionMode.Decompress))
            using (MemoryStream output = new MemoryStream())
            {
                // CopyTo reads the inflater until the final deflate block; the Adler-32 trailer
                // after it is never checked.
                inflater.CopyTo(output);
                return output.ToArray();
            }
        }

        /// <summary>
        /// LZW with codes of 9 to 12 bits, 256 = clear table, 257 = end, and the code length
        /// growing one code early (EarlyChange 1, the PDF default).
        /// </summary>
        public static byte[] LZWDecode(byte[] data)
        {
            MemoryStream output = new MemoryStream();
            List<byte[]> table = new List<byte[]>();
            int codeLength = 9, bitBuffer = 0, bitCount = 0, pos = 0;
            byte[] previous = null;
            // Entries 0..255 are the single bytes; the two nulls hold the places of the clear and
            // end codes, so learned strings start at index 258.
            for (int i = 0; i < 256; i++) { table.Add(new byte[] { (byte)i }); }
            table.Add(null); table.Add(null);
            while (true)
            {
                // Bytes enter the buffer most significant bit first; consumed high bits may shift
                // out of the int, which is harmless because only the low bitCount bits are read.
                while (bitCount < codeLength && pos < data.Length) { bitBuffer = (bitBuffer << 8) | data[pos++]; bitCount += 8; }
                // Leftover bits shorter than one code end decoding even without an end code.
                if (bitCount < codeLength) { break; }
                int code = (bitBuffer >> (bitCount - codeLength)) & ((1 << codeLength) - 1);
                bitCount -= codeLength;
                if (code == 257) { break; }
                if (code == 256)
                {
                    // A clear code drops every learned entry, resets the width to 9 bits and
                    // forgets the previous string, so the next code adds nothing.
                    table.RemoveRange(258, table.Count - 258);
                    codeLength = 9;
                    previous = null;
                    continue;
                }
                byte[] entry;
                // A code not yet in the table is the entry about to be added: the previous string
                // plus its own first byte, so after "ab" it decodes to "aba". Without a previous
                // string that case cannot be resolved and decoding stops.
                if (code < table.Count) { entry = table[code]; }
                else if (previous != null) { entry = new byte[previous.Length + 1]; previous.CopyTo(entry, 0); entry[previous.Length] = previous[0]; }
                else { break; }
                output.Write(entry, 0, entry.Length);
                // Each new entry is the previous string plus the first byte of the current one;
                // the table stops growing at 4096 entries, the most that 12-bit codes can address.
                if (previous != null && table.Count < 4096)
                {
                    byte[] added = new byte[previous.Length + 1];
                    previous.CopyTo(added, 0);
                    added[previous.Length] = entry[0];
                    table.Add(added);
                }
                previous = entry;
                // The width grows one code early: once entry 510 is added the count is 511, 511 +
                // 1 >= 512 holds, and the next code is already read as 10 bits.
                if (table.Count + 1 >= (1 << codeLength) && codeLength < 12) { codeLength++; }
            }
            return output.ToArray();
        }

        /// <summary>
        /// Base-85 groups of five characters '!'..'u' to four bytes, 'z' for four zeros, "~>" ends.
        /// </summary>
        public static byte[] ASCII85Decode(byte[] data)
        {
            MemoryStream output = new MemoryStream();
            long value = 0;
            int count = 0, i = 0;
            // An optional leading "<~" is skipped.
            if (data.Length > 1 && data[0] == '<' && data[1] == '~') { i = 2; }
            for (; i < data.Length; i++)
            {
                byte b = data[i];
                // A '~' starts the "~>" end marker, so nothing after it is read.
                if (b == '~') { break; }
                // 'z' stands for four zero bytes only between groups; inside a group it falls
                // through and counts as the digit 89.
                if (b == 'z' && count == 0) { output.Write(new byte[4], 0, 4); continue; }
                if (b < '!' || b > 'u') { continue; }
                // Digits accumulate as a base-85 number; a long is needed because "uuuuu" is 85^5
                // − 1, which is larger than any 32-bit value.
                value = value * 85 + (b - '!');
                if (++count == 5)
                {
                    // The group is written big-endian; the byte cast keeps only the low eight bits
                    // of each shift.
                    for (int s = 24; s >= 0; s -= 8) { output.WriteByte((byte)(value >> s)); }
                    value = 0; count = 0;
                }
            }
            // A final partial group of n characters is padded with the highest digit (84) and
            // yields n − 1 bytes: for n = 2 the loop writes only the byte at shift 24, for n = 4
            // those at 24, 16 and 8. One lone character yields nothing.
            if (count > 1)
            {
                for (int c = count; c < 5; c++) { value = value * 85 + 84; }
                for (int s = 24; s > 24 - 8 * (count - 1); s -= 8) { output.WriteByte((byte)(value >> s)); }
            }
            return output.ToArray();
        }

        /// <summary>
        /// The decoder holds no fields, so any instance can be reused for any stream.
        /// </summary>
        public class RaltafenPdfPredictorDecoder
        {
            /// <summary>
            /// Undoes predictor 2 (TIFF: each sample is stored as its difference from the one on
            /// its left) or 10..15 (PNG: each row starts with its own filter type byte). Colors,
            /// columns and bpc default to 1, 1 and 8 when not given.
            /// </summary>
            public byte[] DecodePredictor(byte[] data, int colors, int predictor, int columns, int bpc)
            {
                // Predictor 1 or below, or null data, returns the input array itself.
                if (predictor < 2 || data == null) { return data; }
                if (colors < 1) { colors = 1; }
                if (columns < 1) { columns = 1; }
                if (bpc < 1) { bpc = 8; }
                // A row is rounded up to whole bytes, e.g. 3 colours × 8 bits × 100 columns gives
                // 300; bpp is the byte distance to the same component of the pixel on the left, at
                // least 1 even for sub-byte samples.
                int rowLength = (colors * bpc * columns + 7) / 8;
                int bpp = Math.Max(1, (colors * bpc + 7) / 8);
                MemoryStream output = new MemoryStream();
                byte[] prior = new byte[rowLength];
                byte[] row = new byte[rowLength];

                if (predictor == 2)
                {
                    // TIFF rows carry no tag byte; a short last row is zero-padded in the buffer,
                    // but only its real length is written.
                    for (int start = 0; start < data.Length; start += rowLength)
                    {
                        int len = Math.Min(rowLength, data.Length - start);
                        Array.Clear(row, 0, rowLength);
                        Array.Copy(data, start, row, 0, len);
                        // For 8-bit samples each byte adds the already decoded byte one pixel to
                        // its left, wrapping modulo 256; the first pixel is left as stored.
                        if (bpc == 8) { for (int i = bpp; i < rowLength; i++) { row[i] += row[i - bpp]; } }
                        else
                        {
                            // samples of bpc bits, each added to the same component of the pixel before
                            int mask = (1 << bpc) - 1, samples = colors * columns;
                            // Starting at index colors leaves the first pixel untouched, and going
                            // left to right means the sample added is already decoded.
                            for (int s = colors; s < samples; s++)
                            {
                                int v = (Sample(row, s, bpc) + Sample(row, s - colors, bpc)) & mask;
                                SampleSet(row, s, bpc, v);
                            }
                        }
                        output.Write(row, 0, len);
                    }
                    return output.ToArray();
                }

                // PNG rows are one filter type byte followed by rowLength bytes; prior starts as
                // zeros, so the first row sees an all-zero row above.
                int p = 0;
                while (p < data.Length)
                {
                    // Type 0, and any type above 4, matches no case and leaves the row bytes as
                    // they are.
                    int type = data[p++];
                    int len = Math.Min(rowLength, data.Length - p);
                    Array.Clear(row, 0, rowLength);
                    Array.Copy(data, p, row, 0, len);
                    p += len;
                    for (int i = 0; i < rowLength; i++)
                    {
                        // Left and upper-left count as 0 within the first pixel; left reads row,
                        // whose earlier bytes were already decoded in this pass.
                        int left = i >= bpp ? row[i - bpp] : 0, up = prior[i], upLeft = i >= bpp ? prior[i - bpp] : 0;
                        switch (type)
                        {
                            case 1: row[i] = (byte)(row[i] + left); break;
                            case 2: row[i] = (byte)(row[i] + up); break;
                            // Average adds the floor of (left + up) / 2.
                            case 3: row[i] = (byte)(row[i] + (left + up) / 2); break;
                            case 4:
                                // Paeth picks whichever of left, up and upper-left is nearest to
                                // left + up − upLeft, preferring left then up on ties. With left
                                // 10, up 20, upLeft 12: pa = 8, pb = 2, pc = 6, so up (20) is
                                // added.
                                int pa = Math.Abs(up - upLeft), pb = Math.Abs(left - upLeft), pc = Math.Abs(left + up - 2 * upLeft);
                                row[i] = (byte)(row[i] + (pa <= pb && pa <= pc ? left : pb <= pc ? up : upLeft));
                                break;
                        }
                    }
                    output.Write(row, 0, len);
                    // Swapping makes the decoded row the next prior without copying; the old prior
                    // becomes scratch space and is cleared at the top of the next pass.
                    byte[] t = prior; prior = row; row = t;
                }
                return output.ToArray();
            }

            /// <summary>
            /// Reads sample index from a row packed most significant bit first; for bpc 2 and index
            /// 5 the bit offset is 10, so it reads byte 1 shifted right by 4. At 16 bits a sample
            /// is two big-endian bytes.
            /// </summary>
            private static int Sample(byte[] row, int index, int bpc)
            {
                int bit = index * bpc;
                if (bpc == 16) { return (row[bit / 8] << 8) | row[bit / 8 + 1]; }
                return (row[bit / 8] >> (8 - bpc - bit % 8)) & ((1 << bpc) - 1);
            }

            /// <summary>
            /// Writes v into the same bit position Sample reads, clearing only that sample's bits
            /// so its neighbours in the byte stay intact.
            /// </summary>
            private static void SampleSet(byte[] row, int index, int bpc, int v)
            {
                int bit = index * bpc;
                if (bpc == 16) { row[bit / 8] = (byte)(v >> 8); row[bit / 8 + 1] = (byte)v; return; }
                int shift = 8 - bpc - bit % 8, mask = ((1 << bpc) - 1) << shift;
                row[bit / 8] = (byte)((row[bit / 8] & ~mask) | ((v << shift) & mask));
            }
        }

        /// <summary>
        /// ITU-T T.4 / T.6 fax decoding: K &lt; 0 is Group 4 (all lines coded against the line
        /// above), K = 0 Group 3 one-dimensional, K &gt; 0 Group 3 mixed (a tag bit after each EOL
        /// tells a 1D from a 2D line). Output: rows of columns bits, black as 1 when blackIs1,
        /// else as 0.
        /// </summary>
        public class RaltafenCCITTFaxDecoder
        {
            // run-length codes of T.4: terminating codes for runs 0..63, then make-up codes for 64, 128, ... 1728
            private static readonly string[] whiteCodes = {
                "00110101", "000111", "0111", "1000", "1011", "1100", "1110", "1111", "10011", "10100", "00111", "01000",
                "001000", "000011", "110100", "110101", "101010", "101011", "0100111", "0001100", "0001000", "0010111",
                "0000011", "0000100", "0101000", "0101011", "0010011", "0100100", "0011000", "00000010", "00000011",
                "00011010", "00011011", "00010010", "00010011", "00010100", "00010101", "00010110", "00010111", "00101000",
                "00101001", "00101010", "00101011", "00101100", "00101101", "00000100", "00000101", "00001010", "00001011",
                "01010010", "01010011", "01010100", "01010101", "00100100", "00100101", "01011000", "01011001", "01011010",
                "01011011", "01001010", "01001011", "00110010", "00110011", "00110100",
                "11011", "10010", "010111", "0110111", "00110110", "00110111", "01100100", "01100101", "01101000", "01100111",
                "011001100", "011001101", "011010010", "011010011", "011010100", "011010101", "011010110", "011010111",
                "011011000", "011011001", "011011010", "011011011", "010011000", "010011001", "010011010", "011000", "010011011" };
            private static readonly string[] blackCodes = {
                "0000110111", "010", "11", "10", "011", "0011", "0010", "00011", "000101", "000100", "0000100", "0000101",
                "0000111", "00000100", "00000111", "000011000", "0000010111", "0000011000", "0000001000", "00001100111",
                "00001101000", "00001101100", "00000110111", "00000101000", "00000010111", "00000011000", "000011001010",
                "000011001011", "000011001100", "000011001101", "000001101000", "000001101001", "000001101010", "000001101011",
                "000011010010", "000011010011", "000011010100", "000011010101", "000011010110", "000011010111", "000001101100",
                "000001101101", "000011011010", "000011011011", "000001010100", "000001010101", "000001010110", "000001010111",
                "000001100100", "000001100101", "000001010010", "000001010011", "000000100100", "000000110111", "000000111000",
                "000000100111", "000000101000", "000001011000", "000001011001", "000000101011", "000000101100", "000001011010",
                "000001100110", "000001100111",
                "0000001111", "000011001000", "000011001001", "000001011011", "000000110011", "000000110100", "000000110101",
                "0000001101100", "0000001101101", "0000001001010", "0000001001011", "0000001001100", "0000001001101",
                "0000001110010", "0000001110011", "0000001110100", "0000001110101", "0000001110110", "0000001110111",
                "0000001010010", "0000001010011", "0000001010100", "0000001010101", "0000001011010", "0000001011011",
                "0000001100100", "0000001100101" };
            // make-up codes shared by both colours, 1792 to 2560
            private static readonly string[] extendedCodes = {
                "00000001000", "00000001100", "00000001101", "000000010010", "000000010011", "000000010100", "000000010101",
                "000000010110", "000000010111", "000000011100", "000000011101", "000000011110", "000000011111" };
            // two-dimensional modes: pass, horizontal, then vertical offsets -3..3
            private static readonly string[] modeCodes = { "0001", "001", "0000010", "000010", "010", "1", "011", "000011", "0000011" };
            /// <summary>
            /// Pass and horizontal get values outside the vertical offsets −3..3 so that one lookup
            /// in the mode table can return all three kinds.
            /// </summary>
            private const int PASS = -100, HORIZONTAL = -99;

            /// <summary>
            /// Built together on the first call; whiteTable is assigned last and is the one tested,
            /// so all three exist once it is set.
            /// </summary>
            private static Dictionary<string, int> whiteTable, blackTable, modeTable;

            /// <summary>
            /// The coded bytes and the read position in bits, shared by every reading method of one
            /// decode call.
            /// </summary>
            private byte[] data;
            private int bitPos;

            private static Dictionary<string, int> Table(string[] codes)
            {
                Dictionary<string, int> t = new Dictionary<string, int>();
                // Indices below 64 are terminating codes worth their index; later ones are make-up
                // codes, index 64 worth 64, 65 worth 128, and so on.
                for (int i = 0; i < codes.Length; i++) { t.Add(codes[i], i < 64 ? i : (i - 63) * 64); }
                // The shared extended make-up codes are added to each colour table, giving 1792 up
                // to 1792 + 12 × 64 = 2560.
                for (int i = 0; i < extendedCodes.Length; i++) { t.Add(extendedCodes[i], 1792 + i * 64); }
                return t;
            }

            private int Bit()
            {
                // Bits are read most significant first; reading past the end gives 0 but still
                // moves the position.
                int b = bitPos < data.Length * 8 ? (data[bitPos / 8] >> (7 - bitPos % 8)) & 1 : 0;
                bitPos++;
                return b;
            }

            /// <summary>
            /// Holds once the bit position has reached the total bit count of the data.
            /// </summary>
            private bool AtEnd { get { return bitPos >= data.Length * 8; } }

            /// <summary>
            /// Grows a bit string one bit at a time until it matches a table key; because no code
            /// is the prefix of another, the first match is the code. Nothing found within 13 bits,
            /// or data running out, throws, and CCITTFaxDecode catches it.
            /// </summary>
            private int Code(Dictionary<string, int> table)
            {
                string code = "";
                while (code.Length < 13 && !AtEnd)
                {
                    code += Bit() == 1 ? "1" : "0";
                    int v;
                    if (table.TryGetValue(code, out v)) { return v; }
                }
                throw new Exception("CCITT: bad code");
            }

            private int Run(bool black)
            {
                int total = 0, v;
                // Make-up codes (64 and up) are followed by more codes until a terminating code
                // below 64, so white 1728 then 3 gives a run of 1731.
                do { v = Code(black ? blackTable : whiteTable); total += v; } while (v >= 64);
                return total;
            }

            /// <summary>
            /// True and past it when an EOL (at least 11 zero bits, then 1) comes next.
            /// </summary>
            private bool EndOfLine()
            {
                // Any number of zeros from 11 up counts, which also takes in fill bits; without a
                // match the position is restored, so a failed check reads nothing.
                int save = bitPos, zeros = 0;
                while (!AtEnd)
                {
                    if (Bit() == 1) { if (zeros >= 11) { return true; } break; }
                    zeros++;
                }
                bitPos = save;
                return false;
            }

            public static byte[] CCITTFaxDecode(byte[] data, int k, int columns, int rows, int height, int width, bool blackIs1, bool byteAlign, bool endOfBlock, bool endOfLine)
            {
                if (whiteTable == null)
                {
                    Dictionary<string, int> modes = new Dictionary<string, int>();
                    for (int i = 0; i < modeCodes.Length; i++) { modes.Add(modeCodes[i], i == 0 ? PASS : i == 1 ? HORIZONTAL : i - 5); }
                    modeTable = modes;
                    blackTable = Table(blackCodes);
                    whiteTable = Table(whiteCodes);
                }
                // Columns fall back to width, then to 1728; rows fall back to height, and rows
                // below 1 mean decoding until the data or an end marker runs out.
                if (columns < 1) { columns = width > 0 ? width : 1728; }
                if (rows < 1) { rows = height; }
                RaltafenCCITTFaxDecoder d = new RaltafenCCITTFaxDecoder();
                d.data = data;
                int rowBytes = (columns + 7) / 8;
                MemoryStream output = new MemoryStream();
                List<int> reference = new List<int>();
                int line = 0;
                try
                {
                    while ((rows < 1 || line < rows) && !d.AtEnd)
                    {
                        // Before each line after the first, byte alignment skips to the next whole
                        // byte, except in Group 3 with EOLs, where the fill comes before the EOL
                        // and EndOfLine absorbs it.
                        if (byteAlign && line > 0 && (k < 0 || !endOfLine)) { d.bitPos = (d.bitPos + 7) / 8 * 8; }
                        bool twoD = k < 0;
                        if (k >= 0)
                        {
                            // fill bits before an EOL are zeros, which EndOfLine takes in
                            bool eol = d.EndOfLine();
                            // Two EOLs in a row are taken as the end of the page.
                            if (eol && d.EndOfLine()) { break; } // RTC: end of the page
                            // In mixed mode the tag bit after the EOL picks the coding: 1 means
                            // one-dimensional, 0 two-dimensional.
                            if (k > 0) { twoD = d.Bit() == 0; }
                        }
                        else if (d.EndOfLine()) { break; } // EOFB

                        // The first two-dimensional line has an empty reference, so b1 and b2 fall
                        // to the row end, as for an all-white line above.
                        List<int> changes = twoD ? d.Line2D(reference, columns) : d.Line1D(columns);
                        byte[] row = new byte[rowBytes];
                        byte white = (byte)(blackIs1 ? 0 : 0xFF);
                        for (int i = 0; i < rowBytes; i++) { row[i] = white; }
                        for (int c = 0; c < changes.Count; c += 2)
                        {
                            // Changes alternate start of black, start of white; an odd count
                            // leaves the last black run reaching the row end. For columns 10,
                            // changes [3, 5, 8] blacken pixels 3–4 and 8–9.
                            int end = c + 1 < changes.Count ? changes[c + 1] : columns;
                            for (int x = changes[c]; x < end && x < columns; x++)
                            {
                                if (blackIs1) { row[x / 8] |= (byte)(0x80 >> (x % 8)); }
                                else { row[x / 8] &= (byte)~(0x80 >> (x % 8)); }
                            }
                        }
                        output.Write(row, 0, rowBytes);
                        // This line's changes become the reference for the next two-dimensional
                        // line.
                        reference = changes;
                        line++;
                    }
                }
                catch (Exception E)
                {
                    // A bad code stops decoding but keeps the rows already written; the message
                    // goes to diagnostics as a warning instead of propagating.
                    ChpPdfDiagnostics.AddEntry(E.Message, 70, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Warning, false);
                }
                byte[] blank = new byte[rowBytes];
                for (int i = 0; i < rowBytes; i++) { blank[i] = (byte)(blackIs1 ? 0 : 0xFF); }
                // Missing rows up to the row count are padded with white; with no row count
                // nothing is added.
                for (; line < rows; line++) { output.Write(blank, 0, rowBytes); }
                return output.ToArray();
            }

            /// <summary>
            /// A line of alternate white and black runs, from white; returns where colour changes.
            /// </summary>
            private List<int> Line1D(int columns)
            {
                // The first run is always white, possibly of length 0; each change is capped at
                // columns. For columns 10, runs white 3, black 2, white 5 give [3, 5, 10], and the
                // loop stops at 10.
                List<int> changes = new List<int>();
                int pos = 0;
                bool black = false;
                while (pos < columns)
                {
                    pos += Run(black);
                    changes.Add(Math.Min(pos, columns));
                    black = !black;
                }
                return changes;
            }

            /// <summary>
            /// A line coded against the reference line above (its colour changes): pass,
            /// horizontal (two runs) or vertical (a change within 3 pixels of the one above).
            /// </summary>
            private List<int> Line2D(List<int> reference, int columns)
            {
                List<int> changes = new List<int>();
                // a0 starts left of the first pixel so that a reference change at pixel 0 still
                // counts as lying to its right.
                int a0 = -1;
                bool black = false;
                while (a0 < columns)
                {
                    // b1: first change on the reference line right of a0 to the colour opposite the
                    // current one (even indices turn to black); b2: the change after it
                    int i = 0;
                    // Even indices are changes to black and odd ones to white; while the current
                    // colour is white the search takes the first even index right of a0, otherwise
                    // the first odd one.
                    while (i < reference.Count && (reference[i] <= a0 || (i % 2 == 1) != black)) { i++; }
                    int b1 = i < reference.Count ? reference[i] : columns;
                    int b2 = i + 1 < reference.Count ? reference[i + 1] : columns;
                    int mode = Code(modeTable);
                    // Pass mode moves a0 under b2 without a change and keeps the colour, since the
                    // line continues unbroken below the reference run.
                    if (mode == PASS) { a0 = b2; }
                    else if (mode == HORIZONTAL)
                    {
                        int start = Math.Max(a0, 0);
                        // Horizontal mode codes two runs from a0 (taken as 0 at the line start),
                        // first in the current colour, then in the other; after two changes the
                        // colour is the same again.
                        int a1 = Math.Min(start + Run(black), columns);
                        int a2 = Math.Min(a1 + Run(!black), columns);
                        changes.Add(a1); changes.Add(a2);
                        a0 = a2;
                    }
                    else
                    {
                        // Vertical mode places a1 at b1 plus the offset, capped at columns and
                        // never left of the last change. With reference [4, 9] and a0 = −1, b1 is
                        // 4, V0 gives a1 = 4 and turns the colour black; the next search then
                        // finds the odd index, b1 = 9.
                        int a1 = Math.Max(Math.Min(b1 + mode, columns), changes.Count > 0 ? changes[changes.Count - 1] : 0);
                        changes.Add(a1);
                        a0 = a1;
                        black = !black;
                    }
                }
                return changes;
            }
        }
    }
}
