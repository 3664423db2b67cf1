// Stands in for JalvoRia.Ole.OleStorage, the OLE compound-file base of 010's XlsStorage (the "Workbook" stream of
// an .xls). The compound file itself is read and written by NPOI's POIFS; the stream being read or written is
// held in memory (Seek/ReadStream/WriteStream work on it) and goes into the compound file on CloseStream.
// StgOpenStorage/CLSIDFromString/WriteClassStg keep the ole32 names and forms XlsStorage calls, done on POIFS.
using System;
using System.IO;
using System.Runtime.InteropServices.ComTypes;
using NPOI.POIFS.FileSystem;

namespace JalvoRia.Ole
{
	/// <summary>複合ファイルのストレージ（IStorage の使う部分）</summary>
	public interface IStorage
	{
		void CreateStream(string name, int mode, int reserved1, int reserved2, out OleStream stream);
		void Stat(out STATSTG statstg, int flag);
		void DestroyElement(string name);
	}

	/// <summary>ストレージ内のストリーム（メモリー上に持ち、閉じるときストレージへ書く）</summary>
	public class OleStream
	{
		internal string Name;
		internal MemoryStream Data = new MemoryStream();
		internal bool Written;
	}

	/// <summary>NPOI の POIFS で読み書きする複合ファイル</summary>
	internal class PoifsStorage : IStorage
	{
		internal readonly string FileName;
		internal readonly POIFSFileSystem Fs;

		internal PoifsStorage(string fileName, POIFSFileSystem fs) { FileName = fileName; Fs = fs; }

		/// <summary>
		/// The mode and reserved arguments are ignored, so an existing name never makes this fail,
		/// while COM's IStorage.CreateStream fails on an existing element unless STGM_CREATE is
		/// given.
		/// </summary>
		public void CreateStream(string name, int mode, int reserved1, int reserved2, out OleStream stream)
		{
			stream = new OleStream { Name = name, Written = true };
		}

		public void Stat(out STATSTG statstg, int flag)
		{
			statstg = new STATSTG { pwcsName = Path.GetFileName(FileName), type = 1 };
		}

		public void DestroyElement(string name)
		{
			// A missing name is passed over silently, where COM's DestroyElement reports
			// STG_E_FILENOTFOUND.
			if (Fs.Root.HasEntry(name)) Fs.Root.GetEntry(name).Delete();
		}

		/// <summary>ストリームを複合ファイルへ入れる</summary>
		internal void Put(OleStream stream)
		{
			if (Fs.Root.HasEntry(stream.Name)) Fs.Root.GetEntry(stream.Name).Delete();
			stream.Data.Position = 0;
			Fs.Root.CreateDocument(stream.Name, stream.Data);
		}

		internal void Save()
		{
			using (var file = new FileStream(FileName, FileMode.Create, FileAccess.Write)) Fs.WriteFileSystem(file);
		}
	}

	public class OleStorage
	{
		[Flags]
		public enum STGM
		{
			READ = 0x0, WRITE = 0x1, READWRITE = 0x2, SHARE_DENY_NONE = 0x40, SHARE_DENY_READ = 0x30,
			SHARE_DENY_WRITE = 0x20, SHARE_EXCLUSIVE = 0x10, CREATE = 0x1000, TRANSACTED = 0x10000,
		}

		protected internal IStorage storage;
		protected internal OleStream stream;

		/// <summary>複合ファイルを開く（0 = 成功）</summary>
		internal static int StgOpenStorage(string name, IStorage priority, STGM mode, IntPtr snbExclude, uint reserved, out IStorage storage)
		{
			storage = null;
			// Every failure gives -1, and the mode, priority and exclusion arguments are ignored;
			// ole32's StgOpenStorage returns the specific HRESULT and keeps the file open under
			// the requested share mode.
			try
			{
				using (var file = new FileStream(name, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
					storage = new PoifsStorage(name, new POIFSFileSystem(file));
				return 0;
			}
			catch (Exception) { return -1; }
		}

		internal static int CLSIDFromString(string text, out Guid clsid)
		{
			// A malformed string throws FormatException here, where ole32's CLSIDFromString
			// returns CO_E_CLASSSTRING.
			clsid = new Guid(text);
			return 0;
		}

		internal static int WriteClassStg(IStorage storage, Guid clsid)
		{
			((PoifsStorage)storage).Fs.Root.StorageClsid = new NPOI.Util.ClassID(clsid.ToString("B").ToUpperInvariant());
			return 0;
		}

		/// <summary>新しい複合ファイルを作る（書き出しは CloseStorage）</summary>
		internal virtual bool CreateStorage(string name)
		{
			storage = new PoifsStorage(name, new POIFSFileSystem());
			return true;
		}

		internal virtual bool OpenStorage(string name)
		{
			return StgOpenStorage(name, null, STGM.READ | STGM.SHARE_DENY_WRITE, IntPtr.Zero, 0, out storage) == 0;
		}

		/// <summary>ストリームを読むために開く</summary>
		internal bool OpenStream(string name)
		{
			var fs = ((PoifsStorage)storage).Fs;
			if (!fs.Root.HasEntry(name)) return false;
			stream = new OleStream { Name = name };
			using (var input = fs.CreateDocumentInputStream(name)) input.CopyTo(stream.Data);
			stream.Data.Position = 0;
			return true;
		}

		/// <summary>ストリームの内容をメモリーに置く（OpenStream で読み込み済み）</summary>
		internal bool LoadMemory() { return stream != null; }

		internal long Length { get { return stream == null ? 0 : stream.Data.Length; } }

		/// <summary>先頭へ移動する</summary>
		internal long Seek() { return Seek(0, 0); }

		internal long Seek(long offset) { return Seek(offset, 0); }

		/// <param name="origin">0 = 先頭から、1 = 現在位置から、2 = 末尾から</param>
		/// <returns>移動後の位置（失敗は -1）</returns>
		internal long Seek(long offset, int origin)
		{
			if (stream == null) return -1;
			long pos = origin == 1 ? stream.Data.Position + offset : origin == 2 ? stream.Data.Length + offset : offset;
			if (pos < 0) return -1;
			stream.Data.Position = pos;
			return pos;
		}

		internal long Seek(long offset, SeekOrigin origin) { return Seek(offset, (int)origin); }

		/// <returns>読み込んだバイト数</returns>
		internal int ReadStream(byte[] buffer, int length)
		{
			if (stream == null) return 0;
			return stream.Data.Read(buffer, 0, Math.Min(length, buffer.Length));
		}

		internal int ReadStream(byte[] buffer, uint length) { return ReadStream(buffer, (int)length); }

		internal int WriteStream(byte[] buffer, int length)
		{
			stream.Data.Write(buffer, 0, length);
			stream.Written = true;
			return length;
		}

		/// <summary>ストリームを閉じる（書いたストリームは複合ファイルへ入れる）</summary>
		internal void CloseStream()
		{
			if (stream != null && stream.Written && storage != null) { ((PoifsStorage)storage).Put(stream); dirty = true; }
			stream = null;
		}

		/// <param name="commit">true: 変更をファイルへ書き出す</param>
		internal void CloseStorage(bool commit)
		{
			CloseStream();
			var poifs = storage as PoifsStorage;
			if (commit && poifs != null && dirty) poifs.Save();
			storage = null;
			dirty = false;
		}

		/// <summary>複合ファイルへ書いたストリームがある</summary>
		private bool dirty;
	}
}
