using System;
using System.IO;
using System.Security.Cryptography;

namespace PriviRia
{
    /// <summary>
    /// RC4: PrepareARCFOURKey sets the key, each EncryptARCFOUR goes on with the same key stream
    /// (encrypting and decrypting are the same).
    /// </summary>
    public class ARCFOUREncryption
    {
        private byte[] state = new byte[256];
        private int x, y;

        public void PrepareARCFOURKey(byte[] key)
        {
            PrepareARCFOURKey(key, 0, key.Length);
        }

        public void PrepareARCFOURKey(byte[] key, int off, int len)
        {
            for (int i = 0; i < 256; i++) { state[i] = (byte)i; }
            int j = 0;
            for (int i = 0; i < 256; i++)
            {
                j = (j + state[i] + key[off + i % len]) & 255;
                byte t = state[i]; state[i] = state[j]; state[j] = t;
            }
            x = 0; y = 0;
        }

        public void EncryptARCFOUR(byte[] dataIn, int off, int len, byte[] dataOut, int offOut)
        {
            for (int k = 0; k < len; k++)
            {
                x = (x + 1) & 255;
                y = (y + state[x]) & 255;
                byte t = state[x]; state[x] = state[y]; state[y] = t;
                dataOut[offOut + k] = (byte)(dataIn[off + k] ^ state[(state[x] + state[y]) & 255]);
            }
        }

        public void EncryptARCFOUR(byte[] data, int off, int len)
        {
            EncryptARCFOUR(data, off, len, data, off);
        }

        public void EncryptARCFOUR(byte[] dataIn, byte[] dataOut)
        {
            EncryptARCFOUR(dataIn, 0, dataIn.Length, dataOut, 0);
        }

        public void EncryptARCFOUR(byte[] data)
        {
            EncryptARCFOUR(data, 0, data.Length, data, 0);
        }
    }

    /// <summary>
    /// AES in CBC mode with a zero IV and no padding, for whole 16-byte blocks (the revision 5
    /// key and Perms checks).
    /// </summary>
    public class AESCipherCBCnoPad
    {
        private ICryptoTransform transform;

        public AESCipherCBCnoPad(bool forEncrypt, byte[] key)
        {
            Aes aes = Aes.Create();
            aes.Mode = CipherMode.CBC;
            aes.Padding = PaddingMode.None;
            aes.Key = key;
            aes.IV = new byte[16];
            transform = forEncrypt ? aes.CreateEncryptor() : aes.CreateDecryptor();
        }

        public byte[] ProcessBlock(byte[] b, int off, int len)
        {
            return transform.TransformFinalBlock(b, off, len - len % 16);
        }
    }

    /// <summary>
    /// Decrypts one string or stream with its object key: RC4 up to revision 3, AES-CBC for
    /// revisions 4 (AES-128) and 5 (AES-256), where the first 16 bytes of the data are the IV and
    /// the padding is removed at Finish.
    /// </summary>
    public class StandardDecryption
    {
        private ARCFOUREncryption rc4;
        private byte[] key;
        private MemoryStream aesData;

        public StandardDecryption(byte[] key, int off, int len, int revision)
        {
            this.key = new byte[len];
            Array.Copy(key, off, this.key, 0, len);
            if (revision == PdfEncryptionMetrics.AES_128 || revision == PdfEncryptionMetrics.AES_256)
            {
                aesData = new MemoryStream();
            }
            else
            {
                rc4 = new ARCFOUREncryption();
                rc4.PrepareARCFOURKey(this.key);
            }
        }

        public byte[] Update(byte[] b, int off, int len)
        {
            if (aesData != null) { aesData.Write(b, off, len); return null; }
            byte[] res = new byte[len];
            rc4.EncryptARCFOUR(b, off, len, res, 0);
            return res;
        }

        public byte[] Finish()
        {
            if (aesData == null) { return null; }
            byte[] data = aesData.ToArray();
            if (data.Length < 32) { return new byte[0]; }
            using (Aes aes = Aes.Create())
            {
                aes.Mode = CipherMode.CBC;
                aes.Padding = PaddingMode.None;
                aes.Key = key;
                byte[] iv = new byte[16];
                Array.Copy(data, iv, 16);
                aes.IV = iv;
                byte[] res = aes.CreateDecryptor().TransformFinalBlock(data, 16, (data.Length - 16) / 16 * 16);
                int pad = res[res.Length - 1];
                if (pad < 1 || pad > 16) { pad = 0; }
                Array.Resize(ref res, res.Length - pad);
                return res;
            }
        }
    }
}
