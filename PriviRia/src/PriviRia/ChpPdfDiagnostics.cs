/*
 * Holds process-wide diagnostic state in static fields: a trace stack of named code regions and a
 * list of reported diagnostics. Push and Pop are guarded by one lock and skipped when DebugLevel
 * is below 1; they add and remove trace entries and set the current origin text and code. AddEntry
 * stamps each new diagnostic with that origin, the current file name and the image index. It folds
 * a repeat of the last entry into its times count, and it can pop and throw. Clear resets the
 * lists and per-file fields between runs.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Imaging;

namespace PriviRia
{
    public static class ChpPdfDiagnostics
    {
        public enum RaltafenDiagnosticsLevel
        {
            RaltafenDiagnosticLevel_Info = 0,
            RaltafenDiagnosticLevel_InfoRecovery = 1,
            RaltafenDiagnosticLevel_InfoNoRecovery = 2,
            RaltafenDiagnosticLevel_Warning = 3,
            RaltafenDiagnosticLevel_Error = 4,
            RaltafenDiagnosticLevel_Unknown = 5
        }

        /// <summary>
        /// Push and Pop do nothing when this is below 1; the default of 2 leaves tracing on. No
        /// other level is tested in these members.
        /// </summary>
        public static int DebugLevel = 2;

        /// <summary>
        /// One trace stack entry. pCount records the running push count at the moment of its Push.
        /// </summary>
        public class traceItem
        {
            public string textCode;
            public int numCode;
            public int pCount;

            public traceItem(string text, int code, int count)
            {
                textCode = text;
                numCode = code;
                pCount = count;
            }

            public override String ToString()
            {
                // Renders as the code, a tab, then the text in angle brackets, for example 23
                // followed by <RaltafenImageUtils:JpgSave>.
                return String.Format("{0}\t <{1}>", numCode, textCode);
            }
        }

        public class RaltafenDiagnosticsItem
        {
            public String errorText;
            public String errorOriginText;
            public RaltafenDiagnosticsLevel gravity;
            public int errorCode;
            public int errorOriginCode;
            public String imageName;
            public int imageIndex;
            public int times; // how many times this same error may occur in a row but countered as one

            /// <summary>
            /// Fills a missing origin from the diagnostics globals. Empty or null text takes
            /// currentOriginText, and a negative code takes currentOriginCode.
            /// </summary>
            private void SetDefault()
            {
            if(errorOriginText == "" || errorOriginText == null)
                    errorOriginText  = ChpPdfDiagnostics.currentOriginText;
                if(errorOriginCode < 0)
                    errorOriginCode = ChpPdfDiagnostics.currentOriginCode;
            }

            /// <summary>
            /// errorOriginText is set to empty just before SetDefault, so the origin text always
            /// comes from currentOriginText. The origin code is kept unless errO is negative.
            /// </summary>
            public RaltafenDiagnosticsItem(int errC, int errO, RaltafenDiagnosticsLevel grv)
            {
                    errorText = "";
                    errorOriginText = "";
                    gravity = grv;
                    errorCode = errC;
                    errorOriginCode = errO;
                    times = 0;
                    imageName = ""; ;
                    SetDefault();
            }

            public override string ToString()
            {
                string t;
                t = string.Format("Error \t {0}\t ", errorText);
              t += string.Format("Origin \t {0}\t ", errorOriginText);
              // This is the display form. Unlike ToShortString, it includes the origin text but
              // leaves out the image name and index.
              t += string.Format("Level \t {0}\t", GetLevel(gravity));
              t += string.Format("Error code \t {0}\t ", errorCode);
              t += string.Format("Error origin \t {0}\t ", errorOriginCode);
              return t;
            }

            /// <summary>
            /// AddEntry compares this tab-separated form to spot repeats. It omits the origin text
            /// and times, so items differing only in those count as equal.
            /// </summary>
            public string ToShortString()
            {
                string t;
                t = string.Format("{0}\t", imageName);
                t += string.Format("{0}\t", imageIndex);
                
                t += string.Format("{0}\t ", errorText);
                t += string.Format("{0}\t ", GetLevel(gravity));
                t += string.Format("{0}\t ", errorCode);
                t += string.Format("{0}\t", errorOriginCode);
                return t;
            }
        }

        public static string currentFileName = "";
        /// <summary>
        /// -1 means no image is current; Clear restores this value.
        /// </summary>
        public static int currentImageIndex = -1;
        public static string currentOriginText = "";
        public static int currentOriginCode = -1;
        public static int extractedCount = 0;
        /// <summary>
        /// Only Push and Pop take this lock; the other members read and write the shared fields
        /// without it.
        /// </summary>
        private static readonly object threadLock = new object();

        public static List<traceItem> stack = null;

        /// <summary>
        /// Numbers each push for traceItem.pCount. Clear never resets it, so it keeps counting for
        /// as long as the static class lives.
        /// </summary>
        private static int pushCount = 0;

        /// <summary>
        /// Creates the stack on first use, so Push works even before any Clear.
        /// </summary>
        public static void Push(string text, int code)
        {
            if (DebugLevel < 1)
                return;

            System.Threading.Monitor.Enter(threadLock);
            pushCount++;

            if (stack == null)
                stack = new List<traceItem>();

            stack.Add(new traceItem(text, code, pushCount));
            // The newest Push becomes the origin that later diagnostics pick up through
            // SetDefault.
            currentOriginText = text;
            currentOriginCode = code;


            System.Threading.Monitor.Exit(threadLock);
        }

        /// <summary>
        /// Removes the newest trace entry and resets the origin to code 0 and text &lt;root&gt;. It
        /// does not restore the entry now on top, so an outer Push's origin does not come back.
        /// </summary>
        public static void Pop()
        {
            bool popped = false;
            if (DebugLevel < 1)
                return;

            System.Threading.Monitor.Enter(threadLock);

            currentOriginCode = 0;
            currentOriginText = "<root>";
            try
            {
                // A null stack throws inside the try, and the exception message is printed. Both
                // that case and an empty stack leave popped false, so Illegal Pop is printed.
                if (stack.Count > 0)
                {
                    int i;
                    i = stack.Count - 1;
                    if (i >= 0)
                    {
                        stack.RemoveAt(i);
                        popped = true;
                    }
                }
            }
            catch (Exception e)
            {
                Console.WriteLine("Error in RaltafenDiagnostics.Pop:{0}", e.Message);
            }

            if (!popped)
                Console.WriteLine("Illegal Pop");
            System.Threading.Monitor.Exit(threadLock);
        }

        public static bool cancelProcess = false;
        #region  main error handling mechanisms
        /// <summary>
        /// Maps a level to its display label. A value cast from outside 0..5 gets Unspecified.
        /// </summary>
        public static string GetLevel(RaltafenDiagnosticsLevel thisLevel)
        {
            switch (thisLevel)
            {
                case RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Info:
                    return "Info level 0";
                case RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_InfoRecovery:
                    return "Info level 1";
                case RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_InfoNoRecovery:
                    return "Info level 2";
                case RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Warning:
                    return "Warning";
                case RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error:
                    return "Error";
                case RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Unknown:
                    return "Unknwown";
                default:
                    return "Unspecified";
            }
        }
        /// <summary>
        /// Stays null until Clear or the first AddEntry creates it.
        /// </summary>
        public static List<RaltafenDiagnosticsItem> diagnostics;

        /// <summary>
        /// Empties and replaces both lists and resets the per-file fields. DebugLevel,
        /// cancelProcess, pushCount and the current origin are left untouched.
        /// </summary>
        public static void Clear()
        {
            if (diagnostics != null)
                diagnostics.Clear();

            diagnostics = new List<RaltafenDiagnosticsItem>();
            if (stack != null)
                stack.Clear();
            stack = new List<traceItem>();

            currentFileName = "";
            currentImageIndex = -1;
            extractedCount = 0;

            // Forces a full garbage collection, so memory held by the dropped lists can be
            // reclaimed at once.
            GC.Collect();
        }

        /// <summary>
        /// Records a diagnostic tagged with currentFileName and currentImageIndex. Through the item
        /// constructor it also gets the current origin text, and the current origin code when
        /// errorOrigin is negative.
        /// </summary>
        public static void AddEntry(string message, int errorCode, int errorOrigin, RaltafenDiagnosticsLevel grv, bool throwit)
        {
            RaltafenDiagnosticsItem newDiag = new RaltafenDiagnosticsItem(errorCode, errorOrigin, grv);
            newDiag.imageIndex = currentImageIndex;
            newDiag.errorText = message;
            newDiag.imageName = currentFileName;
            newDiag.times = 1;
            if (errorOrigin < 0)
            {
                errorOrigin = currentOriginCode;
            }



            if (diagnostics == null)
                diagnostics = new List<RaltafenDiagnosticsItem>();

            RaltafenDiagnosticsItem lastDiag;
            bool addEntry = true;
            if (diagnostics.Count > 0)
            {

                lastDiag = diagnostics[diagnostics.Count - 1];
                // Consecutive repeats are merged. Reporting the same message twice in a row leaves
                // one entry with times 2, while A, B, A keeps three entries because only the last
                // entry is compared.
                if (lastDiag.ToShortString() == newDiag.ToShortString())
                {
                    addEntry = false;
                    lastDiag.times++;
                }

            }
            if (addEntry)
                diagnostics.Add(newDiag);

            // With throwit set, Pop removes the newest trace entry before the exception leaves.
            // The exception message is the new item's short string, even when that item was merged
            // into the previous one.
            if (throwit)
            {
                Pop();
                throw new Exception(newDiag.ToShortString());
            }
        }

        #endregion
    }

}
