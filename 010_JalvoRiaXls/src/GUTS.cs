using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// The Size of Row and Column Gutter
	/// </summary>
	internal class GUTS : XlsBase
	{
		/// <summary>
		/// The record is four 16-bit fields, 2 × 4 = 8 bytes.
		/// </summary>
		internal const byte RECORD_SIZE = 8;

		/// <summary>
		/// Width of the area to display row level outline symbols
		/// </summary>
		internal UInt16 dxRowGut;

		/// <summary>
		/// Height of the area to display column level outline symbols
		/// </summary>
		internal UInt16 dyColGut;

		/// <summary>
		/// Number of visible row level outline symbols + 1
		/// </summary>
		internal UInt16 iRowLevelMac;
		
		/// <summary>
		/// Number of visible column level outline symbols + 1
		/// </summary>
		internal UInt16 iColLevelMac;

		/// <summary>
		/// ctor
		/// </summary>
		public GUTS()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public GUTS(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public GUTS(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// The buffer is exactly 8 bytes, so GetBuffer returns only the record.
			using (MemoryStream stream = new MemoryStream(new byte[GUTS.RECORD_SIZE], 0, GUTS.RECORD_SIZE, true, true))
			try
			{
				//Width of the area to display row level outline symbols
				stream.Write(BitConverter.GetBytes(this.dxRowGut), 0, 2);

				//Height of the area to display column level outline symbols
				stream.Write(BitConverter.GetBytes(this.dyColGut), 0, 2);

				//Number of visible row level outline symbols + 1
				stream.Write(BitConverter.GetBytes(this.iRowLevelMac), 0, 2);

				//Number of visible column level outline symbols + 1
				stream.Write(BitConverter.GetBytes(this.iColLevelMac), 0, 2);

				return stream.GetBuffer();
			}
			catch
			{
				return (null);
			}
		}

		/// <summary>
		/// バイト列設定
		/// </summary>
		/// <param name="bytes">設定バイト列</param>
		/// <returns>設定成功有無</returns>
		internal override bool SetBytes(byte[] bytes)
		{
			return(SetBytes(bytes,0));
		}

				
		/// <summary>
		///  バイト列設定
		/// </summary>
		/// <param name="bytes">設定バイト列</param>
		/// <param name="index">開始位置</param>
		/// <returns>設定成功有無</returns>
		internal override bool SetBytes(byte[] bytes, int index)
		{
			// The start offset is stored directly here, without the base call that NAME and XTI
			// make.
			this.index = index;
			try
			{
				this.dxRowGut = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;

				this.dyColGut = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;

				this.iRowLevelMac = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;

				// This is the last field, so index is not advanced.
				this.iColLevelMac = XlsBitConverter.ToUInt16(bytes, index);
			
				return(true);
			}
			catch
			{
				// A record shorter than 8 bytes ends here, and fields already read keep their new
				// values.
				return(false);
			}
		}


		/// <summary>
		/// other GUTS
		/// </summary>
		internal void CopyTo(ref GUTS destination)
		{
			// All four values are copied, and the destination's buffer state is untouched.
			destination.dxRowGut = this.dxRowGut;
			destination.dyColGut = this.dyColGut;
			destination.iRowLevelMac = this.iRowLevelMac;
			destination.iColLevelMac = this.iColLevelMac;
		}
	}
}
