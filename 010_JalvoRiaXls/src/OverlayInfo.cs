/*
 * Serializes overlay settings into a 1025-byte block: two 512-byte zero-padded UTF-16 name areas
 * followed by one byte for isOverWrite. A null name leaves its area all zero.
 */
using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{

	/// <summary>
	/// Excel搭載時のオーバレイフォーム設定
	/// </summary>
	internal class OverlayInfo
	{
		/// <summary>
		/// レコード長さ
		/// </summary>
		internal const UInt16 RECORD_SIZE = 1025;

		internal const UInt16 MAX_PATH = 512;

		/// <summary>
		/// オーバーレイファイル名
		/// </summary>
		internal string fileName;

		/// <summary>
		/// 背景テンプレートファイル名
		/// </summary>
		internal string templateFileName;


		/// <summary>
		/// オーバーレイで上書き可能か
		/// </summary>
		internal bool isOverWrite;


		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal byte[] GetBytes()
		{
			using (MemoryStream stream = new MemoryStream(OverlayInfo.RECORD_SIZE))
			try
			{
				byte[] fileName = new byte[512];
				byte[] bytes = null;
				if ( this.fileName != null )
				{
					// A name over 256 characters encodes to more than 512 bytes, so Array.Copy
					// throws and the catch returns null.
					bytes = Encoding.Unicode.GetBytes(this.fileName);
					Array.Copy(bytes,fileName,bytes.Length);
					bytes = null;
				}
				stream.Write(fileName,0,fileName.Length);
				fileName = null;
				fileName = new byte[512];
				if ( this.templateFileName != null )
				{
					bytes = Encoding.Unicode.GetBytes(this.templateFileName);
					Array.Copy(bytes,fileName,bytes.Length);
					bytes = null;
				}
				stream.Write(fileName,0,fileName.Length);


				// BitConverter.GetBytes(bool) yields one byte, 1 for true and 0 for false.
				stream.Write(BitConverter.GetBytes(isOverWrite), 0, 1);


				// ToArray returns only the 512 + 512 + 1 = 1025 bytes written.
				return stream.ToArray();
			}
			catch
			{
				return (null);
			}
		}
	}
}
