// Stands in for TemporaryFile of the JalvoRia.Xls engine (WMFGzip's work files): a uniquely named file in the
// given folder (the system temp folder when none is given), deleted again by Dispose.
using System;
using System.IO;

namespace JalvoRia.Xls
{
	internal class TemporaryFile : IDisposable
	{
		private readonly string folder;
		private string fileName;
		private FileStream file;

		public TemporaryFile(string temporaryPath)
		{
			folder = string.IsNullOrEmpty(temporaryPath) ? Path.GetTempPath() : temporaryPath;
		}

		/// <summary>ファイルを作る。closeFile が true なら作ってすぐ閉じる（他の処理が名前で開く）、false なら Write 用に開いておく</summary>
		public void Create(bool closeFile)
		{
			fileName = Path.Combine(folder, "JR" + Guid.NewGuid().ToString("N") + ".tmp");
			file = new FileStream(fileName, FileMode.CreateNew, FileAccess.Write);
			if (closeFile) Close();
		}

		public string GetFileName() { return fileName; }

		public void Write(byte[] data, int length) { file.Write(data, 0, length); }

		public void Close()
		{
			if (file != null) { file.Dispose(); file = null; }
		}

		public void Dispose()
		{
			Close();
			if (fileName != null && File.Exists(fileName)) File.Delete(fileName);
			fileName = null;
		}
	}
}
