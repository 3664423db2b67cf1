using System;
using System.IO;
using System.Text;
using System.Drawing;

namespace JalvoRia.Xls
{
	/// <summary>
	/// Selectionレコードデータ
	/// </summary>
	internal class SELECTION : XlsBase
	{
		/// <summary>
		/// The fixed part is 1+2+2+2+2 = 9 bytes, and each range adds 6. Two ranges give 21 bytes.
		/// </summary>
		internal const byte RECORD_SIZE = 9;


		/// <summary>
		/// ActivePane / 1=Active Pnane is the upper one
		/// / 2 = Active Pane is the lower one
		/// / 3 = Active Pane is the left one
		/// / 0 = Active Pane is the right one
		/// </summary>
		internal byte pnn;

		/// <summary>
		/// Index to a row in the reference list of the Active cell
		/// </summary>
		internal UInt16 rwAct;

		/// <summary>
		/// Index to a column in the reference list of the Active Cell
		/// </summary>
		internal UInt16 colAct;

		/// <summary>
		/// index to the active cell in this cell ref list
		/// </summary>
		internal UInt16 irefAct;

		/// <summary>
		/// Number of cell ranges in list
		/// </summary>
		internal UInt16 cref;


		/// <summary>
		/// Cell ranges (x = Column, width = Column count, y = Row, height = Row Count)
		/// </summary>
		internal Rectangle[] rgref;

		/// <summary>
		/// ctor
		/// </summary>
		public SELECTION()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public SELECTION(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public SELECTION(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// Size follows rgref.Length, while cref is written separately as stored.
			using (MemoryStream stream = new MemoryStream(new byte[SELECTION.RECORD_SIZE+6*rgref.Length], 0, SELECTION.RECORD_SIZE+6*rgref.Length, true, true))
			try
			{
				stream.WriteByte(this.pnn);          

				stream.Write(BitConverter.GetBytes(this.rwAct), 0, 2);

				stream.Write(BitConverter.GetBytes(this.colAct), 0, 2);

				stream.Write(BitConverter.GetBytes(this.irefAct), 0, 2);

				stream.Write(BitConverter.GetBytes(this.cref), 0, 2);

				for (int i=0; i < rgref.Length; i++)
				{
					// Per range the order is row, second row value, column, second column value.
					// Columns are cast to byte, so anything above 255 keeps only its low 8 bits.
					stream.Write(BitConverter.GetBytes((ushort)(rgref[i].Y)), 0, 2);
					stream.Write(BitConverter.GetBytes((ushort)(rgref[i].Height)), 0, 2);
					stream.WriteByte((byte)(rgref[i].X));
					stream.WriteByte((byte)(rgref[i].Width));
				}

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
		/// バイト列設定
		/// </summary>
		/// <param name="bytes">設定バイト列</param>
		/// <param name="index">開始位置</param>
		/// <returns>設定成功有無</returns>
		internal override bool SetBytes(byte[] bytes, int index)
		{
			this.index = index;
			try
			{
				this.pnn = bytes[index]; index++;

				this.rwAct = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.colAct = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.irefAct = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.cref = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				// The range count is taken from the remaining bytes divided by 6, not from cref.
				// Up to 5 leftover bytes are ignored. For example, 22 bytes from offset 0 give (22
				// - 9) / 6 = 2 ranges.
				rgref = new Rectangle[(bytes.Length-index)/6];
				for (int i = 0; i < rgref.Length; i++, index += 6)
				{
					rgref[i].Y = XlsBitConverter.ToUInt16(bytes,index);
					// Height and Width hold the second row and column values exactly as read, with
					// no subtraction.
					rgref[i].Height = XlsBitConverter.ToUInt16(bytes,index + 2);
					rgref[i].X = bytes[index + 4];
					rgref[i].Width = bytes[index + 5];
				}

				return(true);
			}
			catch
			{
				return(false);
			}
		}
	}
}
