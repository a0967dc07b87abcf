/*
 * Looks up named colours in a table loaded from an embedded text resource and returns them as a
 * packed RGB integer, a Color, or separate float or int channels. Every overload goes through the
 * string lookup, which returns -1 when no line matches. The bool overloads return false when the
 * colour is found and true when it is not, leaving the outputs at black or zero.
 */
using System;
using PriviRia;
using System.Drawing;

namespace PriviRia
{
    public class RaltafenNormalizedColors
    {
        /// <summary>
        /// Shared by all instances: the first constructor call fills it, and later ones reuse it.
        /// </summary>
        public static string[] names;

        public RaltafenNormalizedColors()
        {
            if (names == null)
            {
                string[] split = new string[] { "\r\n" };
                // Each non-empty CRLF-separated line is one table entry.
                names = PriviRia.Properties.Resources.RaltafenColors.Split(split, int.MaxValue, StringSplitOptions.RemoveEmptyEntries);
            }
        }

        public bool GetColorByName(string cName, out Color cOut)
        {
            int k;
            uint ARGB = 0xFF000000;

            cOut = Color.Black;

            k = GetColorByName(cName);
            if (k > -1)
            {
                // Adding the colour value under an 0xFF alpha byte gives an opaque colour.
                ARGB += (uint)k;

                cOut = Color.FromArgb((int)ARGB);

                return false;
            }
            else
                return true;
        }

        public bool GetColorByName(string cName, out float r, out float g, out float b)
        {
            r = 0;
            g = 0;
            b = 0;
            int k;

            k = GetColorByName(cName);
            if (k > -1)
            {
                // Example: 0x336699 gives channels 51, 102 and 153, which become 0.2, 0.4 and 0.6.
                r = ((k >> 16)) / 255.0f;
                g = ((k >> 8 & 255)) / 255.0f;
                b = ((k & 255)) / 255.0f;
                return false;
            }
            else
                return true;
        }

        public bool GetColorByName(string cName, out int r, out int g, out int b)
        {
            r = 0;
            g = 0;
            b = 0;
            int k;
            k = GetColorByName(cName);
            if (k > -1)
            {
                r = ((k >> 16));
                g = ((k >> 8 & 255));
                b = ((k & 255));
                return false;
            }
            else
                return true;
        }

        /// <summary>
        /// Case-insensitive lookup: a name matches the first line that starts with it and is
        /// followed directly by a tab. A leading PANTONE is shortened to PANT before matching.
        /// </summary>
        public int GetColorByName(string cName)
        {
            cName = cName.ToUpper();
            if (cName.StartsWith("PANTONE")) cName = "PANT" + cName.Substring(7).ToUpper();

            foreach (string s in names)
            {
                if (s.StartsWith(cName) && (s.Substring(cName.Length, 1) == "\t"))
                {
                    // Takes the second tab-separated field, drops its first two characters and
                    // parses the rest as hexadecimal.
                    return int.Parse(s.Split('\t')[1].Substring(2), System.Globalization.NumberStyles.HexNumber);
                }
            }

            return -1;
        }
    }
}
