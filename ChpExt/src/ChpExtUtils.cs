/*
 * Wraps registry access under a fixed per-user root key, covering app settings, numbered media
 * slots, window properties and two rolling logs. Most methods build a key path from the root plus
 * a subkey and pass it straight to Registry.GetValue or SetValue. Reads return the supplied
 * default when the value is absent, but null when the whole key is missing. LogAddEntry keeps its
 * write positions in the "lIndex" and "hIndex" values of the log subkey, so logging resumes where
 * it stopped on the next run. RetrieveBackup walks the media slots in order, starting at 1.
 */
using Microsoft.Win32;
using System;


namespace ChpExt
{
    // Implements a log system for debugging purpose.
    // There are two logs, kept in the registry.
    //
    // Session log contains all actions of current use of the app.
    // It is a rolling block under 1000 records in size.
    //
    //
    // History log is a sliding window. The most recent entries override older ones.
    //

    public static class ChpExtUtils
    {
        private const string strRoot = @"HKEY_CURRENT_USER\Software\Champollion";
        private const int LOG_MSK_SESSION = 1;
        private const int LOG_MSK_HISTORY = 2;

        /// <summary>
        /// When true, LogAddEntry returns before writing to the registry or the console.
        /// </summary>
        public static bool noLog = false;
        /// <summary>
        /// Stamped between brackets into every log line; an unset value leaves the brackets empty.
        /// </summary>
        public static string version;
        //=================================================================================

        public static void RegistrySet(string key, string value)
        {
            Registry.SetValue(strRoot, key, value);
        }
        public static void RegistrySubSet(string subKey, string key, string value)
        {
            Registry.SetValue(strRoot + "\\" + subKey, key, value);
        }
        public static object RegistryFileSlotRead(int slotID, string key, object defaultValue)
        {
            // Slot 42 becomes subkey "000042" under "media"; RetrieveBackup builds the same names.
            string subkey = string.Format("{0:000000}", slotID);
            return Registry.GetValue(strRoot + "\\" + "media" + "\\" + subkey, key, defaultValue);
        }
        public static void RegistryFileSlotWrite(int slotID, string key, object value)
        {
            string subkey = string.Format("{0:000000}", slotID);
            Registry.SetValue(strRoot + "\\" + "media" + "\\" + subkey, key, value);
        }
        public static object RegistrySubRead(string subkey, string key, object defaultValue)
        {
            return Registry.GetValue(strRoot + "\\" + subkey, key, defaultValue);
        }
        public static object RegistryGet(string key, object defaultValue)
        {
            return Registry.GetValue(strRoot, key, defaultValue);
        }
        public static void LogSet(string key, string value)
        {
            Registry.SetValue(strRoot + "\\" + "log", key, value);
        }
        public static void WindowsPropertyWrite(string formName, string propertyName, int value)
        {
            // The value name joins property and form, so "Width" on "MainForm" is stored as
            // "Width@MainForm".
            Registry.SetValue(strRoot + "\\" + "windows", propertyName + "@" + formName, value);
        }
        public static object WindowsPropertyRead(string formName, string propertyName)
        {
            return Registry.GetValue(strRoot + "\\" + "windows", propertyName + "@" + formName, null);
        }

        public static void WindowsSet(string key, int value)
        {
            Registry.SetValue(strRoot + "\\" + "windows", key, value);
        }
        public static object WindowsGet(string key)
        {
            return Registry.GetValue(strRoot + "\\" + "windows", key, null);        
        }

        public static int SecureReadRegistryInt(string baseName, string key, int defaultValue)
        {
            object obj;

            obj = Registry.GetValue(baseName, key, defaultValue);
            // GetValue returns null when the key itself is missing, so the default must be applied
            // here as well.
            if (obj == null)
            {
                return defaultValue;
            }
            // The unboxing cast throws if the stored value is not a DWORD, for example a string.
            return (int)obj;
        }

        public static int SecuredRegistrySubInt(string subkey, string key, int defaultValue)
        {
            return SecureReadRegistryInt(strRoot + "\\" + subkey, key, defaultValue);
        }

        // add entry to existng log
        // For session log, it should be short and no HTML embedded coding.
        //
        public static void LogAddEntry(string newLine, int logMask = LOG_MSK_SESSION)
        {
            const string strLog = strRoot + "\\" + "log";

            if (noLog) return;

            DateTime current = System.DateTime.Now;
            int index;

            // -1 means no index has been stored yet; positions then run from 1 to 999.
            index = SecureReadRegistryInt(strLog, "lIndex", -1);
            if (index == -1)
            {
                index = 1;
            }

            // The timestamp prefix puts the entries in time order when sorted as text.
            newLine = ToSortingDate(current) + "[" + version + "] ->" + newLine;

            if ((logMask & LOG_MSK_SESSION) > 0)
            {
                // dump entry in session log
                Registry.SetValue(strLog, "log" + string.Format("{0:000}", index), newLine);
                index += 1;
                if (index == 1000)
                {
                    index = 1;
                }
                // The end marker always sits in the slot after the newest entry, and the next call
                // overwrites it. For example, at index 999 the entry goes to log999, the index
                // wraps to 1 and the marker lands in log001.
                Registry.SetValue(strLog, "log" + string.Format("{0:000}", index), "---------------------------------------------- END of current session");
                Registry.SetValue(strLog, "lIndex", index);
            }
            // A mask of 3 writes to both logs. The history log wraps the same way as the session
            // log but has no end marker.
            if ((logMask & LOG_MSK_HISTORY) > 0)
            {
                // dump entry in history log

                int hIndex = SecureReadRegistryInt(strLog, "hIndex", -1);
                if (hIndex == -1) { hIndex = 1; }
                Registry.SetValue(strLog, "hst" + string.Format("{0:000}", hIndex), newLine);
                hIndex += 1;
                if (hIndex == 1000) { hIndex = 1; }
                Registry.SetValue(strLog, "hIndex", hIndex);
            }
            Console.WriteLine(newLine);
        }

        public static string ToSortingDate(DateTime thisDate)
        {
            // Every field is zero-padded to a fixed width, so comparing two stamps as strings
            // matches comparing the dates.
            return string.Format("{0,4:0000}", thisDate.Year) + "_" + string.Format("{0,2:00}", thisDate.Month) + "_" + string.Format("{0,2:00}", thisDate.Day) + "_" +
                string.Format("{0,2:00}", thisDate.Hour) + "_" + string.Format("{0,2:00}", thisDate.Minute) + "_" + string.Format("{0,2:00}", thisDate.Second) + "_" + string.Format("{0,3:000}", thisDate.Millisecond);
        }
        /// <summary>
        /// Returns the "backup" value of the first slot whose "file" equals filename, with slotId
        /// set to that slot. If it first reaches an empty or missing slot, it returns "*" and
        /// slotId names that first free slot.
        /// </summary>
        public static string RetrieveBackup(string filename, out String slotId)
        {
            int cur = 1;
            bool found = false;
            string bkFile;
            string rtnBK="";

            slotId = "";
            while (!found)
            {
                slotId = string.Format("{0:000000}", cur);
                bkFile = (string)Registry.GetValue(strRoot + "\\" + "media" + "\\" + slotId, "file", "");
                // Null covers a slot subkey that doesn't exist; the scan relies on slots being
                // contiguous from 000001.
                if (bkFile == "" || bkFile == null)
                {
                    found = true;
                    rtnBK = "*";   // to make error explicit
                }
                else if (bkFile == filename)
                {
                    rtnBK = (string)Registry.GetValue(strRoot + "\\" + "media" + "\\" + slotId, "backup", "");
                    found = true;
                }
                else
                {
                    cur++;
                }
            }
            return rtnBK;
        }
    }
}
