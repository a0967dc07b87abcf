/*
 * Keeps large grids of ints and long byte arrays on disk, split into chunks. Each chunk is backed
 * by its own temporary file under a base path. Reads and writes load a whole chunk into memory on
 * first touch. A queue of at most three loaded chunks per container flushes the oldest one when a
 * fourth is touched, writing it back only if it changed. Terminate, also run by the finalizer,
 * deletes the chunk files without saving cached data.
 */
using System;
using System.IO;
using System.Collections.Generic;



namespace PelsaZa {
    public class pixelField {

        public int[] histo;
        private int width, height;
        private pixelFieldChunk[] chunks;
        private int lastChunk, chunkHeight;
        private List<int> lastChunkList;
        private const int granularity = 1000000;
        private string basePath;

        public pixelField(int x, int y, string _basePath) {

            basePath = _basePath;

            width = x;
            height = y;
            lastChunk = -1;

            // Example: x=2000, y=1500 gives N=3,000,000, so N_CHUNKS=4 and chunkHeight=1+375=376.
            // The 4×376=1504 rows cover all 1500, and each chunk spans the full width.
            int N = x * y;
            int N_CHUNKS = 1 + N / pixelField.granularity;
            chunkHeight = 1 + y / N_CHUNKS;

            chunks = new pixelFieldChunk[N_CHUNKS];
            for(int i = 0; i < N_CHUNKS; i++)
                chunks[i] = new pixelFieldChunk(x, chunkHeight, _basePath);

            lastChunkList = new List<int>();
        }

        ~pixelField() {
            Terminate();
        }
        public int GetPixel(int x, int y) {

            // GetSegment also rewrites y into the chunk's local row. For example, y=800 with
            // chunkHeight 376 gives chunk 2, row 48.
            lastChunk = this.GetSegment(ref y);

            this.SegmentsUpdate(lastChunk);

            return chunks[lastChunk].GetPixel(x, y);
        }
        public void SetPixel(int x, int y, int value) {

            lastChunk = this.GetSegment(ref y);

            this.SegmentsUpdate(lastChunk);

            chunks[lastChunk].SetPixel(x, y, value);
        }

        private int GetSegment(ref int y) {

            int segment = y / chunkHeight;
            y = y - segment * chunkHeight;

            return segment;
        }
        /// <summary>
        /// The queue keeps the order of first load, not of last use. Touching a loaded chunk again
        /// does not move it, so the chunk flushed is the one loaded earliest.
        /// </summary>
        private void SegmentsUpdate(int newSegment) {
            if (lastChunkList.IndexOf(newSegment) == -1) {

                lastChunkList.Add(newSegment);

                if (lastChunkList.Count > 3) {
                    chunks[lastChunkList[0]].CacheFlush();
                    lastChunkList.RemoveAt(0);
                }
            }
        }
        /// <summary>
        /// The early return on null chunks makes a second call, such as the finalizer after an
        /// explicit call, do nothing. Unsaved cache changes are discarded.
        /// </summary>
        public void Terminate() {

            if (chunks == null)
                return;

            foreach(pixelFieldChunk c in chunks) {

                if (c != null) {
                    if (File.Exists(c.fileName))
                        File.Delete(c.fileName);
                    c.pixels = null;
                }
                else
                    Console.WriteLine("Null chunk found in PelsaZa.pixelFields.Terminate()");
            }

            chunks = null;
            System.GC.Collect();
        }
    }

    /// <summary>
    /// Its file holds big-endian 32-bit values in row order, j outer and i inner. The file is sized
    /// for height+1 rows, while the cache decodes only height rows.
    /// </summary>
    public class pixelFieldChunk {

        public string fileName;
        public int rowOffset, width, height;
        public bool cacheIsRead, cacheIsDirty;
        public int[,] pixels;

        public pixelFieldChunk(int w, int h, string baseName) {

            width = w;
            height = h;

            // Four bytes per int: w=3, h=2 gives 3×3×4=36 zero bytes.
            byte[] zeros = new byte[(w * (h+1)) << 2];

            fileName = Path.Combine(baseName, "raltafenMmf-" + Guid.NewGuid().ToString() + ".bin");

            File.Create(fileName).Close();
            File.WriteAllBytes(fileName, zeros);

            this.cacheIsDirty = false;
            this.cacheIsRead = false;

        }
        /// <summary>
        /// Decodes four bytes per value, high byte first. For example, 00 00 01 02 gives 258. A
        /// high byte of 128 or more gives a negative int, which DataWrite's shifts encode back to
        /// the same bytes.
        /// </summary>
        private void DataRead() {
            
            Byte[] bytes;
            bytes = File.ReadAllBytes(fileName);

            pixels = new int[this.width, this.height];

            int n = 0;
            int v;

            for(int j = 0; j < this.height; j++) 

                for(int i = 0; i < this.width; i++) {
                    
                    v = bytes[n] << 24;
                    v = v + (bytes[n + 1] << 16);
                    v = v + (bytes[n + 2] << 8);
                    v = v + bytes[n + 3];
                    
                    pixels[i, j] = v;

                    n += 4;


                }

        }
        private void DataWrite() {

            Byte[] bytes = new byte[(width * (height + 1)) << 2];

            int n = 0;

            for(int j = 0; j < this.height; j++)

                for(int i = 0; i < this.width; i++) {

                    int v = pixels[i, j];

                    bytes[n] = (byte) (v >> 24);
                    bytes[n + 1] = (byte) ((v >> 16) & 255);
                    bytes[n + 2] = (byte) ((v >> 8) & 255);
                    bytes[n + 3] = (byte) (v & 255);

                    n += 4;

                }

            File.WriteAllBytes(this.fileName, bytes);

        }
        public void SetPixel(int x, int y, int value) {

            // The whole chunk loads on first access. If the file is gone, the write is ignored,
            // and GetPixel returns 0 in the same case.
            if (!this.cacheIsRead) {
                if (!File.Exists(fileName))
                    return;
                this.DataRead();
                this.cacheIsRead = true;
            }

            this.pixels[x, y] = value;

            this.cacheIsDirty = true;
        }
        public int GetPixel(int x, int y) {

            if (!this.cacheIsRead) {
                if (!File.Exists(fileName))
                    return 0;
                this.DataRead();
                this.cacheIsRead = true;
            }

            return pixels[x, y];
        }
        /// <summary>
        /// Writes changes back but keeps the cache loaded, unlike CacheFlush.
        /// </summary>
        public void CacheWrite() {
            if (this.cacheIsRead == true && this.cacheIsDirty == true)
                this.DataWrite();
            this.cacheIsDirty = false;
        }
        /// <summary>
        /// Frees the cache by swapping in an empty array and forcing a collection. The next access
        /// reloads the file.
        /// </summary>
        public void CacheFlush() {

            if (this.cacheIsRead) {

                if (this.cacheIsDirty) 
                    this.DataWrite();

                pixels = new Int32[0, 0];
                System.GC.Collect();
            }

            this.cacheIsDirty = false;
            this.cacheIsRead = false;

        }

        /// <summary>
        /// Reports bytes held in memory, using the file size, and only while the chunk is loaded.
        /// </summary>
        public int MemorySpace() {
            if (this.cacheIsRead)
                return (width * (height + 1)) << 2;
            return 0;
        }
    }

    public class linearByteBuffer {

        public int length;
        public const int granularity = 1000000;

        private int lastChunk, chunkLength;
        private List<int> lastChunkList;
        private linearBufferChunk[] chunks;
        private string basePath;

        public linearByteBuffer(int l, string _basePath) {

            basePath = _basePath;

            length = l;
            lastChunk = -1;

            // Example: l=2,500,000 gives 3 chunks of 1+833,333=833,334 bytes each. Together they
            // cover 2,500,002 positions, at least l.
            int N_CHUNKS = 1 + l / linearByteBuffer.granularity;
            chunkLength = 1 + l / N_CHUNKS;

            chunks = new linearBufferChunk[N_CHUNKS];
            for(int i = 0; i < N_CHUNKS; i++)
                chunks[i] = new linearBufferChunk(chunkLength, _basePath);

            lastChunkList = new List<int>();
        }

        ~linearByteBuffer() {
            Terminate();
        }
        public byte GetByte(int y) {

            lastChunk = this.GetSegment(ref y);

            this.SegmentsUpdate(lastChunk);

            return chunks[lastChunk].ReadValue( y);
        }
        public void SetByte(int y, byte value) {

            lastChunk = this.GetSegment(ref  y);

            this.SegmentsUpdate(lastChunk);

            chunks[lastChunk].WriteValue(value,  y);
        }
        private void SegmentsUpdate(int newSegment) {
            if (lastChunkList.IndexOf(newSegment) == -1) {

                lastChunkList.Add(newSegment);

                if (lastChunkList.Count > 3) {
                    chunks[lastChunkList[0]].CacheFlush();
                    lastChunkList.RemoveAt(0);
                }
            }
        }
        private int GetSegment(ref int y) {

            int segment = y / chunkLength;
            y = y - segment * chunkLength;

            return segment;
        }
        public void Terminate() {

            if (chunks == null)
                return;

            foreach(linearBufferChunk c in chunks) {

                if (File.Exists(c.fileName))
                    File.Delete(c.fileName);

                c.cache = null;
            }

            chunks = null;
            System.GC.Collect();
        }

        /// <summary>
        /// Same length gives the same chunk count, so chunk n maps to chunk n. A loaded cache is
        /// used in place of the file so that unflushed edits are copied too. The copy gets new
        /// files under the same base path.
        /// </summary>
        public linearByteBuffer clone() {
            linearByteBuffer LB = new linearByteBuffer(this.length, this.basePath);

            byte[] segment;
            int n = 0;

            foreach (linearBufferChunk lb in this.chunks) {
                segment = lb.cacheIsRead ? lb.cache : lb.ReadSegment();
                LB.chunks[n].SetSegment(segment);
                n++;
            }

            return LB;
        }
    }
    public class linearBufferChunk {

        public string fileName;
        public int bufferOffset, lenght;
        public bool cacheIsRead, cacheIsDirty;
        public byte[] cache;

        /// <summary>
        /// The file starts as l zero bytes, and the cache is always the whole file once loaded.
        /// </summary>
        public linearBufferChunk(int l, string baseName) {

            fileName = Path.Combine(baseName, "raltafenMmf-" + Guid.NewGuid().ToString() + ".bin");

            File.Create(fileName).Close();
            File.WriteAllBytes(fileName, new byte[l]);

            this.cacheIsDirty = false;
            this.cacheIsRead = false;

        }
        public void WriteValue(byte value, int pos) {

            if (!this.cacheIsRead) {

                if (!File.Exists(this.fileName))
                    return;
                
                this.cache = File.ReadAllBytes(this.fileName);
                this.cacheIsRead = true;
            }

            this.cache[pos] = value;
            this.cacheIsDirty = true;
        }
        public byte ReadValue(int pos) {

            if (!this.cacheIsRead) {

                if (!File.Exists(this.fileName))
                    return 0;

                this.cache = File.ReadAllBytes(this.fileName);
                this.cacheIsRead = true;
            }

            return this.cache[pos];
        }
        /// <summary>
        /// Unlike pixelFieldChunk.CacheFlush, this replaces the cache and forces a collection even
        /// when nothing was loaded.
        /// </summary>
        public void CacheFlush() {

            if (this.cacheIsRead == true && this.cacheIsDirty == true)
                File.WriteAllBytes(this.fileName, this.cache);

            this.cache = new byte[0];
            System.GC.Collect();

            this.cacheIsDirty = false;
            this.cacheIsRead = false;

        }
        public byte[] ReadSegment() {

            return File.ReadAllBytes(this.fileName);

        }
        /// <summary>
        /// Writes the file directly. If a cache is loaded, it is replaced by a copy and marked
        /// dirty, so a later flush writes the same bytes again.
        /// </summary>
        public void SetSegment(byte[] segment) {

           File.WriteAllBytes(this.fileName, segment);

            if (this.cacheIsRead) {
                this.cache = (byte[])segment.Clone();
                this.cacheIsDirty = true;
            }

        }
    }
}
