/*
 * Represents one indirect object of a PDF file read through RaltafenPdfParser. The reading
 * constructor parses the "N G obj" header and sorts the body by its first delimiter. It keeps the
 * body's raw text and records where any following stream's data begins. Dictionary text is split
 * on '/' into parallel key and value lists. The Get and SolveFor accessors search these by exact
 * key name, and the SolveFor ones follow "N G R" references through RaltafenPdfParser.hashTable
 * and pdfObjects. ReadStreamParameters then loads the stream bytes and gathers filter, predictor
 * and CCITT settings, including those in DecodeParms, into streamMetrics, and StreamDecode applies
 * them in order.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace PriviRia
{
    public class RaltafenPDFObject
    {
        /// <summary>
        /// Object and generation numbers from the header; StreamDecode passes both to the
        /// decryptor, and GetUserHashCode joins them into the "N G" form that GetIndirectReference
        /// looks up.
        /// </summary>
        public int objNumber, generationNumber;
        /// <summary>
        /// Parallel lists filled by PdfObject_ReadDictionnary: values[i] belongs to keys[i], and
        /// lookups take the first exact key match and read the value at that index. ToString
        /// tolerates values being shorter than keys.
        /// </summary>
        public List<string> keys, values;
        /// <summary>
        /// Body text: dictionary, array, string or hex text, or for other objects everything before
        /// endobj with trailing whitespace removed. PdfObject_ReadDictionnary rewrites it in place,
        /// and the SolveFor methods use a referenced object's rawData as the resolved value.
        /// </summary>
        public string rawData;
        /// <summary>
        /// Stream start, bytes, filters and decode settings; the reading constructor always
        /// replaces it, and ReadStreamParameters and StreamDecode both depend on it.
        /// </summary>
        public RaltafenPDFStreamMetrics streamMetrics;
        /// <summary>
        /// Set by the reading constructor from the first delimiter that matches after the header;
        /// stays PdfGeneric when none does.
        /// </summary>
        public PdfObjectTypes type;
        /// <summary>
        /// File offset where header reading began; -1 when built by the parameterless constructor.
        /// </summary>
        public long position;
        public bool xRefWasRead;
        /// <summary>
        /// Collapses every run of two or more spaces into one, so that later splits on single
        /// spaces separate keys, values and reference parts.
        /// </summary>
        Regex regex;
        /// <summary>
        /// Finalizer empties the key and value lists and drops the stream metrics and raw text.
        /// </summary>
        ~RaltafenPDFObject()
        {
            if (keys != null) { keys.Clear(); }
            if (values != null) { values.Clear(); }
            streamMetrics = null; rawData = "";
        }
        /// <summary>
        /// Builds an empty generic object with no stream, for cases where dictionary text is put
        /// into rawData by hand and then parsed, as ReadStreamParameters does for DecodeParms.
        /// </summary>
        public RaltafenPDFObject()
        {
            // Each Push in this class is matched by a Pop on the method's return paths, and checks
            // that return early come before the Push so they need no Pop.
            ChpPdfDiagnostics.Push("RaltafenPdfObject", 26);


            objNumber = 0;
            generationNumber = 0;
            type = PdfObjectTypes.PdfGeneric;
            rawData = "";
            streamMetrics = null;
            keys = new List<string>();
            values = new List<string>();
            position = -1;
            xRefWasRead = false;
            regex = new Regex("[ ]{2,}", RegexOptions.None);

            ChpPdfDiagnostics.Pop();
        }
        /// <summary>
        /// Parses rawData as dictionary text into keys and values. The text is normalized so
        /// delimiters are preceded by a space and all whitespace becomes single spaces, then split
        /// on '/', so each piece starts with a key or a name value. startingPos tracks each piece's
        /// offset in rawData. Nested dictionaries, arrays and parenthesized strings are re-read
        /// whole from rawData, and the pieces they span are skipped. Any exception is recorded as
        /// an error entry, and the pairs parsed up to that point are kept.
        /// </summary>
        public void PdfObject_ReadDictionnary()
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject.PdfObject_ReadDictionnary", 27);


            try
            {
                // startingPos is the offset in the normalized rawData where the current piece
                // begins.
                int startingPos = 0, endPos;

                string key, value;
                bool hasSubPart = false;

                // Offset up to which pieces belong to a nested value that has already been stored
                // and must not be parsed again.
                int indexSubPart = 0;
                // Length of the last stored key name, used to find where its value starts in
                // rawData.
                int lengthPrevKey = 0;

                // The list taken here is handed to String_RestoreStrings only after every
                // replacement below, so restoration works on the normalized text.
                List<string> stringList = RaltafenPdfParser.String_ExtractStrings(rawData);

                // A space before each delimiter lets the later split on the first space separate a
                // key from a value written against it, e.g. "Kids[1 0 R]" becomes "Kids [1 0 R]".
                rawData = rawData.Replace("(", " (");
                rawData = rawData.Replace("[", " [");
                rawData = rawData.Replace("<<", " <<");
                rawData = rawData.Replace(">>", " >>");

                // CR, LF, tab, NUL and form feed become spaces, and the regex then collapses runs,
                // so "/Type\r\n/Page" ends up as "/Type /Page".
                rawData = rawData.Replace("\r", " ");
                rawData = rawData.Replace("\n", " ");
                rawData = rawData.Replace("\t", " ");
                rawData = rawData.Replace("\x0", " ");
                rawData = rawData.Replace("\x0C", " ");
                rawData = regex.Replace(rawData, " ");
                if (stringList.Count > 0)
                { rawData = RaltafenPdfParser.String_RestoreStrings(rawData, stringList); }

                // Example: "<< /Type /XObject /Length 12 >>" is normalized to " << /Type /XObject
                // /Length 12 >>" and splits into " << ", "Type ", "XObject ", "Length 12 >>". The
                // bare opener is skipped. "Type" has no space, so it is stored as a key with
                // nextWasValue set. "XObject" becomes its value. "Length 12 >>" loses its ">>" and
                // splits into key "Length" and value "12". Name values thus lose their leading
                // slash.
                string[] pairs = rawData.Split(new char[] { '/' });

                startingPos = 0;
                hasSubPart = false; indexSubPart = 0;
                // Set when a key stood alone in its piece, meaning its value is the start of the
                // next piece.
                bool nextWasValue = false;

                foreach (string pair in pairs)
                {
                    // While a nested value read from rawData is still being passed over, its
                    // pieces are ignored and only startingPos advances.
                    if (!hasSubPart)
                    {
                        key = pair.Trim();
                        if (nextWasValue)
                        {
                            // Only the first token of the piece is the value; anything after it,
                            // such as a closing ">>", is dropped, so "XObject >>" yields
                            // "XObject".
                            endPos = key.IndexOf(' ');
                            if (endPos > -1)
                            {
                                value = key.Substring(0, endPos);
                                // A parenthesized value is read whole from rawData, because
                                // slashes inside the string split it over several pieces;
                                // indexSubPart then marks the pieces to skip.
                                if (value.StartsWith("("))
                                {
                                    value = RaltafenPdfParser.String_NestedFieldRead(rawData.Substring(startingPos + endPos), "(", ")");
                                    hasSubPart = true;
                                    indexSubPart = startingPos + value.Length + endPos;
                                    values.Add(value);
                                }
                                else
                                {
                                    values.Add(value);
                                }
                            }
                            else
                            {
                                values.Add(key);
                            }
                            nextWasValue = false;
                        }
                        else
                        {
                            // A piece ending in "<<" opens a nested dictionary. Its text is read
                            // from rawData after the piece and stored as the value of the key name
                            // before the space. The length test excludes the bare "<<" piece.
                            if (key.EndsWith("<<") && key.Length > "<<".Length)
                            {
                                value = RaltafenPdfParser.String_NestedFieldRead(rawData.Substring(startingPos + key.Length), "<<", ">>");

                                // If the piece has no space the key is not stored, but hasSubPart
                                // is still set so the nested pieces are skipped.
                                endPos = key.IndexOf(' ');
                                if (endPos > -1)
                                {
                                    string keyName = key.Substring(0, endPos).Trim();
                                    lengthPrevKey = keyName.Length;

                                    this.keys.Add(keyName);
                                    values.Add(value.Trim());
                                }

                                // Pieces are ignored until startingPos reaches indexSubPart - 1
                                // (see the check at the end of the loop body).
                                indexSubPart = startingPos + value.Length + lengthPrevKey;
                                hasSubPart = true;

                            }
                            // Strips one closing ">>" from the end of a piece before the key and
                            // value are split.
                            if (key.EndsWith(">>"))
                            {
                                key = key.Substring(0, key.Length - ">>".Length);
                                key = key.Trim();
                            }

                            // A hex string written against its key, as in "ID<0A1B>", gets a space
                            // before "<" so the split below yields key "ID" and value "<0A1B>".
                            if (key.EndsWith(">"))
                            {
                                key = key.Replace("<", " <");
                            }


                            // The bare "<<" opener is never a key, and a piece already consumed as
                            // a nested dictionary is not split again.
                            if ((!hasSubPart) && (key != "<<"))
                            {
                                endPos = key.IndexOf(' ');
                                if (endPos > -1)
                                {
                                    string keyName = key.Substring(0, endPos).Trim();
                                    lengthPrevKey = keyName.Length;
                                    keys.Add(keyName);
                                    key = key.Substring(endPos + 1);
                                    // When a piece held two closing ">>", one was removed above;
                                    // this removes the second with the space before it, so "Length
                                    // 12 >> >>" ends with value "12".
                                    if (key.EndsWith(">>") && key.Length > ">>".Length)
                                    {
                                        key = key.Substring(0, key.Length - ">>".Length - 1);
                                    }

                                    // Arrays and parenthesized strings are re-read from rawData
                                    // just past the key name, because slashes inside them split
                                    // them across pieces; indexSubPart then lets those pieces be
                                    // skipped.
                                    if (key.StartsWith("["))
                                    {
                                        key = RaltafenPdfParser.String_NestedFieldRead(rawData.Substring(startingPos + lengthPrevKey + 2), "[", "]");
                                        hasSubPart = true;
                                        indexSubPart = startingPos + key.Length + lengthPrevKey;
                                    }
                                    else if (key.StartsWith("("))
                                    {
                                        key = RaltafenPdfParser.String_NestedFieldRead(rawData.Substring(startingPos + lengthPrevKey + 2), "(", ")");
                                        hasSubPart = true;
                                        indexSubPart = startingPos + key.Length + lengthPrevKey;
                                    }
                                    // Scalars and references are stored as the trimmed rest of the
                                    // piece, so "Length 8 0 R" stores "8 0 R" with its single
                                    // internal spaces.
                                    values.Add(key.Trim());
                                }
                                else
                                {
                                    // A key with no space has its value in the next piece;
                                    // nextWasValue makes the next iteration take it.
                                    string keyName = key.Trim();
                                    lengthPrevKey = keyName.Length;
                                    this.keys.Add(keyName);
                                    nextWasValue = true;
                                }
                            }



                        }
                    }
                    // The +1 accounts for the '/' removed by Split, keeping startingPos aligned
                    // with rawData: pieces " << " and "Type " start at 0 and 5.
                    startingPos = startingPos + pair.Length + 1;
                    // With indexSubPart still 0 this is true from the start, so normal parsing
                    // runs until a nested value sets a later boundary.
                    if (startingPos >= indexSubPart - 1) { hasSubPart = false; }
                }
            }
            catch (Exception E)
            {
                ChpPdfDiagnostics.AddEntry(E.Message, 38, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            ChpPdfDiagnostics.Pop();
        }
        /// <summary>
        /// Reads the next "&lt;&lt;" to "&gt;&gt;" block with
        /// RaltafenPdfParser.Stream_NestedFieldRead into rawData and parses it into keys and
        /// values.
        /// </summary>
        private void Stream_ReadDictionnary(FileStream fs)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject:Stream_ReadDictionnary", 28);
            rawData = RaltafenPdfParser.Stream_NestedFieldRead("<<", ">>");

            PdfObject_ReadDictionnary();
            ChpPdfDiagnostics.Pop();
        }
        /// <summary>
        /// Array, string and hex string bodies are only captured in rawData; no key/value parsing
        /// follows.
        /// </summary>
        private void Stream_ReadArray(FileStream fs)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject:Stream_ReadArray", 29);
            rawData = RaltafenPdfParser.Stream_NestedFieldRead("[", "]");
            ChpPdfDiagnostics.Pop();
        }
        private void Stream_ReadString(FileStream fs)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject:Stream_ReadString", 30);
            rawData = RaltafenPdfParser.Stream_NestedFieldRead("(", ")");
            ChpPdfDiagnostics.Pop();
        }
        private void Stream_ReadHexaString(FileStream fs)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject:Stream_ReadHexaStream", 31);
            rawData = RaltafenPdfParser.Stream_NestedFieldRead("<", ">");
            ChpPdfDiagnostics.Pop();
        }
        /// <summary>
        /// Loads the stream bytes and decode settings into streamMetrics. The bytes are read at
        /// streamStart for the resolved Length. Filter, predictor values and CCITT sizes come from
        /// this dictionary, and a DecodeParms dictionary, parsed into a temporary object, fills in
        /// settings still unset. Missing integers come back as int.MinValue, so the "&lt; 0" tests
        /// below mean "not set yet". StreamDecode relies on what is stored here.
        /// </summary>
        public void ReadStreamParameters()
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject.ReadStreamParameters", 32);

            // A missing metrics object is created with streamStart -1, which the next check treats
            // as no stream; the method then returns without setting parametersRead.
            if (streamMetrics == null)
            {
                streamMetrics = new RaltafenPDFStreamMetrics();
                streamMetrics.streamStart = -1;
            }

            if (streamMetrics.streamStart == -1)
            {
                ChpPdfDiagnostics.Pop();
                return;
            }

            // Length may be a number or a reference resolved by SolveForIntValue, and it is capped
            // at the bytes left in the file: file length 1000, streamStart 900, Length 200 gives
            // len 100. A missing Length is int.MinValue, so nothing is read.
            long len = this.SolveForIntValue("Length", ref RaltafenPdfParser.pdfObjects);
            long available = RaltafenPdfParser.fs.Length - streamMetrics.streamStart;
            if (len > available) { len = available; }
            if (len > 0)
            {
                RaltafenPdfParser.fs.Seek(streamMetrics.streamStart, SeekOrigin.Begin);
                byte[] buffer = new byte[len];
                int total = 0;
                // Read may return fewer bytes than asked, so it loops until len bytes or end of
                // data, and a short read trims the buffer to what arrived.
                while (total < len)
                {
                    int n = RaltafenPdfParser.fs.Read(buffer, total, (int)len - total);
                    if (n <= 0) { break; }
                    total += n;
                }
                if (total < len)
                {
                    byte[] shorter = new byte[total];
                    Buffer.BlockCopy(buffer, 0, shorter, 0, total);
                    buffer = shorter;
                }
                streamMetrics.stream = buffer;

                if (streamMetrics.stream != null)
                {
                    // Filters are rebuilt on each call, so a repeated call does not duplicate
                    // them.
                    streamMetrics.filters.Clear();

                    // Filter is either a single name, stored as the dictionary parser left it, or
                    // an array split into elements by String_GetStringArray; StreamDecode strips a
                    // leading '/' so both spellings match.
                    string filter = this.SolveForStringValue("Filter", ref RaltafenPdfParser.pdfObjects);
                    if (filter != null && filter.Length > 0)
                    {
                        if (filter.StartsWith("["))
                        { streamMetrics.filters.AddRange(RaltafenPdfParser.String_GetStringArray(filter)); }
                        else
                        { streamMetrics.filters.Add(filter); }
                    }

                    streamMetrics.columns = this.SolveForIntValue("Columns", ref RaltafenPdfParser.pdfObjects);
                    streamMetrics.predictor = this.SolveForIntValue("Predictor", ref RaltafenPdfParser.pdfObjects);
                    streamMetrics.colors = this.SolveForIntValue("Colors", ref RaltafenPdfParser.pdfObjects);

                    // BlackIs1 starts true and, for CCITT streams with a DecodeParms dictionary,
                    // is replaced by that dictionary's value with default false.
                    streamMetrics.CCITTFaxDecode_BlackIs1 = true;
                    streamMetrics.CCITTFaxDecode_Height = this.SolveForIntValue("Height", ref RaltafenPdfParser.pdfObjects);
                    streamMetrics.CCITTFaxDecode_Width = this.SolveForIntValue("Width", ref RaltafenPdfParser.pdfObjects);

                    if (streamMetrics.columns > 0 || streamMetrics.predictor > 0)
                    {
                        Console.WriteLine("stop");
                    }

                    // A DecodeParms dictionary is parsed by a new object whose rawData is that
                    // text, and its entries fill only the settings still unset.
                    filter = this.SolveForStringValue("DecodeParms", ref RaltafenPdfParser.pdfObjects);
                    if (filter != null && filter.Length > 0)
                    {
                        RaltafenPDFObject pdo = new RaltafenPDFObject();
                        pdo.rawData = filter;
                        if (filter.StartsWith("<<"))
                        {
                            pdo.PdfObject_ReadDictionnary();
                            if (streamMetrics.predictor < 0)
                            { streamMetrics.predictor = pdo.SolveForIntValue("Predictor", ref RaltafenPdfParser.pdfObjects); }
                            // Both spellings are checked since filter names may be stored with or
                            // without the leading slash.
                            if (streamMetrics.filters.IndexOf("/CCITTFaxDecode") > -1 || streamMetrics.filters.IndexOf("CCITTFaxDecode") > -1)
                            {
                                // K, Rows and Columns may stay int.MinValue here and are defaulted
                                // in StreamDecode; Height and Width from the stream dictionary win
                                // when present.
                                streamMetrics.CCITTFaxDecode_BlackIs1 = pdo.SolveForBooleanValue("BlackIs1", ref RaltafenPdfParser.pdfObjects, false);
                                streamMetrics.CCITTFaxDecode_Columns = pdo.SolveForIntValue("Columns", ref RaltafenPdfParser.pdfObjects);
                                streamMetrics.CCITTFaxDecode_EncodedByteAlign = pdo.SolveForBooleanValue("EncodedByteAlign", ref RaltafenPdfParser.pdfObjects, false);
                                streamMetrics.CCITTFaxDecode_EndOfBlock = pdo.SolveForBooleanValue("EndOfBlock", ref RaltafenPdfParser.pdfObjects, true);
                                streamMetrics.CCITTFaxDecode_EndOfLine = pdo.SolveForBooleanValue("EndOfLine", ref RaltafenPdfParser.pdfObjects, false);
                                streamMetrics.CCITTFaxDecode_k = pdo.SolveForIntValue("K", ref RaltafenPdfParser.pdfObjects);
                                streamMetrics.CCITTFaxDecode_Rows = pdo.SolveForIntValue("Rows", ref RaltafenPdfParser.pdfObjects);
                                if (streamMetrics.CCITTFaxDecode_Height < 0)
                                {
                                    streamMetrics.CCITTFaxDecode_Height = pdo.SolveForIntValue("Height", ref RaltafenPdfParser.pdfObjects);
                                }
                                if (streamMetrics.CCITTFaxDecode_Width < 0)
                                {
                                    streamMetrics.CCITTFaxDecode_Width = pdo.SolveForIntValue("Width", ref RaltafenPdfParser.pdfObjects);
                                }
                            }
                            else // if not CCITTFaxDecode
                            {
                                // Columns and Colors from DecodeParms are used only when the
                                // stream dictionary lacked them. predictorBPC takes bpc when
                                // positive, and a positive BitsPerComponent from DecodeParms then
                                // overrides it.
                                if (streamMetrics.columns < 0)
                                {
                                    streamMetrics.columns = pdo.SolveForIntValue("Columns", ref RaltafenPdfParser.pdfObjects);
                                }
                                if (streamMetrics.colors < 0)
                                {
                                    streamMetrics.colors = pdo.SolveForIntValue("Colors", ref RaltafenPdfParser.pdfObjects);
                                }
                                if (streamMetrics.bpc > 0)
                                {
                                    streamMetrics.predictorBPC = streamMetrics.bpc;
                                }
                                int i = pdo.SolveForIntValue("BitsPerComponent", ref RaltafenPdfParser.pdfObjects);
                                if (i > 0)
                                { streamMetrics.predictorBPC = i; }
                            }
                            // A missing JBIG2Globals gives an empty string, which
                            // GetIndirectReference rejects because it does not split into three
                            // parts, so pd stays null.
                            if (streamMetrics.filters.IndexOf("JBIG2Decode") > -1)
                            {
                                string iRef = pdo.GetStringValue("JBIG2Globals");
                                if (iRef != null)
                                {
                                    RaltafenPDFObject pd = pdo.GetIndirectReference(iRef, ref RaltafenPdfParser.pdfObjects);
                                    if (pd != null)
                                    {
                                        // The referenced globals object is prepared on first use
                                        // and both flags are then set, so later streams sharing it
                                        // skip that work; its stream array is then assigned to
                                        // JBig2Globals.
                                        if (!pd.streamMetrics.parametersRead) { pd.ReadStreamParameters(); }
                                        pd.streamMetrics.parametersRead = true;
                                        if (!pd.streamMetrics.streamIsDecoded) { pd.StreamDecode(true); }
                                        pd.streamMetrics.streamIsDecoded = true;
                                        streamMetrics.JBig2Globals = pd.streamMetrics.stream;
                                    }
                                }
                            }
                        }
                        else if (filter.StartsWith("["))
                        {
                            // An array DecodeParms is only compared against three literal forms.
                            // Any other array, and any DecodeParms that is neither array nor
                            // dictionary, is logged at info level, and its contents are not used.
                            if (filter != "[  << >>]" && filter != "[  null]" && filter != "[ null]")
                            { ChpPdfDiagnostics.AddEntry("Assertion failed", 39, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_InfoNoRecovery, false); }
                        }
                        else { ChpPdfDiagnostics.AddEntry("Assertion failed", 41, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_InfoNoRecovery, false); }
                    }
                }
            }
            // Set even when Length gave no bytes, but not on the early return for a missing stream
            // start.
            streamMetrics.parametersRead = true;
            ChpPdfDiagnostics.Pop();
        }
        /// <summary>
        /// Reads one object at the current position. With readHeader it expects an "N G obj" header
        /// and probes the body for "&lt;&lt;", "[", "(" and "&lt;" in that order, reading the first
        /// form that matches; if none matches, it takes everything up to endobj. Without readHeader
        /// it reads a dictionary directly. Either way it then checks whether the keyword stream
        /// follows and records where the data starts, without reading it.
        /// </summary>
        public RaltafenPDFObject(FileStream fs, bool readHeader)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject", 33);


            objNumber = 0;
            generationNumber = 0;
            rawData = "";
            streamMetrics = null;
            keys = new List<string>();
            values = new List<string>();
            type = PdfObjectTypes.PdfGeneric;
            xRefWasRead = false;
            regex = new Regex("[ ]{2,}", RegexOptions.None);

            string data; long fSavePos;

            if (readHeader)
            {
                position = fs.Position;
                bool valid = false;
                fSavePos = fs.Position;

                // Example: "12 0 obj" is longer than "obj" plus three, splits on single spaces
                // into exactly three parts, and gives objNumber 12 and generationNumber 0. Two
                // spaces between the numbers would give four parts, and the header is rejected.
                data = RaltafenPdfParser.Stream_ReadUntilKeyword("obj", 20);
                if (data.Length > ("obj".Length + 3))
                {
                    string[] parts = data.Split(new char[] { ' ' });
                    if (parts.Length == 3 && parts[2] == "obj")
                    {
                        try
                        {
                            this.objNumber = int.Parse(parts[0]);
                            this.generationNumber = int.Parse(parts[1]);

                            // fSavePos moves to the first non-whitespace byte of the body; each
                            // matched probe seeks back here so its reader starts at the opening
                            // delimiter.
                            RaltafenPdfParser.Stream_ForwardUntilNoWhiteSpace();
                            fSavePos = fs.Position;

                            if (RaltafenPdfParser.Stream_NextKeyIs("%")) { RaltafenPdfParser.Stream_ForwardUntilNextLine(); }
                            // "<<" is tested before "<" so a dictionary is never taken for a hex
                            // string, and once type leaves PdfGeneric the later probes are
                            // skipped.
                            if (RaltafenPdfParser.Stream_NextKeyIs("<<"))
                            {
                                fs.Seek(fSavePos, SeekOrigin.Begin);
                                this.type = PdfObjectTypes.PdfDictionnary;
                                Stream_ReadDictionnary(fs);
                            }
                            if (type == PdfObjectTypes.PdfGeneric)
                            {
                                if (RaltafenPdfParser.Stream_NextKeyIs("["))
                                {
                                    fs.Seek(fSavePos, SeekOrigin.Begin);
                                    this.type = PdfObjectTypes.PdfArray;
                                    Stream_ReadArray(fs);
                                }
                            }
                            if (type == PdfObjectTypes.PdfGeneric)
                            {
                                if (RaltafenPdfParser.Stream_NextKeyIs("("))
                                {
                                    fs.Seek(fSavePos, SeekOrigin.Begin);
                                    this.type = PdfObjectTypes.PdfString;
                                    Stream_ReadString(fs);
                                }
                            }
                            if (type == PdfObjectTypes.PdfGeneric)
                            {
                                if (RaltafenPdfParser.Stream_NextKeyIs("<"))
                                {
                                    fs.Seek(fSavePos, SeekOrigin.Begin);
                                    this.type = PdfObjectTypes.PdfHexa;
                                    Stream_ReadHexaString(fs);
                                }
                            }
                            if (type == PdfObjectTypes.PdfGeneric)
                            {
                                // Remaining bodies are read up to endobj, the keyword is cut off,
                                // and trailing whitespace is removed one character at a time, so
                                // "1234\n" becomes "1234" and SolveForIntValue can parse it.
                                fs.Seek(fSavePos, SeekOrigin.Begin);
                                this.rawData = RaltafenPdfParser.Stream_ReadUntilKeyword("endobj");
                                if (this.rawData.EndsWith("endobj"))
                                {
                                    this.rawData = this.rawData.Substring(0, this.rawData.Length - "endobj".Length);
                                }
                                while (RaltafenFilters.IsWhitespace(this.rawData.Substring(this.rawData.Length - 1, 1), true))
                                {
                                    this.rawData = this.rawData.Substring(0, this.rawData.Length - 1);
                                }
                            }

                            valid = true;
                        }
                        catch (Exception E)
                        {
                            ChpPdfDiagnostics.AddEntry(String.Format("Header error in {0}:{1}", data, E.Message), 42, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, false);
                            valid = false;
                        }
                    }
                }
                // On a failed header the stream returns to the last saved position and an error
                // entry is recorded.
                if (!valid) { fs.Seek(fSavePos, SeekOrigin.Begin); ChpPdfDiagnostics.AddEntry("Object header format error", 43, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true); }
            }
            else
            {
                // Without a header the body is read as a dictionary, with no probe for its
                // delimiter.
                Stream_ReadDictionnary(fs);
            }
            // streamStart is set only when "stream" follows, after skipping the rest of that
            // keyword's line; otherwise the stream goes back to before the whitespace skip.
            streamMetrics = new RaltafenPDFStreamMetrics();
            fSavePos = fs.Position;
            RaltafenPdfParser.Stream_ForwardUntilNoWhiteSpace();
            if (RaltafenPdfParser.Stream_NextKeyIs("stream"))
            {
                RaltafenPdfParser.Stream_LineSkip();
                streamMetrics.streamStart = fs.Position;

            }
            else
            {
                fs.Seek(fSavePos, SeekOrigin.Begin);
            }


            ChpPdfDiagnostics.Pop();
        }

        /// <summary>
        /// Returns the stream bytes after decryption, each listed filter in turn, and then the
        /// predictor; returns null when there are no metrics. JBIG2Decode and JPXDecode leave data
        /// unchanged. An unknown filter is reported only when strict and also leaves data
        /// unchanged. An exception stops the remaining filters, leaving the output of the last
        /// completed step, and the predictor still runs. The stream field is not reassigned and
        /// streamIsDecoded is not set here.
        /// </summary>
        public byte[] StreamDecode(bool strict)
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject:StreamDecode", 34);
            byte[] res = null;

            if (streamMetrics != null)
            {
                res = streamMetrics.stream;

                // Decryption uses this object's number and generation and comes before any filter.
                if (RaltafenPdfParser.decoder != null)
                {
                    res = RaltafenPdfParser.decoder.Decrypt(res, this.objNumber, this.generationNumber);
                }

                if (streamMetrics.filters.Count > 0)
                {
                    try
                    {
                        string filter;
                        foreach (string f in streamMetrics.filters)
                        {
                            if (f.StartsWith("/")) { filter = f.Substring(1); }
                            else { filter = f; }

                            switch (filter)
                            {
                                case "CCITTFaxDecode": 
                                    // A missing K (int.MinValue) becomes -1, and missing Rows and
                                    // Columns fall back to the Height and Width gathered by
                                    // ReadStreamParameters.
                                    if (streamMetrics.CCITTFaxDecode_k < 0) { streamMetrics.CCITTFaxDecode_k = -1; }
                                    if (streamMetrics.CCITTFaxDecode_Rows < 0) { streamMetrics.CCITTFaxDecode_Rows = streamMetrics.CCITTFaxDecode_Height; }
                                    if (streamMetrics.CCITTFaxDecode_Columns < 0) { streamMetrics.CCITTFaxDecode_Columns = streamMetrics.CCITTFaxDecode_Width; }
                                    res = RaltafenFilters.RaltafenCCITTFaxDecoder.CCITTFaxDecode(
                                        res,
                                        streamMetrics.CCITTFaxDecode_k,
                                        streamMetrics.CCITTFaxDecode_Columns,
                                        streamMetrics.CCITTFaxDecode_Rows,
                                        streamMetrics.CCITTFaxDecode_Height,
                                        streamMetrics.CCITTFaxDecode_Width,
                                        streamMetrics.CCITTFaxDecode_BlackIs1,
                                        streamMetrics.CCITTFaxDecode_EncodedByteAlign,
                                        streamMetrics.CCITTFaxDecode_EndOfBlock,
                                        streamMetrics.CCITTFaxDecode_EndOfLine);
                                    break;
                                case "FlateDecode": res = RaltafenFilters.FlateDecode(res); break;
                                case "LZWDecode": res = RaltafenFilters.LZWDecode(res); break;
                                case "ASCII85Decode": res = RaltafenFilters.ASCII85Decode(res); break;
                                case "ASCIIHexDecode": res = RaltafenPdfParser.HexaArrayToArray(res); break;
                                case "JBIG2Decode": break;
                                case "JPXDecode": break;
                                default:
                                    {
                                        if (strict) { ChpPdfDiagnostics.AddEntry("Unknown filter", 44, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true); }
                                        break;
                                    }
                            }
                        }
                    }
                    catch (Exception E)
                    {
                        ChpPdfDiagnostics.AddEntry(E.Message, 45, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
                    }
                }
                // Runs only when both Predictor and Columns are positive, after all filters;
                // predictorBPC falls back to bpc when unset.
                if (streamMetrics.predictor > 0 && streamMetrics.columns > 0)
                {
                    if (streamMetrics.predictorBPC < 1) { streamMetrics.predictorBPC = streamMetrics.bpc; }

                    try
                    {
                        RaltafenFilters.RaltafenPdfPredictorDecoder pd = new RaltafenFilters.RaltafenPdfPredictorDecoder();
                        res = pd.DecodePredictor(res, streamMetrics.colors, streamMetrics.predictor, streamMetrics.columns, streamMetrics.predictorBPC);
                    }
                    catch (Exception E)
                    {
                        ChpPdfDiagnostics.AddEntry(E.Message, 46, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
                    }
                }
            }
            ChpPdfDiagnostics.Pop();
            return res;
        }
        /// <summary>
        /// Object 12 generation 0 gives "12 0", the same key form GetIndirectReference builds to
        /// search RaltafenPdfParser.hashTable.
        /// </summary>
        public string GetUserHashCode()
        {
            return string.Format("{0} {1}", objNumber, generationNumber);
        }
        /// <summary>
        /// Builds a one-line debug description: "[N G R type]", then each key=value pair or the raw
        /// text when there are no keys, then the stream state, and finally the raw text again with
        /// its length.
        /// </summary>
        public override string ToString()
        {
            ChpPdfDiagnostics.Push("RaltafenPdfObject:ToString (Override)", 35);


            StringBuilder sb = new StringBuilder();
            sb.Append(String.Format("[{0} {1} R {2}] ", objNumber, generationNumber, this.type.ToString()));
            if (keys != null)
            {
                if (keys.Count > 0)
                {
                    int i = 0;
                    foreach (string s in keys)
                    {
                        if (i < values.Count)
                        {
                            sb.Append(", (" + Ellipsis(s) + "=" + Ellipsis(values[i]) + ")");
                        }
                        else
                        {
                            sb.Append(", (" + Ellipsis(s) + "= <none>");
                        }
                        i++;
                    }
                }
                else
                {
                    sb.Append("<zero key/value pair>");
                    if (rawData != null) { sb.Append(" " + Ellipsis(rawData)); }
                    else { sb.Append(" <no data>"); }
                }
            }
            else
            {
                sb.Append("<no key/value pair>");
                if (rawData != null) { sb.Append(" " + rawData); }
                else { sb.Append(" <no data>"); }
            }
            // Stream details are shown only when a stream start was recorded (streamStart above
            // -1).
            if (streamMetrics == null) { sb.Append(", <no streamMetrics>"); }
            else if (streamMetrics.streamStart > -1)
            {
                sb.Append(", <streamMetrics starts at:" + String.Format(" {0}", streamMetrics.streamStart));
                if (streamMetrics.stream == null) { sb.Append(", unread"); } else { sb.Append(", read"); }
                if (streamMetrics.parametersRead) { sb.Append(", parameters read"); } else { sb.Append(", parameters unread"); }
                if (streamMetrics.streamIsDecoded) { sb.Append(", streamMetrics decoded>"); } else { sb.Append(", undecoded>"); }
            }
            else { sb.Append("<no streamMetrics>"); }

            sb.Append(" .RAW" + Ellipsis(rawData) + ".ENDRAW" + String.Format(" Length={0}", rawData.Length));
            ChpPdfDiagnostics.Pop();
            return sb.ToString();
        }

        /// <summary>
        /// Inputs under 100 characters are returned unchanged; longer ones keep the first 100 and
        /// last 5, so a 250-character text becomes 100 + 7 + 5 = 112 characters.
        /// </summary>
        private string Ellipsis(string input)
        {
            if (input.Length < 100) { return input; }
            return input.Substring(0, 100) + " [...] " + input.Substring(input.Length - 5, 5);
        }
        /// <summary>
        /// if not found, returns Long.MinValue for compatibility purpose (since it should never be found)
        /// </summary>
        public long GetLongKeyValue(string keyword)
        {
            if (keys == null) { return long.MinValue; }
            if (keys.Count == 0) { return long.MinValue; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:GetLonkKeyValue", 36);

            long res;
            // The value must be a plain number because references are not followed: "8 0 R" fails
            // to parse and yields long.MinValue.
            int pos = keys.IndexOf(keyword);
            if (pos > -1)
            {
                if (long.TryParse(values[pos], out res))
                {
                    ChpPdfDiagnostics.Pop();
                    return res;
                }
                else { ChpPdfDiagnostics.Pop(); return long.MinValue; }
            }
            ChpPdfDiagnostics.Pop();
            return long.MinValue;
        }
        /// <summary>
        /// if not found, returns Int.MinValue for compatibility purpose (since it should never be found)
        /// </summary>
        public int SolveForIntValue(string keyword, ref List<RaltafenPDFObject> objList)
        {
            if (keys == null) { return int.MinValue; }
            if (keys.Count == 0) { return int.MinValue; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:SolveForIntValue", 37);

            int pos, iVal;
            string sVal = "";
            pos = keys.IndexOf(keyword);
            if (pos > -1)
            {
                // A value containing a space is taken as a reference: "8 0 R" looks up "8 0", and
                // the referenced object's rawData, say "1234", parses to 1234. A direct "12"
                // parses as is, and non-numeric text gives int.MinValue.
                if (values[pos].IndexOf(" ") > -1)
                {
                    RaltafenPDFObject iRef = GetIndirectReference(values[pos], ref objList);
                    if (iRef == null) { ChpPdfDiagnostics.Pop(); return int.MinValue; } // That is a reference, but no object referenced to oO  
                    sVal = iRef.rawData;
                }
                else
                {
                    sVal = values[pos];
                }
            }
            if (sVal.Length > 0)
            {
                if (int.TryParse(sVal, out iVal)) { ChpPdfDiagnostics.Pop(); return iVal; }
                ChpPdfDiagnostics.Pop();
                return int.MinValue;
            }
            ChpPdfDiagnostics.Pop();
            return int.MinValue;
        }

        /// <summary>
        /// Resolves like SolveForIntValue, then matches "true" and "false" exactly; other text or a
        /// missing key gives defaultValue. No keys at all, or a reference to an unknown object,
        /// gives false whatever defaultValue is.
        /// </summary>
        public bool SolveForBooleanValue(string keyword, ref List<RaltafenPDFObject> objList, bool defaultValue)
        {
            if (keys == null) { return false; }
            if (keys.Count == 0) { return false; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:SolveForBooleanValue", 38);

            int pos;
            string sVal = "";
            pos = keys.IndexOf(keyword);
            if (pos > -1)
            {
                if (values[pos].IndexOf(" ") > -1)
                {
                    RaltafenPDFObject iRef = GetIndirectReference(values[pos], ref objList);
                    if (iRef == null) { ChpPdfDiagnostics.Pop(); return false; } // That is a reference, but no object referenced to oO  
                    sVal = iRef.rawData;
                }
                else
                {
                    sVal = values[pos];
                }
                switch (sVal)
                {
                    case "true": ChpPdfDiagnostics.Pop(); return true;
                    case "false": ChpPdfDiagnostics.Pop(); return false;
                    default: ChpPdfDiagnostics.Pop(); return defaultValue;
                }
            }
            ChpPdfDiagnostics.Pop();
            return defaultValue;
        }

        /// <summary>
        /// Returns the first matching key's value. A reference is followed when the value has a
        /// space and does not start with "(", "[" or "&lt;&lt;", so strings, arrays and nested
        /// dictionaries come back as text. A missing key gives an empty string, while no keys or an
        /// unresolved reference give null.
        /// </summary>
        public string SolveForStringValue(string keyword, ref List<RaltafenPDFObject> objList)
        {
            if (keys == null) { return null; }
            if (keys.Count == 0) { return null; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:SolveForStringValue", 39);

            int pos = 0;
            string value = "";
            foreach (string k in keys)
            {
                if (k == keyword)
                {
                    if (values[pos].IndexOf(" ") > -1) // if it is a reference object 
                    {
                        if (!values[pos].StartsWith("(") && !values[pos].StartsWith("[") && !values[pos].StartsWith("<<"))
                        {
                            RaltafenPDFObject iRef = GetIndirectReference(values[pos], ref objList);
                            if (iRef == null) { ChpPdfDiagnostics.Pop(); return null; } // That is a reference, but no object referenced to oO                      
                            value = iRef.rawData;
                            break;
                        }
                    }
                    value = values[pos];
                    break;
                }
                pos++;
            }
            ChpPdfDiagnostics.Pop();
            return value;
        }

        /// <summary>
        /// Same lookup as the overload above, also returning the referenced object through iRef;
        /// iRef stays null for direct values, missing keys and failures.
        /// </summary>
        public string SolveForStringValue(string keyword, ref List<RaltafenPDFObject> objList, out RaltafenPDFObject iRef)
        {
            iRef = null;
            if (keys == null) { return null; }
            if (keys.Count == 0) { return null; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:SolveForStringValue", 40);

            int pos = 0;
            string value = "";
            foreach (string k in keys)
            {
                if (k == keyword)
                {
                    if (values[pos].IndexOf(" ") > -1) // if it is a reference object 
                    {
                        if (!values[pos].StartsWith("(") && !values[pos].StartsWith("[") && !values[pos].StartsWith("<<"))
                        {
                            iRef = GetIndirectReference(values[pos], ref objList);
                            if (iRef == null) { ChpPdfDiagnostics.Pop(); return null; } // That is a reference, but no object referenced to oO                      
                            value = iRef.rawData;
                            break;
                        }
                    }
                    value = values[pos];
                    break;
                }
                pos++;
            }
            ChpPdfDiagnostics.Pop();
            return value;
        }

        /// <summary>
        /// Accepts only "N G R" with exactly three single-space-separated parts. The "N G" key is
        /// looked up in RaltafenPdfParser.hashTable, and the stored index picks the object from
        /// RaltafenPdfParser.pdfObjects. An unknown reference gives null, and an exception during
        /// lookup is logged at info level and also gives null.
        /// </summary>
        public RaltafenPDFObject GetIndirectReference(string header, ref List<RaltafenPDFObject> objList)
        {
            string[] Parts = header.Split(new char[] { ' ' });
            if (Parts.Length != 3) { return null; }
            if (Parts[2] != "R") { return null; }

            ChpPdfDiagnostics.Push("RaltafenPdfObject:GetIndirectReference", 41);

            try
            {
                int position;
                if (RaltafenPdfParser.hashTable.TryGetValue(Parts[0] + " " + Parts[1], out position))
                {
                    ChpPdfDiagnostics.Pop();
                    return RaltafenPdfParser.pdfObjects[position];
                }

                ChpPdfDiagnostics.Pop();

                return null;
            }
            catch (Exception E)
            {
                ChpPdfDiagnostics.AddEntry(E.Message, 47, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Info, false);
                ChpPdfDiagnostics.Pop();
                return null;
            }
        }
        /// <summary>
        /// if not found, returns Int.MinValue for compatibility purpose (since it should never be found)
        /// </summary>
        public int GetIntKeyValue(string keyword)
        {
            if (keys == null) { return int.MinValue; }
            if (keys.Count == 0) { return int.MinValue; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:GetIntValue", 42);

            int res;
            // References are not followed, and a number beyond int range fails TryParse, giving
            // int.MinValue.
            int pos = keys.IndexOf(keyword);
            if (pos > -1)
            {
                if (int.TryParse(values[pos], out res))
                {
                    ChpPdfDiagnostics.Pop();
                    return res;
                }
                else { ChpPdfDiagnostics.Pop(); return int.MinValue; }
            }
            ChpPdfDiagnostics.Pop();
            return int.MinValue;
        }
        /// <summary>
        /// Returns String.Empty if not found
        /// </summary>
        public string GetStringValue(string keyword)
        {
            if (keys == null) { return ""; }
            if (keys.Count == 0) { return ""; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:GetStringValue", 43);

            // The stored value is returned trimmed with no reference resolution, so "8 0 R" comes
            // back as is.
            int pos = keys.IndexOf(keyword);
            ChpPdfDiagnostics.Pop();
            if (pos > -1) { return values[pos].Trim(); }
            return "";
        }
        /// <summary>
        /// Like GetStringValue, but the value goes through RaltafenPdfParser.PDFStringToString, and
        /// a missing key gives an empty string.
        /// </summary>
        public string GetExactStringValue(string keyword)
        {
            if (keys == null) { return ""; }
            if (keys.Count == 0) { return ""; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:GetExactStringValue", 44);

            int pos = keys.IndexOf(keyword);
            if (pos > -1) { ChpPdfDiagnostics.Pop(); return RaltafenPdfParser.PDFStringToString(values[pos]); } // this removes (  )
            ChpPdfDiagnostics.Pop();
            return "";
        }
        /// <summary>
        /// Only the exact stored text "true" gives true; a missing key, a reference or any other
        /// text gives false.
        /// </summary>
        public bool GetBooleanValue(string keyword)
        {
            if (keys == null) { return false; }
            if (keys.Count == 0) { return false; }
            ChpPdfDiagnostics.Push("RaltafenPdfObject:GetBooleanValue", 45);

            int pos = keys.IndexOf(keyword);
            ChpPdfDiagnostics.Pop();
            if (pos > -1)
            {
                if (values[pos] == "true") { return true; } else { return false; }
            }
            return false;
        }

    }

}
