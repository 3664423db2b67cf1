// Stands in for JalvoRia.Compression.Libs.zlib (a zlib port) as far as 010 uses it: ZOutputStream (zlib-format
// deflate into a stream, for compressed metafile BLIPs) and GZio/gz_stream (gzip files, for WMFGzip). Both hand
// the work on to System.IO.Compression; the zlib header (RFC 1950) and Adler-32 trailer are added here.
using System;
using System.IO;
using System.IO.Compression;

namespace JalvoRia.Compression.Libs.zlib
{
	/// <summary>zlib 形式（RFC 1950）で圧縮して書き込むストリーム</summary>
	public class ZOutputStream : Stream
	{
		private readonly Stream output;
		private DeflateStream deflate;
		private uint adlerA = 1, adlerB = 0;

		/// <param name="level">圧縮レベル（-1 = 既定）</param>
		public ZOutputStream(Stream output, int level)
		{
			this.output = output;
			output.WriteByte(0x78);
			output.WriteByte(0x9C);
			deflate = new DeflateStream(output, level == 0 ? CompressionLevel.NoCompression : CompressionLevel.Optimal, true);
		}

		public override void Write(byte[] buffer, int offset, int count)
		{
			for (int i = offset; i < offset + count; i++)
			{
				adlerA = (adlerA + buffer[i]) % 65521;
				adlerB = (adlerB + adlerA) % 65521;
			}
			deflate.Write(buffer, offset, count);
		}

		public override void Flush() { deflate.Flush(); }

		public override void Close()
		{
			if (deflate != null)
			{
				deflate.Dispose();
				deflate = null;
				uint adler = (adlerB << 16) | adlerA;
				output.WriteByte((byte)(adler >> 24));
				output.WriteByte((byte)(adler >> 16));
				output.WriteByte((byte)(adler >> 8));
				output.WriteByte((byte)adler);
				output.Flush();
			}
			base.Close();
		}

		public override bool CanRead { get { return false; } }
		public override bool CanSeek { get { return false; } }
		public override bool CanWrite { get { return true; } }
		public override long Length { get { throw new NotSupportedException(); } }
		public override long Position { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
		public override int Read(byte[] buffer, int offset, int count) { throw new NotSupportedException(); }
		public override long Seek(long offset, SeekOrigin origin) { throw new NotSupportedException(); }
		public override void SetLength(long value) { throw new NotSupportedException(); }
	}

	/// <summary>gzopen が返す gzip ファイルのハンドル</summary>
	public class gz_stream
	{
		internal FileStream file;
		internal GZipStream gzip;
	}

	/// <summary>gzip ファイルの読み書き（zlib の gzopen/gzread/gzwrite/gzclose）</summary>
	public class GZio
	{
		/// <param name="mode">"rb" = 読み込み、"wb" = 書き込み</param>
		/// <returns>開けなければ null</returns>
		public gz_stream gzopen(string path, string mode)
		{
			try
			{
				bool write = mode.IndexOf('w') >= 0;
				var s = new gz_stream();
				s.file = write ? new FileStream(path, FileMode.Create, FileAccess.Write) : new FileStream(path, FileMode.Open, FileAccess.Read);
				s.gzip = new GZipStream(s.file, write ? CompressionMode.Compress : CompressionMode.Decompress);
				return s;
			}
			catch (IOException) { return null; }
			catch (UnauthorizedAccessException) { return null; }
		}

		/// <returns>書き込んだバイト数（失敗は 0）</returns>
		public int gzwrite(gz_stream file, byte[] buf, uint len)
		{
			try { file.gzip.Write(buf, 0, (int)len); return (int)len; }
			catch (IOException) { return 0; }
		}

		/// <returns>読み込んだバイト数（終端は 0、失敗は -1）</returns>
		public int gzread(gz_stream file, ref byte[] buf, uint len)
		{
			try { return file.gzip.Read(buf, 0, (int)Math.Min(len, (uint)buf.Length)); }
			catch (InvalidDataException) { return -1; }
			catch (IOException) { return -1; }
		}

		public int gzclose(gz_stream file)
		{
			if (file == null || file.gzip == null) return -1;
			file.gzip.Dispose();
			file.file.Dispose();
			file.gzip = null;
			return 0;
		}
	}
}
