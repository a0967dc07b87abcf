/*
 * Builds an encrypted license request from a user's details and a product code. Each field is
 * written into a random-filled buffer at positions set by the product layout. An MD5 checksum of
 * that buffer is appended, and the whole result is encoded with clsCryptoGraphy under its shared
 * keys, so those keys must be set first.
 */
using System;
using System.Linq;
using System.Text;
using System.Security.Cryptography;

namespace WebServices
{
    public class clsLicense
    {
        public clsLicense()
        {
        }

        public string BuildLicenseRequest(string Name, string Surname, string Mail, string Civility, string Version, string CodeProduct)
        {
            string epsw = "";
            // Seed runs 0..999; only the CHP2024 layout draws from this generator.
            Random rnd = new Random(DateTime.Now.Millisecond);
            int indexSurname = 0;
            int indexCv = 0;
            int indexMail = 0;
            int indexDate = 0;
            int indexCvv = 0;
            int indexName = 0;
            int indexVersion = 0;
            int longRequest = 0;
            string appendRequest = "";

            switch (CodeProduct)
            {
                // Fixed layout: each value must fit before the next index. For example, Surname
                // plus (char)8 must fit in 0..99, or Civility written at 100 overwrites its tail.
                case "CHP2018":
                    longRequest = 336;
                    indexSurname = 0;
                    indexCv = 100;
                    indexMail = 101;
                    indexDate = 201;
                    indexCvv = 219;
                    indexName = 220;
                    indexVersion = 320;
                    break;
                // Random positions within fixed ranges (Next(16, 50) gives 16..49). They are
                // recorded as uppercase hex joined with dots; for example, 20 is written as "14".
                case "CHP2024":
                    longRequest = 1024;
                    indexSurname = rnd.Next(16, 50);
                    indexCv = rnd.Next(90, 120);
                    indexMail = rnd.Next(125, 200);
                    indexDate = rnd.Next(201, 300);
                    indexCvv = rnd.Next(301, 350);
                    indexName = rnd.Next(400, 450);
                    indexVersion = rnd.Next(451, 500);
                    appendRequest = indexSurname.ToString("X") + "." + indexCv.ToString("X") + "." + indexMail.ToString("X")
                                    + "." + indexDate.ToString("X") + "." + indexCvv.ToString("X") + "." + indexName.ToString("X")
                                    + "." + indexVersion.ToString("X");
                    break;
            }

            if (longRequest > 0)
            {
                // Start from random filler and overwrite fields in order; each StringReplace call
                // shortens the text by one, so 336 characters end at 329.
                epsw = clsCryptoGraphy.StringFill(longRequest);
                epsw = clsCryptoGraphy.StringReplace(epsw, Surname + (char)8, indexSurname);
                epsw = clsCryptoGraphy.StringReplace(epsw, Civility, indexCv);
                epsw = clsCryptoGraphy.StringReplace(epsw, Mail + (char)8, indexMail);
                // Current time as 18 digits, with no separators.
                epsw = clsCryptoGraphy.StringReplace(epsw, DateTime.Now.ToString("yyyy MM dd HH mm ss ffff").Replace(" ", ""), indexDate);
                epsw = clsCryptoGraphy.StringReplace(epsw, "W", indexCvv);
                epsw = clsCryptoGraphy.StringReplace(epsw, Name + (char)8, indexName);
                epsw = clsCryptoGraphy.StringReplace(epsw, Version, indexVersion);
                // Only the 1024-character layout stores its position list, written at index 500.
                if (longRequest > 500)
                {
                    epsw = clsCryptoGraphy.StringReplace(epsw, appendRequest, 500);
                }
                // After a NUL separator, appends the MD5 checksum of the buffer, encoded with
                // hexkey2 as key and hexkey1 as IV. The whole result is then encoded with hexkey3
                // and hexkey4.
                epsw = epsw + (char)0 + clsCryptoGraphy.StringEncode(CalculateMD5Hash(epsw), clsCryptoGraphy.hexkey2, clsCryptoGraphy.hexkey1);
                epsw = clsCryptoGraphy.StringEncode(epsw, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);

            }
            else
            {
                throw new Exception("Unknown product code");
            }
            return epsw;
        }

        /// <summary>
        /// Encoding.ASCII turns every non-ASCII character into '?' before hashing; the result is 32
        /// uppercase hex digits.
        /// </summary>
        private String CalculateMD5Hash(String input)
        {
            using (MD5 md5 = MD5.Create())
            {
                // Convertir la chaîne en tableau de bytes
                byte[] inputBytes = Encoding.ASCII.GetBytes(input);
                byte[] hash = md5.ComputeHash(inputBytes);
                StringBuilder sb = new StringBuilder();
                for (int i = 0; i < hash.Length; i++)
                {
                    sb.Append(hash[i].ToString("X2"));
                }
                return sb.ToString();
            }
        }

        public string GenerateKey(string encodedLicense, string CodeProduct)
        {
            return "";
        }
    }
}
