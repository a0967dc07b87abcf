/*
 * Derives the keys of the PDF Standard security handler and decrypts object data with them. The
 * constructor captures the encryption dictionary entries. ReadCryptoMetrics reads the trailer ID
 * and picks a crypto mode from Filter, R and, for R 4, the crypt filter's CFM, then applies it
 * with SetCryptoMode. For R 5 it checks the password with SHA-256 against O, U, OE, UE and Perms
 * through ReadKey; otherwise it builds an MD5 and RC4 file key in mkey and checks it against U.
 * Decrypt then derives a per-object key with SetHashKey and runs a StandardDecryption over the
 * data. The steps share revision, keyLength, mkey, key and keySize, so ReadCryptoMetrics must
 * finish before Decrypt is called.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Digests;

namespace PriviRia
{
    public class PdfEncryptionMetrics
    {
        /// <summary>
        /// Fixed 32-byte padding. PadPassword uses it to fill short passwords, and SetupUserKey
        /// uses it as input to MD5 or RC4.
        /// </summary>
        private static byte[] pad = { 
            (byte)0x28, (byte)0xBF, (byte)0x4E, (byte)0x5E, (byte)0x4E, (byte)0x75,
            (byte)0x8A, (byte)0x41, (byte)0x64, (byte)0x00, (byte)0x4E, (byte)0x56,
            (byte)0xFF, (byte)0xFA, (byte)0x01, (byte)0x08, (byte)0x2E, (byte)0x2E,
            (byte)0x00, (byte)0xB6, (byte)0xD0, (byte)0x68, (byte)0x3E, (byte)0x80,
            (byte)0x2F, (byte)0x0C, (byte)0xA9, (byte)0xFE, (byte)0x64, (byte)0x53,
            (byte)0x69, (byte)0x7A };

        /// <summary>
        /// Added to the MD5 input in SetHashKey only for revision AES_128, so AES-128 object keys
        /// differ from RC4 keys made from the same file key.
        /// </summary>
        private static readonly byte[] salt = new byte[] { (byte)0x73, (byte)0x41, (byte)0x6C, (byte)0x54 };

        /// <summary>
        /// Entries from the trailer ID array are appended, not replaced, so fileID[0] stays the
        /// first ID ever read by this instance.
        /// </summary>
        public List<string> fileID = null;
        /// <summary>
        /// Bytes of the first ID entry, one byte per character; empty when the trailer has no
        /// usable ID.
        /// </summary>
        public byte[] documentID;

        public String Filter;
        public String SubFilter;
        public int V;
        public int lengthValue;
        public string CF;
        public string StmF;
        public string StrF;
        public string EFF;
        public int rValue;
        public string O, U, P;
        public string OE, UE, PERMS;
        public long pValue;
        public bool encryptMetadata;
        public bool embeddedFilesOnly;
        public bool ownerPasswordUsed;

        public string Recipients;


        /// <summary>
        /// Set by parsing P in ReadCryptoMetrics; for R 5, ReadKey overwrites it with the value
        /// decoded from Perms.
        /// </summary>
        public long permissions;

        /// <summary>
        /// Values of the dictionary's R entry, checked by ReadCryptoMetrics.
        /// </summary>
        public const int STANDARD_ENCRYPTION_40 = 2;
        public const int STANDARD_ENCRYPTION_128 = 3;
        /// <summary>
        /// Mode codes for the low three bits passed to SetCryptoMode. They share the numbers 2 and
        /// 3 with the R values above but are matched separately.
        /// </summary>
        public const int ENCRYPTION_AES_128 = 2;
        public const int ENCRYPTION_AES_256 = 3;
        /// <summary>
        /// Flag bits in the mode word. 24 is 16 plus 8, so setting EMBEDDED_FILES_ONLY also sets
        /// DO_NOT_ENCRYPT_METADATA.
        /// </summary>
        public const int DO_NOT_ENCRYPT_METADATA = 8;
        public const int EMBEDDED_FILES_ONLY = 24;
        /// <summary>
        /// Values stored in revision for the AES modes; revisions 2 and 3 are used for the RC4
        /// modes.
        /// </summary>
        public const int AES_128 = 4;
        public const int AES_256 = 5;
        /// <summary>
        /// Within the 48-byte revision 5 O and U strings, bytes 0..31 are the hash, 32..39 the
        /// validation salt and 40..47 the key salt.
        /// </summary>
        private const int VALIDATION_SALT_OFFSET = 32;
        private const int KEY_SALT_OFFSET = 40;
        private const int SALT_LENGHT = 8;
        private const int OU_LENGHT = 48;

        /// <summary>
        /// Keeps only the mode bits 0..2 and drops the flag bits.
        /// </summary>
        internal const int ENCRYPTION_MASK = 7;

        /// <summary>
        /// Key length in bits. SetCryptoMode sets it, and the MD5 steps size mkey from it as
        /// keyLength / 8.
        /// </summary>
        private int keyLength;
        /// <summary>
        /// File key for the MD5 and RC4 revisions. It stays empty until SetupGlobalEncryptionKey
        /// fills it, and SetHashKey and SetupUserKey depend on it.
        /// </summary>
        internal byte[] mkey = new byte[0];
        /// <summary>
        /// Scratch buffer for the 3 object-number bytes and 2 generation bytes hashed by
        /// SetHashKey.
        /// </summary>
        internal byte[] extra = new byte[5];

        /// <summary>
        /// Key handed to the decryptor: the per-object MD5 digest from SetHashKey, or for revision
        /// 5 the file key from ReadKey.
        /// </summary>
        internal byte[] key;

        /// <summary>
        /// U value computed from mkey, compared against the document's U to accept a password.
        /// </summary>
        internal byte[] userKey = new byte[32];
        /// <summary>
        /// O bytes given to SetupGlobalEncryptionKey and hashed into the file key.
        /// </summary>
        internal byte[] ownerKey = new byte[32];

        /// <summary>
        /// Number of key bytes the decryptor uses; 32 for AES-256, otherwise set by SetHashKey.
        /// </summary>
        internal int keySize;

        private byte[] uValue;
        private byte[] oValue;

        private int revision;
        private int cryptoMode;

        /// <summary>
        /// Null unless assigned elsewhere. ReadKey treats null as an empty password, and
        /// PadPassword turns it into the bare pad.
        /// </summary>
        protected internal byte[] password;  // pdf password;

        /// <summary>
        /// One MD5 instance shared by SetupUserKey, SetHashKey and SetupGlobalEncryptionKey. Each
        /// of them resets it after DoFinal, so no leftover input carries into the next hash.
        /// </summary>
        private MD5Digest thisMd5 = null;
        /// <summary>
        /// Shared RC4 engine, re-keyed with PrepareARCFOURKey before every pass.
        /// </summary>
        private ARCFOUREncryption rc4;

        /*
         * Constructor: takes encryption dictionnary only as input.  
         */
        public PdfEncryptionMetrics(RaltafenPDFObject cObj)
        {

            uValue = null;
            oValue = null;
            password = null;
            rc4 = new ARCFOUREncryption();

            // Entries are read once here. ReadCryptoMetrics later branches on Filter, rValue and
            // lengthValue.
            Filter = cObj.GetStringValue("Filter");
            SubFilter = cObj.GetStringValue("SubFilter");
            V = cObj.GetIntKeyValue("V");

            lengthValue = cObj.GetIntKeyValue("Length");
            // A negative Length becomes 0, as a missing one: R 3 refuses it, R 4 gets 128 bits (SetCryptoMode).
            if (lengthValue < 0)
                lengthValue = 0;

            CF = cObj.GetStringValue("CF");
            StmF = cObj.GetStringValue("StmF");
            StrF = cObj.GetStringValue("StrF");
            EFF = cObj.GetStringValue("EFF");

            rValue = cObj.GetIntKeyValue("R");

            // O, U, OE, UE and PERMS are read with GetExactStringValue and later turned into
            // bytes. P comes from GetStringValue and is parsed as a number.
            O = cObj.GetExactStringValue("O");
            U = cObj.GetExactStringValue("U");
            P = cObj.GetStringValue("P");

            OE = cObj.GetExactStringValue("OE");
            UE = cObj.GetExactStringValue("UE");
            PERMS = cObj.GetExactStringValue("PERMS");
            // SetCryptoMode later overwrites this from the mode flags, and ReadKey overwrites it
            // again for R 5.
            encryptMetadata = cObj.GetBooleanValue("EncryptMetadata");

            oValue = RaltafenPdfParser.StringToBytes(O);
            uValue = RaltafenPdfParser.StringToBytes(U);

            thisMd5 = new MD5Digest();

        }

        /// <summary>
        /// Reads the crypto metrics from a given trailer dictionary
        /// </summary>
        /// <param name="trailer"></param>
        public void ReadCryptoMetrics(RaltafenPDFObject trailer)
        {
            // look for value documentID
            documentID = new byte[0];
            // Only an ID array starting with [ leads to key setup. A missing, empty or non-array
            // ID returns with documentID empty and no key derived.
            string sID = trailer.GetStringValue("ID");
            if (sID != null)
            {
                if (sID.Length > 0)
                {
                    if (sID.StartsWith("["))
                    {
                        if (fileID == null)
                            fileID = new List<string>();

                        fileID.AddRange(RaltafenPdfParser.String_GetStringArray(sID));
                        for (int i = 0; i < fileID.Count; i++)
                        {
                            if (fileID[i].StartsWith("<"))
                            {
                                // Hex strings such as <0A1B> are decoded to characters.
                                fileID[i] = RaltafenPdfParser.HexaStringToString(fileID[i]);

                            }
                            else
                                if (fileID[i].StartsWith("("))
                            {
                                // Drops the last character of a literal string. A result of length
                                // 1 or less becomes empty; otherwise the text is converted by
                                // PDFStringToString.
                                fileID[i] = fileID[i].Substring(0, fileID[i].Length - 1);
                                if (fileID[i].Length > 1)
                                    fileID[i] = RaltafenPdfParser.PDFStringToString(fileID[i]);
                                else
                                    fileID[i] = "";

                            }
                            else
                            {

                                Console.WriteLine("stop");
                            }
                        }
                        // Each character is cast to a byte, which keeps only its low 8 bits.
                        documentID = new byte[fileID[0].Length];
                        for (int i = 0; i < fileID[0].Length; i++)
                        {
                            documentID[i] = (byte)fileID[0][i];

                        }
                        cryptoMode = 0;
                        if (Filter == "Standard")
                        {

                            switch (rValue)
                            {
                                case STANDARD_ENCRYPTION_40:
                                    cryptoMode = 0;
                                    break;

                                case STANDARD_ENCRYPTION_128:
                                    // Length must be a multiple of 8 from 40 to 128 bits: 96
                                    // passes, 100 fails. AddEntry is called with throwit true, so
                                    // a failure pops and throws here.
                                    if (lengthValue > 128 || lengthValue < 40 || ((lengthValue % 8) != 0))
                                    {
                                        ChpPdfDiagnostics.AddEntry("Illegal crypto length value", 100, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
                                    }
                                    cryptoMode = 1;
                                    break;

                                case 4:
                                    // For R 4 the crypt dictionary is reached through the parser's
                                    // cryptRef. Its CF entry, then StdCF, then CFM are parsed in
                                    // turn, and a missing CF or StdCF throws.
                                    string t = trailer.GetIndirectReference(RaltafenPdfParser.cryptRef, ref RaltafenPdfParser.pdfObjects).GetStringValue("CF");
                                    if (t == null)
                                        throw new Exception("CF Field is missing");

                                    if (t.Length == 0)
                                        throw new Exception("CF Field is missing");

                                    RaltafenPDFObject cfObj = new RaltafenPDFObject();
                                    cfObj.rawData = t;
                                    cfObj.PdfObject_ReadDictionnary();

                                    t = cfObj.GetStringValue("StdCF");
                                    if (t == null)
                                        throw new Exception("StdCF Field is missing");

                                    if (t.Length == 0)
                                        throw new Exception("StdCF Field is missing");

                                    RaltafenPDFObject stdFObj = new RaltafenPDFObject();
                                    stdFObj.rawData = t;
                                    stdFObj.PdfObject_ReadDictionnary();

                                    t = stdFObj.GetStringValue("CFM");

                                    // V2 selects RC4 mode 1, keyed by Length or 128 bits; AESV2
                                    // selects AES-128. Any other CFM throws.
                                    switch (t)
                                    {
                                        case "V2":
                                            cryptoMode = 1;
                                            break;

                                        case "AESV2":
                                            cryptoMode = ENCRYPTION_AES_128;
                                            break;

                                        default:
                                            throw new Exception("Invalid crypted metrics");


                                    }
                                    break;

                                case 5:
                                    // R 5 always uses AES-256. When the trailer's EncryptMetadata
                                    // is false, the DO_NOT_ENCRYPT_METADATA flag is added to the
                                    // mode.
                                    cryptoMode = ENCRYPTION_AES_256;
                                    if (!trailer.GetBooleanValue("EncryptMetadata"))
                                        cryptoMode |= DO_NOT_ENCRYPT_METADATA;

                                    break;

                                default:
                                    throw new Exception("Invalid crypted metrics");


                            }
                        }
                        else
                            if (Filter == "Adobe.PubSec")
                        {
                            throw new Exception("No support for Adobe.PubSec crypted document");
                        }
                        else
                        {
                            throw new Exception("Invalid cryptography settings.");

                        }


                        // decrypting section

                        SetCryptoMode(cryptoMode, lengthValue);

                        // setting global key for all the documents

                        if (!long.TryParse(P, out permissions))
                            throw new Exception("Illegal permissions field");

                        // R 5 checks the password entirely inside ReadKey, which sets key,
                        // permissions and encryptMetadata.
                        if (rValue == 5)
                        {
                            ownerPasswordUsed = ReadKey(password);
                        }
                        else
                        {
                            oValue = RaltafenPdfParser.StringToBytes(O);
                            uValue = RaltafenPdfParser.StringToBytes(U);

                            // ComputeOwnerKey receives the O bytes and the padded password; its
                            // output serves as the padded user password for the first attempt.
                            byte[] userPad = ComputeOwnerKey(oValue, PadPassword(password));

                            // First attempt: hash that result together with O into mkey, then
                            // compute U from mkey.
                            SetupGlobalEncryptionKey(documentID, userPad, oValue, permissions);
                            SetupUserKey();

                            // Compares 16 bytes when R is 3 or 4 and 32 bytes otherwise, matching
                            // how many bytes of userKey SetupUserKey fills.
                            if (!(RaltafenPdfParser.ByteArrayCompare(uValue, userKey, rValue == STANDARD_ENCRYPTION_128 || rValue == 4 ?
                                16 : 32)))
                            {
                                // Second attempt: the padded password itself with this.ownerKey,
                                // which the first attempt set to the O bytes. If this fails too,
                                // the password is rejected.
                                userPad = PadPassword(password);
                                SetupGlobalEncryptionKey(documentID, userPad, ownerKey, permissions);
                                SetupUserKey();
                                if (!RaltafenPdfParser.ByteArrayCompare(uValue, userKey, rValue == STANDARD_ENCRYPTION_128 || rValue == 4 ? 16 : 32))
                                {
                                    throw new Exception("Bad user password");
                                }

                            }
                            else
                            {
                                // Set only when the first attempt matches. A match on the second
                                // attempt leaves ownerPasswordUsed at its previous value.
                                ownerPasswordUsed = true;
                                return;
                            }
                        }
                    }
                    else
                    {
                        Console.WriteLine("stop");
                    }

                }
            }
        }


        #region encryption mode handling
        /// <summary>
        /// Decodes a mode word into keyLength, revision and the metadata flags. Example: mode 3
        /// with flag 8 is 11, giving encryptMetadata false, embeddedFilesOnly false (11 AND 24 is
        /// 8), and after masking AES-256 with 256 bits, keySize 32 and revision 5.
        /// </summary>
        public virtual void SetCryptoMode(int mode, int kl)
        {
            cryptoMode = mode;
            encryptMetadata = (mode & DO_NOT_ENCRYPT_METADATA) != DO_NOT_ENCRYPT_METADATA;
            embeddedFilesOnly = (mode & EMBEDDED_FILES_ONLY) == EMBEDDED_FILES_ONLY;
            mode &= ENCRYPTION_MASK;
            switch (mode)
            {
                // 40-bit RC4 ignores both flags: metadata is always encrypted and
                // embedded-files-only is off.
                case 0:
                    //STANDARD_ENCRYPTION_40
                    encryptMetadata = true;
                    embeddedFilesOnly = false;
                    keyLength = 40;
                    revision = STANDARD_ENCRYPTION_40;
                    break;
                case 1:
                    // STANDARD_ENCRYPTION_128
                    embeddedFilesOnly = false;
                    // A kl of 0, as from a missing or negative Length, falls back to 128 bits.
                    if (kl > 0)
                        keyLength = kl;
                    else
                        keyLength = 128;
                    revision = STANDARD_ENCRYPTION_128;
                    break;
                case ENCRYPTION_AES_128:
                    keyLength = 128;
                    revision = AES_128;
                    break;
                case ENCRYPTION_AES_256:
                    // AES 256
                    keyLength = 256;
                    keySize = 32;
                    revision = AES_256;
                    break;
                default:
                    throw new Exception("Invalid encryption mode");
            }
        }

        /// <summary>
        /// Computes the expected U value from mkey into userKey. For revisions 3 and 4 this is an
        /// MD5 of pad and documentID followed by RC4 passes; otherwise it is an RC4 encryption of
        /// pad with mkey.
        /// </summary>
        private void SetupUserKey()
        {
            if (revision == STANDARD_ENCRYPTION_128 || revision == AES_128)
            {
                
                thisMd5.BlockUpdate(pad, 0, pad.Length);
                thisMd5.BlockUpdate(documentID, 0, documentID.Length);

                byte[] digest = new byte[thisMd5.GetDigestSize()];
                thisMd5.DoFinal(digest, 0);
                thisMd5.Reset();
                Array.Copy(digest, 0, userKey, 0, 16);
                // Only the first 16 bytes carry the result, so the rest is zeroed and the 16-byte
                // comparison in ReadCryptoMetrics ignores it.
                for (int k = 16; k < 32; ++k)
                    userKey[k] = 0;
                // Runs 20 RC4 passes over the 16 bytes, each keyed with mkey XOR the pass number
                // 0..19. The digest buffer is reused to hold that key, which fits because mkey is
                // at most 16 bytes.
                for (int i = 0; i < 20; i++)
                {
                    for (int j = 0; j < mkey.Length; ++j)
                        digest[j] = (byte)(mkey[j] ^ i);
                    rc4.PrepareARCFOURKey(digest, 0, mkey.Length);
                    rc4.EncryptARCFOUR(userKey, 0, 16);
                }
            }
            else
            {
                rc4.PrepareARCFOURKey(mkey);
                rc4.EncryptARCFOUR(pad, userKey);
            }
        }

        /// <summary>
        /// Builds the per-object key as MD5 of mkey, the object and generation bytes, and for
        /// AES-128 the salt. AES-256 returns at once, so key stays the file key from ReadKey.
        /// </summary>
        public virtual void SetHashKey(int number, int generation)
        {
            if (revision == AES_256)
                return;

            thisMd5.Reset();
            // Little-endian, low 3 bytes of the number and low 2 of the generation: object 10,
            // generation 0 gives 0A 00 00 00 00.
            extra[0] = (byte)number;
            extra[1] = (byte)(number >> 8);
            extra[2] = (byte)(number >> 16);
            extra[3] = (byte)generation;
            extra[4] = (byte)(generation >> 8);

            thisMd5.BlockUpdate(mkey, 0, mkey.Length);
            thisMd5.BlockUpdate(extra, 0, extra.Length);


            if (revision == AES_128)
                thisMd5.BlockUpdate(salt, 0, salt.Length);
            key = new byte[thisMd5.GetDigestSize()];
            thisMd5.DoFinal(key, 0);
            thisMd5.Reset();
            // Capped at 16, the MD5 digest size. A 5-byte mkey gives 10, and a 16-byte mkey gives
            // 21, which becomes 16.
            keySize = mkey.Length + 5;
            if (keySize > 16)
                keySize = 16;

        }

        #region MD5 and RC4 computations

        /// <summary>
        /// Checks the password for revision 5 and sets key to the file key, with a null password
        /// counting as empty. The owner password is tried first, then the user password, and if
        /// neither matches an exception is thrown. It returns true only for the owner password, and
        /// it also sets permissions and encryptMetadata from Perms.
        /// </summary>
        public virtual bool ReadKey(byte[] password)
        {
            if (password == null)
                password = new byte[0];

            byte[] oValue = RaltafenPdfParser.StringToBytes(O);
            byte[] uValue = RaltafenPdfParser.StringToBytes(U);
            byte[] OE_ = RaltafenPdfParser.StringToBytes(OE);
            byte[] UE_ = RaltafenPdfParser.StringToBytes(UE);
            byte[] perms_ = RaltafenPdfParser.StringToBytes(PERMS);

            if (oValue == null || uValue == null || OE_ == null || UE_ == null || perms_ == null)
                throw new Exception("Invalid crypted metrics");
            // O and U must hold at least 48 bytes: hash, validation salt and key salt. OE and UE
            // need at least 32 bytes, and Perms at least 16.
            if (oValue.Length < OU_LENGHT || uValue.Length < OU_LENGHT)
                throw new Exception("Invalid crypted metrics");
            if (OE_.Length < 32 || UE_.Length < 32 || perms_.Length < 16)
                throw new Exception("Invalid crypted metrics");

            byte[] hash;

            IDigest dg = new Sha256Digest();
            // At most the first 127 bytes of the password are hashed.
            dg.BlockUpdate(password, 0, Math.Min(password.Length, 127));
            dg.BlockUpdate(oValue, VALIDATION_SALT_OFFSET, SALT_LENGHT);
            dg.BlockUpdate(uValue, 0, OU_LENGHT);
            hash = new byte[dg.GetDigestSize()];
            dg.DoFinal(hash, 0);

            // Owner check: SHA-256 of the password, O's validation salt and all 48 bytes of U must
            // equal the first 32 bytes of O.
            bool ownerPasswordMatched = RaltafenPdfParser.ByteArrayCompare(hash, oValue, 32);
            if (ownerPasswordMatched)
            {
                // Extract key salt of owner
                dg.BlockUpdate(password, 0, Math.Min(password.Length, 127));
                dg.BlockUpdate(oValue, KEY_SALT_OFFSET, SALT_LENGHT);
                dg.BlockUpdate(uValue, 0, OU_LENGHT);
                dg.DoFinal(hash, 0);
                // The hash keys an AESCipherCBCnoPad that processes OE; the output becomes key.
                AESCipherCBCnoPad aesKey = new AESCipherCBCnoPad(false, hash);
                key = aesKey.ProcessBlock(OE_, 0, OE_.Length);
            }
            else
            {
                // User check: SHA-256 of the password and U's validation salt must equal the first
                // 32 bytes of U. Unlike the owner check, U itself is not hashed in.
                dg.BlockUpdate(password, 0, Math.Min(password.Length, 127));
                dg.BlockUpdate(uValue, VALIDATION_SALT_OFFSET, SALT_LENGHT);
                dg.DoFinal(hash, 0);
                if (!RaltafenPdfParser.ByteArrayCompare(hash, uValue, 32))
                    throw new Exception("Bas user password");

                dg.BlockUpdate(password, 0, Math.Min(password.Length, 127));
                dg.BlockUpdate(uValue, KEY_SALT_OFFSET, SALT_LENGHT);
                dg.DoFinal(hash, 0);
                AESCipherCBCnoPad aesKey = new AESCipherCBCnoPad(false, hash);
                key = aesKey.ProcessBlock(UE_, 0, UE_.Length);
            }

            // decrypt and check coherency (see ISO-32000-2. Page 70)
            AESCipherCBCnoPad aesKey2 = new AESCipherCBCnoPad(false, key);
            byte[] decPerms = aesKey2.ProcessBlock(perms_, 0, perms_.Length);
            if (decPerms == null || decPerms.Length < 12)
                throw new Exception("Invalid crypted metrics");
            // A correct key makes bytes 9..11 read a, d, b. Any other value rejects the password.
            if (decPerms[9] != (byte)'a' || decPerms[10] != (byte)'d' || decPerms[11] != (byte)'b')
                throw new Exception("Bad user password");
            // Read little-endian from bytes 0..3 as an int, then widened: bytes FC FF FF FF give
            // -4, which stays -4 as a long.
            permissions = (decPerms[0] & 0xff) | (decPerms[1] & 0xff) << 8 | (decPerms[2] & 0xff) << 16 | (decPerms[3] & 0xff) << 24;
            // Metadata counts as encrypted only when byte 8 is T.
            encryptMetadata = decPerms[8] == (byte)'T';

            return ownerPasswordMatched;
            
        }

        #endregion

        /// <summary>
        /// Returns exactly 32 bytes. A 5-byte password fills bytes 0..4 and pad[0..26] fills the
        /// rest; a 40-byte password is cut to its first 32 bytes; null gives the bare pad.
        /// </summary>
        private byte[] PadPassword(byte[] userPassword)
        {
            byte[] userPad = new byte[32];
            if (userPassword == null) System.Array.Copy(pad, 0, userPad, 0, 32);
            else
            {
                System.Array.Copy(userPassword, 0, userPad, 0, Math.Min(userPassword.Length, 32));
                if (userPassword.Length < 32)
                    System.Array.Copy(pad, 0, userPad, userPassword.Length, 32 - userPassword.Length);
            }
            return userPad;
        }

        /// <summary>
        /// Depends on revision, so SetCryptoMode must run first. R 3 and 4 re-hash keyLength/8 bytes
        /// 50 times and apply 20 RC4 passes with the key XOR 0..19; R 2 makes one pass with 5 hash
        /// bytes.
        /// </summary>
        private byte[] ComputeOwnerKey(byte[] userPad, byte[] ownerPad)
        {
            MD5Digest digest = new MD5Digest();

            byte[] ownerKey = new byte[32];
            // Hashes the whole ownerPad, which ReadCryptoMetrics supplies as the padded password.
            digest.BlockUpdate(ownerPad, 0, ownerPad.Length);

            byte[] hash = new byte[digest.GetDigestSize()];
            digest.DoFinal(hash, 0);

            if (revision == 3 || revision == 4)
            {
                // A local buffer that shadows the field; the field mkey is not changed here.
                byte[] mkey = new byte[keyLength / 8];

                // only use for the input as many bit as the key consists of
                for (int k = 0; k < 50; ++k)
                {
                    MD5Digest md5_2 = new MD5Digest();
                    // Re-hashes only the first keyLength / 8 bytes of the digest: all 16 for 128
                    // bits, 5 for 40 bits.
                    md5_2.BlockUpdate(hash, 0, mkey.Length);
                    byte[] dg = new byte[md5_2.GetDigestSize()];
                    md5_2.DoFinal(dg, 0);
                    Array.Copy(dg, 0, hash, 0, mkey.Length);
                }
                // The 32 bytes being transformed come from userPad, which ReadCryptoMetrics
                // supplies as the O bytes.
                System.Array.Copy(userPad, 0, ownerKey, 0, 32);

                for (int i = 0; i < 20; ++i)
                {
                    for (int j = 0; j < mkey.Length; ++j)
                        mkey[j] = (byte)(hash[j] ^ i);
                    rc4.PrepareARCFOURKey(mkey);

                    rc4.EncryptARCFOUR(ownerKey);
                }

            }
            else   // revision 2
            {
                // Revision 2 keys RC4 with the first 5 hash bytes and encrypts userPad in one
                // pass.
                rc4.PrepareARCFOURKey(hash, 0, 5);
                rc4.EncryptARCFOUR(userPad, ownerKey);
            }

            return ownerKey;
        }

        /// <summary>
        /// Builds the file key mkey as MD5 of userPad, ownerKey, 4 permission bytes, documentID
        /// and, when metadata is not encrypted, metadataPad, then truncates it to keyLength / 8
        /// bytes. SetCryptoMode must have run first to set keyLength and revision.
        /// </summary>
        void SetupGlobalEncryptionKey(byte[] documentID, byte[] userPad, byte[] ownerKey, long permissions)
        {

            this.ownerKey = ownerKey;

            this.permissions = permissions;

            // keyLength comes from SetCryptoMode: 40 bits for R 2, Length or 128 for R 3 and 4.
            mkey = new byte[keyLength / 8];

            // init md5 object
            thisMd5.Reset();
            thisMd5.BlockUpdate(userPad, 0, userPad.Length);
            thisMd5.BlockUpdate(ownerKey, 0, ownerKey.Length);
            // Only the low 4 bytes of permissions are hashed, low byte first: P = -4 gives FC FF
            // FF FF.
            byte[] pback = new byte[4];
            pback[0] = (byte)permissions;
            pback[1] = (byte)(permissions >> 8);
            pback[2] = (byte)(permissions >> 16);
            pback[3] = (byte)(permissions >> 24);
            thisMd5.BlockUpdate(pback, 0, 4);
            // A null documentID is skipped rather than hashed.
            if (documentID != null)
            {
                thisMd5.BlockUpdate(documentID, 0, documentID.Length);

            }
            if (!encryptMetadata)
            {
                thisMd5.BlockUpdate(metadataPad, 0, metadataPad.Length);

            }
            byte[] hash = new byte[thisMd5.GetDigestSize()];
            thisMd5.DoFinal(hash, 0);

            byte[] digest;
            // Reallocates at the same length, so the hash copy below writes into a zeroed buffer.
            mkey = new byte[mkey.Length];

            System.Array.Copy(hash, 0, mkey, 0, mkey.Length);
            thisMd5.Reset();

            // PDF1.7 : loop 50 more iterations
            if (revision == 3 || revision == 4)
            {
                // Revisions 3 and 4 feed mkey back through MD5 50 more times, keeping keyLength /
                // 8 bytes each round.
                for (int k = 0; k < 50; ++k)
                {
                    MD5Digest md5_2 = new MD5Digest();

                    md5_2.BlockUpdate(mkey, 0, mkey.Length);
                    digest = new byte[md5_2.GetDigestSize()];
                    md5_2.DoFinal(digest, 0);
                    System.Array.Copy(digest, mkey, mkey.Length);
                }
            }
        }


        /// <summary>
        /// Passes key, offset 0, keySize and revision. SetHashKey (or ReadKey for revision 5) must
        /// already have set key and keySize.
        /// </summary>
        public virtual StandardDecryption GetDecryptor()
        {

            return new StandardDecryption(key, 0, keySize, revision);

        }


        /// <summary>
        /// Decrypts one object's data. SetHashKey must run before GetDecryptor because it changes
        /// key and keySize for this object and generation.
        /// </summary>
        public byte[] Decrypt(byte[] input, int objNumber, int genNumber)
        {
            SetHashKey(objNumber, genNumber);
            byte[] temp;
            MemoryStream ms = new MemoryStream();

            StandardDecryption d = GetDecryptor();

            // The output of Update and of Finish is concatenated, and a null result from either is
            // skipped.
            temp = d.Update(input, 0, input.Length);
            if (temp != null)
                ms.Write(temp, 0, temp.Length);
            temp = d.Finish();
            if (temp != null)
                ms.Write(temp, 0, temp.Length);
            return ms.ToArray();
        }

        #endregion

        #region Encryption engines
        /// <summary>
        /// Four bytes of 255, hashed into the file key when encryptMetadata is false.
        /// </summary>
        internal static readonly byte[] metadataPad = new byte[] { (byte)255, (byte)255, (byte)255, (byte)255 };
        #endregion
    }
}
