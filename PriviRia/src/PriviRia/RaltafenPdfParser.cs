using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace PriviRia
{
    public enum PdfObjectTypes
    {
        PdfGeneric,
        PdfDictionnary,
        PdfArray,
        PdfString,
        PdfHexa
    }

    /// <summary>
    /// Where a stream starts in the file, its raw bytes and the parameters its filters need. The
    /// int values start at -1, meaning "not given".
    /// </summary>
    public class RaltafenPDFStreamMetrics
    {
        public long streamStart = -1;
        public byte[] stream = null;
        public List<string> filters = new List<string>();
        public int columns = -1, predictor = -1, colors = -1, bpc = -1, predictorBPC = -1;
        public bool parametersRead = false, streamIsDecoded = false;
        public int CCITTFaxDecode_k = -1, CCITTFaxDecode_Rows = -1, CCITTFaxDecode_Columns = -1, CCITTFaxDecode_Height = -1, CCITTFaxDecode_Width = -1;
        public bool CCITTFaxDecode_BlackIs1 = false, CCITTFaxDecode_EncodedByteAlign = false, CCITTFaxDecode_EndOfBlock = true, CCITTFaxDecode_EndOfLine = false;
        public byte[] JBig2Globals = null;
    }

    public static class LowLevelParser
    {
        /// <summary>
        /// PDF numbers: invariant culture, so "0.5", ".5", "-3" and "4." all read.
        /// </summary>
        public static bool FloatTryParse(string s, out float f)
        {
            return float.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out f);
        }
    }

    /// <summary>
    /// The document being read: its file, its objects (pdfObjects, found by "num gen" through
    /// hashTable), its newest trailer and its decryption. One document at a time: callers that
    /// read several hold parserLock and bring their own state in (see ChpPdfParser).
    /// </summary>
    public static class RaltafenPdfParser
    {
        public static readonly object parserLock = new object();

        public static List<RaltafenPDFObject> pdfObjects = new List<RaltafenPDFObject>();
        public static Dictionary<string, int> hashTable = new Dictionary<string, int>();
        public static FileStream fs = null;
        public static PdfEncryptionMetrics decoder = null;
        public static string cryptRef = "";
        public static RaltafenPDFObject trailer = null;

        private static Encoding latin1 = Encoding.GetEncoding(28591);
        private static Regex multiSpace = new Regex("[ ]{2,}", RegexOptions.None);

        #region opening a document

        /// <summary>
        /// Reads the cross-reference sections from the newest (startxref) back along Prev and
        /// XRefStm, so that a newer entry hides an older one, then builds every object in use,
        /// sets up decryption from the trailer, and unpacks the object streams.
        /// </summary>
        public static void PdfOpen(string fileName)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfParser:PdfOpen", 60);
            PdfClear();
            fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read);

            if (Stream_ReadAt(0, 1024).IndexOf("%PDF-") < 0)
            {
                ChpPdfDiagnostics.AddEntry("Not a PDF file", 61, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            string tail = Stream_ReadAt(Math.Max(0, fs.Length - 1024), 1024);
            int k = tail.LastIndexOf("startxref");
            long xrefPos = -1;
            if (k < 0 || !long.TryParse(tail.Substring(k + "startxref".Length).Trim().Split('\r', '\n', ' ', '%')[0], out xrefPos))
            {
                ChpPdfDiagnostics.AddEntry("No cross-reference table", 62, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }

            // objNumber -> { kind (0 free, 1 at an offset, 2 in an object stream), offset or stream number, generation or index }
            Dictionary<int, long[]> entries = new Dictionary<int, long[]>();
            List<long> seen = new List<long>();
            while (xrefPos >= 0 && xrefPos < fs.Length && !seen.Contains(xrefPos))
            {
                seen.Add(xrefPos);
                RaltafenPDFObject section = XRefRead(xrefPos, entries);
                if (trailer == null) { trailer = section; }
                long hybrid = section.GetLongKeyValue("XRefStm");
                if (hybrid > 0 && !seen.Contains(hybrid))
                {
                    seen.Add(hybrid);
                    XRefRead(hybrid, entries);
                }
                xrefPos = section.GetLongKeyValue("Prev");
            }
            if (trailer == null)
            {
                ChpPdfDiagnostics.AddEntry("No cross-reference table", 62, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }

            List<int> numbers = entries.Keys.OrderBy(n => n).ToList();
            foreach (int n in numbers)
            {
                if (entries[n][0] != 1 || entries[n][1] <= 0) { continue; }
                fs.Seek(entries[n][1], SeekOrigin.Begin);
                try { ObjectAdd(new RaltafenPDFObject(fs, true)); }
                catch (Exception) { } // already in the diagnostics; the other objects still count
            }

            string encrypt = trailer.GetStringValue("Encrypt");
            if (encrypt.Length > 0)
            {
                cryptRef = encrypt;
                RaltafenPDFObject encryptObj = trailer.GetIndirectReference(cryptRef, ref pdfObjects);
                if (encryptObj != null)
                {
                    decoder = new PdfEncryptionMetrics(encryptObj);
                    decoder.ReadCryptoMetrics(trailer);
                }
            }

            Dictionary<int, List<KeyValuePair<int, string>>> objectStreams = new Dictionary<int, List<KeyValuePair<int, string>>>();
            foreach (int n in numbers)
            {
                if (entries[n][0] != 2) { continue; }
                int stmNumber = (int)entries[n][1], index = (int)entries[n][2];
                List<KeyValuePair<int, string>> content;
                if (!objectStreams.TryGetValue(stmNumber, out content))
                {
                    content = ObjectStreamRead(stmNumber);
                    objectStreams.Add(stmNumber, content);
                }
                if (index < content.Count && content[index].Key == n)
                {
                    ObjectAdd(ObjectFromText(n, content[index].Value));
                }
            }
            ChpPdfDiagnostics.Pop();
        }

        public static void PdfClose()
        {
            if (fs != null) { fs.Close(); }
            fs = null;
        }

        public static void PdfClear()
        {
            pdfObjects = new List<RaltafenPDFObject>();
            hashTable = new Dictionary<string, int>();
            decoder = null;
            cryptRef = "";
            trailer = null;
        }

        private static void ObjectAdd(RaltafenPDFObject obj)
        {
            pdfObjects.Add(obj);
            hashTable[obj.GetUserHashCode()] = pdfObjects.Count - 1;
        }

        /// <summary>
        /// One cross-reference section at pos: a table ("xref" lines, then "trailer" and its
        /// dictionary) or a stream (/Type /XRef, fields of /W bytes over the /Index ranges).
        /// Returns the section's trailer dictionary (the stream object itself for a stream).
        /// </summary>
        private static RaltafenPDFObject XRefRead(long pos, Dictionary<int, long[]> entries)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfParser:XRefRead", 63);
            fs.Seek(pos, SeekOrigin.Begin);
            Stream_ForwardUntilNoWhiteSpace();
            RaltafenPDFObject section;
            if (Stream_NextKeyIs("xref"))
            {
                while (true)
                {
                    Stream_ForwardUntilNoWhiteSpace();
                    if (Stream_NextKeyIs("trailer") || fs.Position >= fs.Length) { break; }
                    int first = int.Parse(Stream_ReadToken());
                    int count = int.Parse(Stream_ReadToken());
                    for (int i = 0; i < count; i++)
                    {
                        long offset = long.Parse(Stream_ReadToken());
                        long generation = long.Parse(Stream_ReadToken());
                        string kind = Stream_ReadToken();
                        if (!entries.ContainsKey(first + i)) { entries.Add(first + i, new long[] { kind == "n" ? 1 : 0, offset, generation }); }
                    }
                }
                section = new RaltafenPDFObject(fs, false);
            }
            else
            {
                section = new RaltafenPDFObject(fs, true);
                section.ReadStreamParameters();
                byte[] data = section.StreamDecode(true);
                if (data == null)
                {
                    ChpPdfDiagnostics.AddEntry("Cross-reference stream unreadable", 64, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
                }
                int[] w = String_GetStringArray(section.SolveForStringValue("W", ref pdfObjects)).Select(s => int.Parse(s)).ToArray();
                List<int> index = String_GetStringArray(section.SolveForStringValue("Index", ref pdfObjects)).Select(s => int.Parse(s)).ToList();
                if (index.Count == 0) { index.AddRange(new int[] { 0, section.SolveForIntValue("Size", ref pdfObjects) }); }
                int p = 0;
                for (int r = 0; r + 1 < index.Count; r += 2)
                {
                    for (int i = 0; i < index[r + 1] && p + w.Sum() <= data.Length; i++)
                    {
                        long[] fields = new long[3];
                        for (int f = 0; f < 3; f++)
                        {
                            if (f == 0 && w[0] == 0) { fields[0] = 1; }
                            for (int b = 0; b < w[f]; b++) { fields[f] = (fields[f] << 8) | data[p++]; }
                        }
                        if (!entries.ContainsKey(index[r] + i)) { entries.Add(index[r] + i, fields); }
                    }
                }
            }
            ChpPdfDiagnostics.Pop();
            return section;
        }

        /// <summary>
        /// The objects of an object stream, in order: (number, text). The header holds N pairs
        /// "number offset", offsets counted from /First.
        /// </summary>
        private static List<KeyValuePair<int, string>> ObjectStreamRead(int stmNumber)
        {
            List<KeyValuePair<int, string>> res = new List<KeyValuePair<int, string>>();
            int position;
            if (!hashTable.TryGetValue(stmNumber + " 0", out position)) { return res; }
            RaltafenPDFObject stm = pdfObjects[position];
            stm.ReadStreamParameters();
            byte[] data = stm.StreamDecode(true);
            if (data == null) { return res; }
            string text = BytesToString(data);
            int n = stm.SolveForIntValue("N", ref pdfObjects), first = stm.SolveForIntValue("First", ref pdfObjects);
            if (first < 0 || first > text.Length) { return res; }
            string[] header = text.Substring(0, first).Split(new char[] { ' ', '\r', '\n', '\t', '\x0C', '\x0' }, StringSplitOptions.RemoveEmptyEntries);
            for (int i = 0; i < n && 2 * i + 1 < header.Length; i++)
            {
                int start = first + int.Parse(header[2 * i + 1]);
                int end = 2 * i + 3 < header.Length ? first + int.Parse(header[2 * i + 3]) : text.Length;
                if (start > text.Length || end < start) { break; }
                res.Add(new KeyValuePair<int, string>(int.Parse(header[2 * i]), text.Substring(start, Math.Min(end, text.Length) - start).Trim()));
            }
            return res;
        }

        private static RaltafenPDFObject ObjectFromText(int number, string text)
        {
            RaltafenPDFObject obj = new RaltafenPDFObject();
            obj.objNumber = number;
            obj.rawData = text;
            if (text.StartsWith("<<")) { obj.type = PdfObjectTypes.PdfDictionnary; obj.PdfObject_ReadDictionnary(); }
            else if (text.StartsWith("[")) { obj.type = PdfObjectTypes.PdfArray; }
            else if (text.StartsWith("(")) { obj.type = PdfObjectTypes.PdfString; }
            else if (text.StartsWith("<")) { obj.type = PdfObjectTypes.PdfHexa; }
            return obj;
        }

        #endregion

        #region reading the file

        private static bool IsWhite(int b)
        {
            return b == ' ' || b == '\r' || b == '\n' || b == '\t' || b == 0 || b == 0x0C;
        }

        private static bool IsDelimiter(int b)
        {
            return "()<>[]{}/%".IndexOf((char)b) > -1;
        }

        private static string Stream_ReadAt(long pos, int count)
        {
            byte[] buffer = new byte[count];
            fs.Seek(pos, SeekOrigin.Begin);
            int n = fs.Read(buffer, 0, count);
            return latin1.GetString(buffer, 0, Math.Max(0, n));
        }

        private static int Stream_Peek()
        {
            int b = fs.ReadByte();
            if (b >= 0) { fs.Seek(-1, SeekOrigin.Current); }
            return b;
        }

        /// <summary>
        /// The next word: a run of regular characters after any white space.
        /// </summary>
        private static string Stream_ReadToken()
        {
            Stream_ForwardUntilNoWhiteSpace();
            StringBuilder sb = new StringBuilder();
            int b;
            while ((b = fs.ReadByte()) >= 0)
            {
                if (IsWhite(b) || IsDelimiter(b)) { fs.Seek(-1, SeekOrigin.Current); break; }
                sb.Append((char)b);
            }
            return sb.ToString();
        }

        public static void Stream_ForwardUntilNoWhiteSpace()
        {
            int b;
            while ((b = fs.ReadByte()) >= 0)
            {
                if (!IsWhite(b)) { fs.Seek(-1, SeekOrigin.Current); break; }
            }
        }

        /// <summary>
        /// Past the next end of line (CR, LF or CR LF).
        /// </summary>
        public static void Stream_ForwardUntilNextLine()
        {
            int b;
            while ((b = fs.ReadByte()) >= 0 && b != '\r' && b != '\n') { }
            if (b == '\r' && Stream_Peek() == '\n') { fs.ReadByte(); }
        }

        /// <summary>
        /// Past the one end of line that follows a keyword such as "stream".
        /// </summary>
        public static void Stream_LineSkip()
        {
            int b = fs.ReadByte();
            if (b == '\r') { if (Stream_Peek() == '\n') { fs.ReadByte(); } }
            else if (b != '\n' && b >= 0) { fs.Seek(-1, SeekOrigin.Current); }
        }

        /// <summary>
        /// True and past the key when the file goes on with it; false and unmoved otherwise.
        /// </summary>
        public static bool Stream_NextKeyIs(string key)
        {
            long pos = fs.Position;
            foreach (char c in key)
            {
                if (fs.ReadByte() != c) { fs.Seek(pos, SeekOrigin.Begin); return false; }
            }
            return true;
        }

        public static string Stream_ReadUntilKeyword(string keyword)
        {
            return Stream_ReadUntilKeyword(keyword, int.MaxValue);
        }

        /// <summary>
        /// The text from the next non-white character up to and with keyword, each run of white
        /// space given as one space; it stops after max characters if keyword has not come.
        /// </summary>
        public static string Stream_ReadUntilKeyword(string keyword, int max)
        {
            Stream_ForwardUntilNoWhiteSpace();
            StringBuilder sb = new StringBuilder();
            int b;
            while (sb.Length < max && (b = fs.ReadByte()) >= 0)
            {
                if (IsWhite(b))
                {
                    if (sb.Length > 0 && sb[sb.Length - 1] == ' ') { continue; }
                    b = ' ';
                }
                sb.Append((char)b);
                if (sb.Length >= keyword.Length && sb[sb.Length - 1] == keyword[keyword.Length - 1] && sb.ToString(sb.Length - keyword.Length, keyword.Length) == keyword) { break; }
            }
            return sb.ToString();
        }

        /// <summary>
        /// From the opening delimiter at (or after white space before) the current position to
        /// its matching close, both included: nested pairs, literal strings, hex strings and
        /// escapes are followed, comments dropped.
        /// </summary>
        public static string Stream_NestedFieldRead(string open, string close)
        {
            Stream_ForwardUntilNoWhiteSpace();
            while (Stream_NextKeyIs("%")) { Stream_ForwardUntilNextLine(); Stream_ForwardUntilNoWhiteSpace(); }
            if (!Stream_NextKeyIs(open)) { return ""; }
            StringBuilder sb = new StringBuilder(open);
            int depth = 1, b;
            while (depth > 0 && (b = fs.ReadByte()) >= 0)
            {
                if (open == "(" || open == "<")
                {
                    sb.Append((char)b);
                    if (open == "<") { if (b == '>') { depth--; } }
                    else if (b == '\\') { b = fs.ReadByte(); if (b >= 0) { sb.Append((char)b); } }
                    else if (b == '(') { depth++; }
                    else if (b == ')') { depth--; }
                    continue;
                }
                if (b == '(' || (b == '<' && Stream_Peek() != '<'))
                {
                    fs.Seek(-1, SeekOrigin.Current);
                    sb.Append(b == '(' ? Stream_NestedFieldRead("(", ")") : Stream_NestedFieldRead("<", ">"));
                    continue;
                }
                if (b == '%') { Stream_ForwardUntilNextLine(); sb.Append(' '); continue; }
                if ((b == '<' || b == '>') && Stream_Peek() == b) { fs.ReadByte(); sb.Append((char)b, 2); }
                else { sb.Append((char)b); }
                if (sb.Length >= close.Length + 1 && sb.ToString(sb.Length - close.Length, close.Length) == close) { depth--; }
                else if (sb.ToString(sb.Length - Math.Min(sb.Length, open.Length), Math.Min(sb.Length, open.Length)) == open) { depth++; }
            }
            return sb.ToString();
        }

        #endregion

        #region strings

        public static string BytesToString(byte[] data)
        {
            return latin1.GetString(data);
        }

        /// <summary>
        /// Index just after the literal string that opens at start, nested parentheses and
        /// escapes followed.
        /// </summary>
        public static int String_LiteralEnd(string s, int start)
        {
            int depth = 0, i = start;
            while (i < s.Length)
            {
                char c = s[i++];
                if (c == '\\') { i++; }
                else if (c == '(') { depth++; }
                else if (c == ')' && --depth == 0) { break; }
            }
            return Math.Min(i, s.Length);
        }

        /// <summary>
        /// The literal strings of src, in order, with their parentheses, so that they can be put
        /// back unchanged (String_RestoreStrings) after the text around them is normalised.
        /// </summary>
        public static List<string> String_ExtractStrings(string src)
        {
            List<string> res = new List<string>();
            int i = 0;
            while (i < src.Length)
            {
                if (src[i] == '(')
                {
                    int end = String_LiteralEnd(src, i);
                    res.Add(src.Substring(i, end - i));
                    i = end;
                }
                else { i++; }
            }
            return res;
        }

        /// <summary>
        /// Puts back the strings of String_ExtractStrings into src, which went through the spacing
        /// of RaltafenPDFObject.PdfObject_ReadDictionnary: each string is found in its normalised
        /// form, in order, and replaced by its original.
        /// </summary>
        public static string String_RestoreStrings(string src, List<string> strings)
        {
            int from = 0;
            foreach (string original in strings)
            {
                string t = original.Replace("(", " (").Replace("[", " [").Replace("<<", " <<").Replace(">>", " >>");
                t = t.Replace("\r", " ").Replace("\n", " ").Replace("\t", " ").Replace("\x0", " ").Replace("\x0C", " ");
                t = multiSpace.Replace(t, " ").TrimStart(' ');
                int idx = src.IndexOf(t, from, StringComparison.Ordinal);
                if (idx < 0) { continue; }
                src = src.Substring(0, idx) + original + src.Substring(idx + t.Length);
                from = idx + original.Length;
            }
            return src;
        }

        /// <summary>
        /// src starts just after an opening delimiter; returns open, src up to the matching close,
        /// and close. Literal and hex strings inside are taken whole.
        /// </summary>
        public static string String_NestedFieldRead(string src, string open, string close)
        {
            StringBuilder sb = new StringBuilder(open);
            int depth = 1, i = 0;
            while (i < src.Length && depth > 0)
            {
                int step = 1;
                if (open == "(")
                {
                    if (src[i] == '\\') { step = 2; }
                    else if (src[i] == '(') { depth++; }
                    else if (src[i] == ')') { depth--; }
                }
                else if (src[i] == '(') { step = String_LiteralEnd(src, i) - i; }
                else if (string.CompareOrdinal(src, i, "<<", 0, 2) == 0 || string.CompareOrdinal(src, i, ">>", 0, 2) == 0) { step = 2; }
                else if (src[i] == '<')
                {
                    int end = src.IndexOf('>', i);
                    step = (end < 0 ? src.Length : end + 1) - i;
                }
                if (open != "(" && string.CompareOrdinal(src, i, close, 0, close.Length) == 0) { depth--; }
                else if (open != "(" && string.CompareOrdinal(src, i, open, 0, open.Length) == 0) { depth++; }
                step = Math.Min(step, src.Length - i);
                sb.Append(src, i, step);
                i += step;
            }
            return sb.ToString();
        }

        /// <summary>
        /// The items of an array "[...]": names with their slash, numbers, strings and nested
        /// arrays or dictionaries whole, and "n g R" references as one item. Empty for no array.
        /// </summary>
        public static List<string> String_GetStringArray(string src)
        {
            List<string> res = new List<string>();
            if (src == null) { return res; }
            src = src.Trim();
            if (!src.StartsWith("[")) { return res; }
            int i = 1, end = src.EndsWith("]") ? src.Length - 1 : src.Length;
            while (i < end)
            {
                char c = src[i];
                int start = i;
                if (IsWhite(c)) { i++; continue; }
                if (c == '(') { i = String_LiteralEnd(src, i); }
                else if (c == '[') { i += String_NestedFieldRead(src.Substring(i + 1), "[", "]").Length; }
                else if (c == '<' && i + 1 < end && src[i + 1] == '<') { i += String_NestedFieldRead(src.Substring(i + 2), "<<", ">>").Length; }
                else if (c == '<') { i = src.IndexOf('>', i); i = i < 0 ? end : i + 1; }
                else
                {
                    i++;
                    while (i < end && !IsWhite(src[i]) && !IsDelimiter(src[i])) { i++; }
                }
                string item = src.Substring(start, Math.Min(i, end) - start);
                if (item == "R" && res.Count >= 2)
                {
                    item = res[res.Count - 2] + " " + res[res.Count - 1] + " R";
                    res.RemoveRange(res.Count - 2, 2);
                }
                res.Add(item);
            }
            return res;
        }

        /// <summary>
        /// The bytes of a literal string "(...)" (the closing parenthesis may be missing) or a hex
        /// string "<...>", one char per byte, escapes resolved.
        /// </summary>
        public static string PDFStringToString(string src)
        {
            if (src == null) { return ""; }
            src = src.Trim();
            if (src.StartsWith("<")) { return HexaStringToString(src); }
            StringBuilder sb = new StringBuilder();
            int i = src.StartsWith("(") ? 1 : 0;
            int end = src.Length;
            if (end > i && src[end - 1] == ')' && String_LiteralEnd(src, 0) == end) { end--; }
            while (i < end)
            {
                char c = src[i++];
                if (c != '\\' || i >= end) { sb.Append(c); continue; }
                c = src[i++];
                switch (c)
                {
                    case 'n': sb.Append('\n'); break;
                    case 'r': sb.Append('\r'); break;
                    case 't': sb.Append('\t'); break;
                    case 'b': sb.Append('\b'); break;
                    case 'f': sb.Append('\f'); break;
                    case '\r': if (i < end && src[i] == '\n') { i++; } break;
                    case '\n': break;
                    default:
                        if (c >= '0' && c <= '7')
                        {
                            int v = c - '0';
                            for (int d = 0; d < 2 && i < end && src[i] >= '0' && src[i] <= '7'; d++) { v = v * 8 + src[i++] - '0'; }
                            sb.Append((char)(v & 0xFF));
                        }
                        else { sb.Append(c); }
                        break;
                }
            }
            return sb.ToString();
        }

        public static string HexaStringToString(string src)
        {
            byte[] res = HexaArrayToArray(latin1.GetBytes(src.Trim().TrimStart('<')));
            return BytesToString(res);
        }

        /// <summary>
        /// Hex digits to bytes up to '>' (white space skipped); an odd last digit counts as if
        /// followed by 0.
        /// </summary>
        public static byte[] HexaArrayToArray(byte[] data)
        {
            List<byte> res = new List<byte>();
            int high = -1;
            foreach (byte b in data)
            {
                if (b == '>') { break; }
                int v = b >= '0' && b <= '9' ? b - '0' : b >= 'a' && b <= 'f' ? b - 'a' + 10 : b >= 'A' && b <= 'F' ? b - 'A' + 10 : -1;
                if (v < 0) { continue; }
                if (high < 0) { high = v; }
                else { res.Add((byte)(high * 16 + v)); high = -1; }
            }
            if (high >= 0) { res.Add((byte)(high * 16)); }
            return res.ToArray();
        }

        public static byte[] StringToBytes(string src)
        {
            if (src == null) { return null; }
            byte[] res = new byte[src.Length];
            for (int i = 0; i < src.Length; i++) { res[i] = (byte)src[i]; }
            return res;
        }

        /// <summary>
        /// True when the first len bytes of a and b agree (false when either is shorter).
        /// </summary>
        public static bool ByteArrayCompare(byte[] a, byte[] b, int len)
        {
            if (a == null || b == null || a.Length < len || b.Length < len) { return false; }
            for (int i = 0; i < len; i++)
            {
                if (a[i] != b[i]) { return false; }
            }
            return true;
        }

        #endregion
    }
}
