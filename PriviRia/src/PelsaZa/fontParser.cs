/*
 * Reads the installed-font list from the registry, turns WPF weights and styles into keywords, and
 * reads each typeface of a font file into a compact map of the characters it covers.
 * ReadInstalledFonts fills two parallel lists of names and files. GlyphMapRead builds one
 * fontParserResult per typeface; its style text comes from GetTypefaceStyle and GetTypefaceWeight,
 * which return the keywords stored by FontParserInit. GlyphMapSerialize turns each map into JSON
 * and drops a face whose JSON equals the last face it kept.
 */
using System;
using System.Collections.Generic;
using System.Windows.Input;
using System.Windows.Media;

using System.Windows;

using Microsoft.Win32;

using System.IO;

namespace PelsaZa {

    public static class fontParser {

        /// <summary>
        /// Returned for any weight counted as bold, and for italic or oblique styles; both are set
        /// only through FontParserInit.
        /// </summary>
        public static string kwBold;
        public static string kwItalic;
        
        /// <summary>
        /// Parallel to InstalledFontsFiles: entry i of each list describes the same font, and one
        /// file can appear under several names.
        /// </summary>
        public static List<string> InstalledFontsNames;
        public static List<string> InstalledFontsFiles;

        /// <summary>
        /// Rebuilds both lists on every call. Any exception, including a missing key that makes
        /// OpenSubKey return null, is written to the console and swallowed.
        /// </summary>
        public static void ReadInstalledFonts() {

            InstalledFontsFiles = new List<string>();
            InstalledFontsNames = new List<string>();

            RegistryKey localMachine;
            try {

                localMachine = Registry.LocalMachine.OpenSubKey(@"Software\Microsoft\Windows NT\CurrentVersion\Fonts");

                foreach(var fontVal in localMachine.GetValueNames())
                    AddOneFontEntry(fontVal.ToString(), localMachine.GetValue(fontVal).ToString());
            }
            catch(Exception ex) {
                Console.WriteLine("Exception in ReadInstalledFonts:{0}", ex.Message);
            }

            // The second key is read only when the first pass added nothing, whether it was empty
            // or failed.
            if (InstalledFontsFiles.Count == 0) {
                try {

                    localMachine = Registry.LocalMachine.OpenSubKey(@"Software\Microsoft\Windows\CurrentVersion\Fonts");

                    foreach (var fontVal in localMachine.GetValueNames())
                        AddOneFontEntry(fontVal.ToString(), localMachine.GetValue(fontVal).ToString());
                }
                catch (Exception ex) {
                    Console.WriteLine("Exception in ReadInstalledFonts:{0}", ex.Message);
                }
            }
        }
        private static void AddOneFontEntry(string fontName, string fontFile) {
            // Drops the suffix from the first '(' and splits on '&'. For example, "Alpha & Beta
            // (TrueType)" gives "Alpha" and "Beta", both mapped to the same file.
            fontName = fontName.Split('(')[0];

            foreach (string s in fontName.Split('&')) {

                InstalledFontsNames.Add(s.Trim());
                InstalledFontsFiles.Add(fontFile);

            }

        }
        public static void FontParserInit(string localBold, string localItalic) {
            kwBold = localBold;
            kwItalic = localItalic;
        }

        /// <summary>
        /// Every listed weight yields kwBold. Normal, Medium, Light and the other lighter weights
        /// yield an empty string.
        /// </summary>
        public static string GetTypefaceWeight(FontWeight thisWeight) {

            if (thisWeight == FontWeights.Black || thisWeight == FontWeights.Bold || thisWeight == FontWeights.DemiBold ||
                thisWeight == FontWeights.ExtraBlack || thisWeight == FontWeights.ExtraBold || thisWeight == FontWeights.Heavy ||
                thisWeight == FontWeights.SemiBold || thisWeight == FontWeights.UltraBlack || thisWeight == FontWeights.UltraBold)
                return kwBold;
            
            return "";
        }
        public static string GetTypefaceStyle(FontStyle thisStyle) {

            if (thisStyle == FontStyles.Italic || thisStyle == FontStyles.Oblique)
                return kwItalic;

            return "";
        }

        /// <summary>
        /// The four lists returned through out parameters stay aligned index by index. fontFileDate
        /// is the file's creation time as DateTime.ToBinary text, and fontFileSize is the length in
        /// bytes.
        /// </summary>
        public static void GlyphMapSerialize(string ttfPath,
                                                out List<string> fontNames, out List<string> fontStyles,
                                                out List<string> fontMaps, out string fontFileSize, out string fontFileDate, out List<fontParserResult> rawData) {

            FileInfo fInfo = new FileInfo( ttfPath );

            System.Web.Script.Serialization.JavaScriptSerializer jser = new System.Web.Script.Serialization.JavaScriptSerializer();

            string ser0, ser1;

            List<fontParserResult> serInfos = GlyphMapRead(ttfPath);

            rawData = new List<fontParserResult>();
            fontNames = new List<string>();
            fontStyles = new List<string>();
            fontMaps = new List<string>();

            /* If several faces are not coded to principal 32 - 65535 codes (like MV Boli), it produces
             * the exact same faces for those styles. Thus, we compare actual post-serialize strings for the faces
             * and wipe out duplicates */
            fontFileDate = fInfo.CreationTime.ToBinary().ToString();
            fontFileSize = fInfo.Length.ToString();
            ser0 = "";
            // ser0 holds only the last kept map, so only adjacent duplicates are removed. Two
            // equal faces separated by a different face are both kept.
            foreach (var serInfo in serInfos) {

                ser1 = jser.Serialize(serInfo.map);

                if (ser1 != ser0)
                {
                    fontMaps.Add(ser1);
                    fontNames.Add(serInfo.baseName);
                    fontStyles.Add(serInfo.styleName);

                    rawData.Add(serInfo);

                    ser0 = ser1;
                }    

            }

        }

        /// <summary>
        /// Produces one result per typeface of every family found in the file, in the order WPF
        /// enumerates them.
        /// </summary>
        public static List<fontParserResult> GlyphMapRead(string ttfPath) {

            var families = Fonts.GetFontFamilies(ttfPath);

            List<fontParserResult> fParserResults = new List<fontParserResult>();

            foreach (var family in families) {
                
                foreach (var typeface in family.GetTypefaces()) {

                    // Getting various data for the typeface

                    string baseName = typeface.FontFamily.ToString();
                    // Keeps the text after the first '#'. A family string without '#' throws
                    // IndexOutOfRangeException.
                    baseName = baseName.Split('#')[1];

                    // For a bold italic face this gives kwItalic + " " + kwBold. For a regular
                    // face it gives an empty string after Trim.
                    string styleName = (GetTypefaceStyle(typeface.Style) + " " + GetTypefaceWeight(typeface.Weight)).Trim();

                    Console.WriteLine("Font name:" + baseName + " " + styleName);

                    fParserResults.Add(new fontParserResult(baseName, styleName));

                    fParserResults[fParserResults.Count-1].actualStyle = typeface.Style;
                    fParserResults[fParserResults.Count - 1].actualWeight = typeface.Weight;

                    // Getting a list of available unicode chars

                    typeface.TryGetGlyphTypeface(out GlyphTypeface g);
                    // If no glyph typeface is available, the map is empty. The final step then
                    // still appends the pair (0, 0).
                    var charMap = g != null ? g.CharacterToGlyphMap : new Dictionary<int, ushort>();

                    // The map stores pairs of (first code, run length). For example, keys 32, 33,
                    // 34, 65 give [32, 3, 65, 1]. Runs merge only when consecutive codes arrive
                    // one after another.
                    int lastKey = -1;
                    int firstInRange = 0;
                    int span = 0;

                    firstInRange = 0;

                    foreach (var character in charMap) {

                        // first char of the font
                        if (lastKey == -1) {
                            firstInRange = character.Key;
                            span = 1;
                            lastKey = character.Key;
                        }

                        // if its not a continuation from previous char
                        else if (character.Key != lastKey + 1) {
                            fParserResults[fParserResults.Count - 1].map.Add(firstInRange);
                            fParserResults[fParserResults.Count - 1].map.Add(span);
                            firstInRange = character.Key;
                            span = 1;
                            lastKey = character.Key;
                        }

                        // if its a continuation
                        else {
                            lastKey += 1;
                            span += 1;
                        }

                    }

                    // Expanding the final segment
                    fParserResults[fParserResults.Count - 1].map.Add(firstInRange);
                    fParserResults[fParserResults.Count - 1].map.Add(span);
                }

            }

            return fParserResults;
        }

        /// <summary>
        /// fullName is fixed in the constructor from the two names. actualStyle and actualWeight
        /// are set afterwards by GlyphMapRead.
        /// </summary>
        public class fontParserResult {

            public string baseName;
            public string fullName;
            public string styleName;
            public FontWeight actualWeight;
            public FontStyle actualStyle;
            public List<int> map;

            public fontParserResult(string bName, string sName) {

                baseName = bName;
                styleName = sName;
                fullName = bName + " " + sName;

                map = new List<int>();

            }

        }

    }
}
