/*
 * Encrypts strings with Rijndael under four process-wide 16-byte keys and writes the ciphertext as
 * base-32 text with a custom alphabet. StringEncode runs EncryptStringToBytes and then
 * ToBase32String. StringDecode runs the same steps in reverse and returns "" when decryption
 * fails. GetEncodedKey fills the four keys with random bytes, encrypts every cBase entry under a
 * randomly paired key and IV, and keeps the results in psw. SetKeys can later replace one key, but
 * only after GetEncodedKey has run and only when the caller supplies a proof string equal to a
 * cBase entry. StringFill and StringReplace build the fixed-length, random-filled buffers that
 * license requests are assembled in.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace WebServices
{
    public static class clsCryptoGraphy
    {
        static string keyOne = "KEY_ONE_PLACEHOLDER";
        /// <summary>
        /// Alphabet that StringFill draws from; it includes the backspace character (char)8, so
        /// filler can contain the same character that BuildLicenseRequest appends after names.
        /// </summary>
        static string keyTwo = "01234567890" + (char)8 + "_abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ";
        static string dummy__________ = "01234567890123456789012345678901234";
        /// <summary>
        /// Holds 35 characters, but ToBase32String masks each index to 5 bits, so it only ever
        /// emits the first 32 (up to 'W'). FromBase32String looks characters up in this same
        /// string, so encoding and decoding must share it unchanged.
        /// </summary>
        public static string cBase32Alphabet = "Z123456789ABCDEFGHIJKLMNPQRSTUVWXY0";
        static string cBase16Alphabet = "0123456789ABCDEF";
        /// <summary>
        /// ToBase32String appends this pad and FromBase32String trims it; it lies outside the 32
        /// characters that are ever emitted, so trimming never removes data.
        /// </summary>
        static string cBase32Pad = "Y";

        /// <summary>
        /// GetEncodedKey encrypts each entry, and SetKeys accepts a key only when its proof equals
        /// one entry exactly.
        /// </summary>
        static string[] cBase = new string[] 
        { 
            "PROOF_PLACEHOLDER_01", 
            "PROOF_PLACEHOLDER_02", 
            "PROOF_PLACEHOLDER_03", 
            "PROOF_PLACEHOLDER_04", 
            "PROOF_PLACEHOLDER_05", 
            "PROOF_PLACEHOLDER_06", 
            "PROOF_PLACEHOLDER_07", 
            "PROOF_PLACEHOLDER_08",
            "PROOF_PLACEHOLDER_09", 
            "PROOF_PLACEHOLDER_10",
        };

        /// <summary>
        /// Stays null until GetEncodedKey runs, and SetKeys does nothing while it is null; it holds
        /// one encoded entry per cBase entry, in the same order.
        /// </summary>
        private static List<string> psw;

        /// <summary>
        /// Shared by every caller; encode and decode calls pass two of these as Key and IV, so 16
        /// bytes gives a 128-bit key and a one-block IV. Both must be non-null before use or
        /// EncryptStringToBytes throws ArgumentNullException.
        /// </summary>
        public static byte[] hexkey1 = null;
        public static byte[] hexkey2 = null;
        public static byte[] hexkey3 = null;
        public static byte[] hexkey4 = null;

        public static string GetEncodedKey()
        {
            byte[] key1 = null;
            byte[] key2 = null;
            psw = new List<string>();
            // Calcul d'une base (aléatoire) plus fiable
            TimeSpan span = DateTime.Now - DateTime.MinValue;
            // Milliseconds since DateTime.MinValue, masked with int.MaxValue to give a
            // non-negative int seed; this generator only picks key pairings, while the key bytes
            // come from RandomNumberGenerator.
            Random rnd = new Random((int)((long)span.TotalMilliseconds & int.MaxValue));
            hexkey1 = new byte[16];
            hexkey2 = new byte[16];
            hexkey3 = new byte[16];
            hexkey4 = new byte[16];
            // Every call replaces all four keys, including any installed by SetKeys, so text
            // encoded under the previous keys no longer decodes with them.
            using (RandomNumberGenerator rng = RandomNumberGenerator.Create())
            {
                rng.GetBytes(hexkey1);
                rng.GetBytes(hexkey2);
                rng.GetBytes(hexkey3);
                rng.GetBytes(hexkey4);
            }

            foreach (string s in cBase)
            {
                // o falls in 0..14; its low two bits choose key1 and bits 2–3 choose key2.
                // Example: o = 6 gives 6 & 3 = 2 (hexkey3 as key) and 6 & 12 = 4 (hexkey2 as IV).
                // When o = 0, hexkey1 serves as both key and IV.
                int o = rnd.Next(0, 15);
                switch (o & 3)
                {
                    case 0:
                        key1 = hexkey1;
                        break;
                    case 1:
                        key1 = hexkey2;
                        break;
                    case 2:
                        key1 = hexkey3;
                        break;
                    case 3:
                        key1 = hexkey4;
                        break;
                }
                switch (o & 12)
                {
                    case 0:
                        key2 = hexkey1;
                        break;
                    case 4:
                        key2 = hexkey2;
                        break;
                    case 8:
                        key2 = hexkey3;
                        break;
                    case 12:
                        key2 = hexkey4;
                        break;
                }
                // key1 is used as the Rijndael key and key2 as the IV; the pairing chosen for each
                // entry is not recorded anywhere.
                psw.Add(StringEncode(s, key1, key2));
            }
            // Entries are joined with CR LF, in cBase order.
            return String.Join("\r\n", psw.ToArray());
        }

        public static void SetKeys(int keyOrder, byte[] keyContent, string proof)
        {
            int param = 0;
            int where = -1;
            foreach (string s in cBase)
            {
                // The proof must match a cBase entry exactly, and GetEncodedKey must already have
                // created psw.
                if ((proof == s) && (psw != null))
                {
                    where = param;
                    // Only keyOrder values 1–4 change a key; any other value leaves all keys as
                    // they are, but the matching psw entry is still removed below.
                    switch (keyOrder)
                    {
                        case 1:
                            hexkey1 = keyContent;
                            break;
                        case 2:
                            hexkey2 = keyContent;
                            break;
                        case 3:
                            hexkey3 = keyContent;
                            break;
                        case 4:
                            hexkey4 = keyContent;
                            break;
                    }

                }
                param++;
            }

            // Removes the psw entry at the matched entry's position in cBase.
            if (where != -1)
            {
                psw.RemoveAt(where);
            }
        }

        public static string StringDecode(string codedString, byte[] key1, byte[] key2)
        {
            return DecryptStringFromBytes(FromBase32String(codedString), key1, key2);
        }

        public static string StringEncode(string source, byte[] key1, byte[] key2)
        {
            return ToBase32String(EncryptStringToBytes(source, key1, key2));
        }


        /// <summary>
        /// Keeps origin up to position, inserts toInsert, then drops toInsert.Length + 1 characters
        /// of origin, so the result is one character shorter than origin. Example: "ABCDEFGH",
        /// "xy", 2 gives "AB" + "xy" + "FGH" = "ABxyFGH". Substring throws
        /// ArgumentOutOfRangeException when position + toInsert.Length + 1 exceeds origin.Length.
        /// </summary>
        public static string StringReplace(string origin, string toInsert, int position)
        {
            string str2 = origin.Substring(0, position);
            string str3 = origin.Substring(position + toInsert.Length + 1);
            return (str2 + toInsert + str3);
        }

        public static string StringFill(int longueur)
        {
            // Seeded from the clock by the parameterless Random constructor.
            Random rnd = new Random();
            char[] key = new char[longueur];
            for (int i = 0; i < (longueur); i++)
            {
                key[i] = keyTwo[rnd.Next(keyTwo.Length)];
            }
            return new String(key);
        }

        /// <summary>
        /// Rijndael.Create defaults to a 128-bit block, CBC mode and PKCS7 padding; StreamWriter
        /// writes the text as UTF-8.
        /// </summary>
        public static byte[] EncryptStringToBytes(string plainText, byte[] Key, byte[] IV)
        {
            // Empty strings and empty arrays are rejected with ArgumentNullException as well, not
            // only null.
            if ((plainText == null) || (plainText.Length <= 0))
            {
                throw new ArgumentNullException("plainText");
            }
            if ((Key == null) || (Key.Length == 0))
            {
                throw new ArgumentNullException("Key");
            }
            if ((IV == null) || (IV.Length == 0))
            {
                throw new ArgumentNullException("Key");
            }

            byte[] src = null;

            using (Rijndael rijndaelAlg = Rijndael.Create())
            {
                // Setting Key throws CryptographicException unless it is 16, 24 or 32 bytes, and
                // IV must be 16 bytes to match the block size.
                rijndaelAlg.Key = Key;
                rijndaelAlg.IV = IV;

                // Create an encryptor to perform the stream transform.
                ICryptoTransform encryptor = rijndaelAlg.CreateEncryptor(rijndaelAlg.Key, rijndaelAlg.IV);

                // Create the streams used for encryption.
                using (MemoryStream msEncrypt = new MemoryStream())
                {
                    using (CryptoStream csEncrypt = new CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write))
                    {
                        using (StreamWriter swEncrypt = new StreamWriter(csEncrypt))
                        {
                            //Write all data to the stream.
                            swEncrypt.Write(plainText);
                        }
                        // Read only after the StreamWriter is disposed, because disposing it
                        // closes the CryptoStream and flushes the final padded block. Output is a
                        // multiple of 16 bytes: 20 bytes of text become 32.
                        src = msEncrypt.ToArray();
                    }
                }
            }
            return src;
        }

        public static byte[] FromBase32String(string data)
        {
            List<long> bytes;
            List<byte> result;

            bytes = new List<long>();
            result = new List<byte>();

            // Strip trailing pad characters before decoding.
            data = data.TrimEnd(cBase32Pad.ToCharArray());
            int i = 0;

            //iterate & load into 40bit list
            while (i < data.Length)
            {
                long val = 0;
                int j = 0;

                // Packs up to 8 characters, 5 bits each, into one 40-bit value.
                while ((j < 8) && (i < data.Length))
                {
                    val <<= 5;
                    val |= (uint)cBase32Alphabet.IndexOf((data.ToCharArray())[i]);
                    j += 1;
                    i += 1;
                }

                // Left-aligns a short final group; for example, 4 characters are shifted left by
                // 20 more bits.
                val <<= 5 * (8 - j);

                bytes.Add(val);

            }

            //iterate & load into 8bit list
            foreach (long l in bytes)
            {
                // Emits 5 bytes per 40-bit group, most significant byte first.
                for (i = 0; i <= 4; i++)
                {
                    result.Add((byte)((l >> ((4 - i) * 8)) & 0xFF));
                }
            }

            // Keeps only the data bytes: integer division already floors, so 4 characters give
            // 4*5/8 = 2 bytes, and the extra bytes from the last group are removed.
            int y = (int)Math.Floor((double)(data.Length * 5 / 8));
            int r = result.Count - y;
            result.RemoveRange(result.Count - r, r);

            return result.ToArray();
        }

        public static string ToBase32String(byte[] Data, bool IncludePadding = true)
        {

            string sRet = "";
            List<long> bytes = new List<long>();

            //Iterate through bytes and load bits into an string
            int i = 0;
            while (i < Data.Length)
            {
                long l = 0;
                int j = 0;

                // Packs up to 5 bytes, most significant first, into one 40-bit value.
                while ((j < 5) && (i < Data.Length))
                {
                    l <<= 8;
                    l += Data[i];
                    j += 1;
                    i += 1;
                }
                // Left-aligns a short final group with zero bits.
                l <<= 8 * (5 - j);

                bytes.Add(l);
            }
            // Now we have a list of 40 bit integers
            // We iterate through each one to get 5 bits at a time from it
            foreach (long l in bytes)
            {
                // Takes 5 bits at a time from the top, giving 8 characters per group.
                for (i = 0; i <= 7; i++)
                {
                    int IndexBy = (7 - i) * 5;
                    long Tmp = l >> IndexBy;
                    sRet += cBase32Alphabet[(int)(Tmp & 0x1F)].ToString();
                }
            }

            // Counts the characters the last partial group needs: a remainder of 1, 2, 3 or 4
            // bytes needs 2, 4, 5 or 7 characters. A remainder of 0 becomes 8, so full groups are
            // neither trimmed nor padded.
            int n = Convert.ToInt32(Math.Ceiling((double)(Data.Length % 5) * 8 / 5));

            if (n == 0)
                n = 8;

            //remove predicted pad
            sRet = sRet.Substring(0, sRet.Length - (8 - n));

            // Pads each encoding to a multiple of 8 characters; an empty Data array gives "".
            if (IncludePadding)
            {
                sRet += new string(cBase32Pad.ToCharArray()[0], 8 - n);
            }
            return sRet;
        }

        /// <summary>
        /// Any failure, such as a wrong key, IV or padding, or a null argument, returns "", so
        /// callers cannot tell a failure from an empty plaintext.
        /// </summary>
        public static string DecryptStringFromBytes(byte[] cipherText, byte[] Key, byte[] IV)
        {
            try
            {
                // Declare the string used to hold
                // the decrypted text.
                string plaintext = null;

                // Create an Rijndael object
                // with the specified key and IV.
                using (Rijndael rijndaelAlg = Rijndael.Create())
                {
                    rijndaelAlg.Key = Key;
                    rijndaelAlg.IV = IV;

                    // Create a decrytor to perform the stream transform.
                    ICryptoTransform decryptor = rijndaelAlg.CreateDecryptor(rijndaelAlg.Key, rijndaelAlg.IV);

                    // Create the streams used for decryption.
                    using (MemoryStream msDecrypt = new MemoryStream(cipherText))
                    {
                        using (CryptoStream csDecrypt = new CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read))
                        {

                            // Reads the bytes as UTF-8, which matches the writer in
                            // EncryptStringToBytes.
                            using (StreamReader srDecrypt = new StreamReader(csDecrypt))
                            {

                                // Read the decrypted bytes from the decrypting stream
                                // and place them in a string.
                                plaintext = srDecrypt.ReadToEnd();
                            }
                        }
                    }
                }
                return plaintext;
            }
            catch
            {
                return "";
            }
        }
    }

}
