/*
 * Holds a block of data in raw and gzip-compressed form and converts between the two through
 * temporary files, using the GZio API of the zlib port. The Load and Save methods move either form
 * between a file and memory, keeping a size alongside each array. RawToGzp compresses rawData into
 * gzpData, and GzpToRaw decompresses gzpData into rawData; both create their temporary files with
 * temporaryPath. Methods return 0 on success and negative codes on failure.
 */
using System.IO;
using JalvoRia.ExcelCreator;
using JalvoRia.Compression.Libs.zlib;

namespace JalvoRia.Xls
{
    class WMFGzip
    {
        /// <summary>
        /// The sizes are kept apart from the arrays; the Save and conversion methods check them
        /// before use.
        /// </summary>
        internal uint rawDataSize = 0;
        internal uint gzpDataSize = 0;

        internal byte[] rawData = null;
        internal byte[] gzpData = null;
        
        /// <summary>
        /// Passed to every TemporaryFile; it stays null with the parameterless constructor.
        /// </summary>
        private string temporaryPath = null;

        public WMFGzip()
        {
        }
        public WMFGzip(string path)
        {
            temporaryPath = path;
        }
        internal int LoadRawFile(string fileName)
        {
            try
            {
                using(FileStream fileStream = new FileStream(fileName, FileMode.Open, FileAccess.Read))
                {
                    rawDataSize = (uint)fileStream.Length;
                    rawData = new byte[rawDataSize];
                    // The array is sized from the file length and filled with a single Read call.
                    fileStream.Read(rawData, 0, (int)rawDataSize);
                }
            }
            catch
            {
                return -1;
            }
            return 0;
        }
        internal int LoadGzpFile(string fileName)
        {
            try
            {
                using(FileStream fileStream = new FileStream(fileName, FileMode.Open, FileAccess.Read))
                {
                    gzpDataSize = (uint)fileStream.Length;
                    gzpData = new byte[gzpDataSize];
                    fileStream.Read(gzpData, 0, (int)gzpDataSize);
                }
            }
            catch
            {
                return -1;
            }
            return 0;
        }

        internal int SaveRawFile(string fileName)
        {
            // Returns -1 and writes nothing when there is no raw data.
            if(rawData == null || rawDataSize < 1)
            {
                return -1;
            }
            try
            {
                // FileMode.Create replaces any existing file.
                using(FileStream fileStream = new FileStream(fileName, FileMode.Create, FileAccess.Write))
                {
                    fileStream.Write(rawData, 0, (int)rawDataSize);
                }
            }
            catch
            {
                return -1;
            }
            return 0;
        }
        internal int SaveGzpFile(string fileName)
        {
            if(gzpData == null || gzpDataSize < 1)
            {
                return -1;
            }
            try
            {
                using(FileStream fileStream = new FileStream(fileName, FileMode.Create, FileAccess.Write))
                {
                    fileStream.Write(gzpData, 0, (int)gzpDataSize);
                }
            }
            catch
            {
                return -1;
            }
            return 0;
        }
        internal int RawToGzp(byte[] data)
        {
            if(rawData == null || rawDataSize < 1)
            {
                return -1;
            }
            // The raw bytes are written through gzwrite to a temporary file, and that file is then
            // read back as gzpData.
            TemporaryFile tmp1 = new TemporaryFile(temporaryPath);
            tmp1.Create(true);
            string fileName = tmp1.GetFileName();

            GZio zlib = new GZio();
            gz_stream stream = zlib.gzopen(fileName, "wb");
            if(stream == null)
            {
                return -2;
            }
            int status = zlib.gzwrite(stream, rawData, (uint)rawDataSize);
            zlib.gzclose(stream);

            // The returned code comes from loading the compressed file.
            status = this.LoadGzpFile(fileName);

            tmp1.Dispose();
            return status;
        }

        internal int GzpToRaw()
        {
            if(gzpData == null || gzpDataSize < 1)
            {
                return -1;
            }
            TemporaryFile tmp1 = new TemporaryFile(temporaryPath);
            tmp1.Create(false);
            // gzopen works on a file name, so the compressed bytes are written out and the file
            // closed first.
            tmp1.Write(gzpData, (int)gzpDataSize);
            tmp1.Close();
            string fileName = tmp1.GetFileName();

            GZio zlib = new GZio();
            gz_stream stream = zlib.gzopen(fileName, "rb");
            if(stream == null)
            {
                return -2;
            }
            int bytesRead;
            byte[] buffer = new byte[1024];

            // Decompressed output goes to a second temporary file, copied in 1024-byte pieces
            // until gzread returns 0 or less.
            TemporaryFile tmp2 = new TemporaryFile(temporaryPath);
            tmp2.Create(true);
            string fileOut = tmp2.GetFileName();
            using(FileStream fp = new FileStream(fileOut, FileMode.OpenOrCreate, FileAccess.Write))
            {
                if(fp == null)
                {
                    zlib.gzclose(stream);
                    return -3;
                }
                while((bytesRead = zlib.gzread(stream, ref buffer, (uint)buffer.Length)) > 0)
                {
                    try
                    {
                        fp.Write(buffer, 0, bytesRead);
                    }
                    catch
                    {
                        // A write failure ends the copy, and whatever was written so far is then
                        // loaded.
                        break;
                    }
                }
            }
            zlib.gzclose(stream);

            // Returns the load status of the decompressed file; both temporary files are disposed
            // afterwards.
            int status = this.LoadRawFile(fileOut);

            tmp1.Dispose();
            tmp2.Dispose();
            return status;
        }
    }
}
