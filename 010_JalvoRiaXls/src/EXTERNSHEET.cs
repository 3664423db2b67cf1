using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// External sheet names
	/// </summary>
	internal class EXTERNSHEET : XlsBase
	{
		/// <summary>
		/// There is a 2-byte count ahead of the entries, and each XTI adds 6 bytes. Three entries
		/// give 2 + 18 = 20 bytes.
		/// </summary>
		internal const byte RECORD_SIZE = 2;

		/// <summary>
		/// This is written back as stored. It is not recomputed from rgXTI.Length.
		/// </summary>
		internal UInt16 cXTI;

		internal XTI[] rgXTI;

		/// <summary>
		/// ctor
		/// </summary>
		public EXTERNSHEET()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public EXTERNSHEET(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public EXTERNSHEET(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// Size follows rgXTI.Length, not cXTI.
			using (MemoryStream stream = new MemoryStream(new byte[EXTERNSHEET.RECORD_SIZE+6*rgXTI.Length], 0, EXTERNSHEET.RECORD_SIZE+6*rgXTI.Length, true, true))
			try
			{
				stream.Write(BitConverter.GetBytes(this.cXTI), 0, 2);

				foreach (XTI xti in this.rgXTI)
				{
					stream.Write(BitConverter.GetBytes(xti.iSUPBOOK), 0, 2);
					stream.Write(BitConverter.GetBytes(xti.itabFirst), 0, 2);
					stream.Write(BitConverter.GetBytes(xti.itabLast), 0, 2);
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
		///  バイト列設定
		/// </summary>
		/// <param name="bytes">設定バイト列</param>
		/// <param name="index">開始位置</param>
		/// <returns>設定成功有無</returns>
		internal override bool SetBytes(byte[] bytes, int index)
		{
			this.index = index;
			try
			{
				//Number of XTI structures in rgXTI
				this.cXTI = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				// A count of 0 gives an empty array and a 2-byte record. A count larger than the
				// data makes a read throw, which returns false and leaves rgXTI partly filled.
				// Entries are filled field by field here rather than through XTI.SetBytes.
				this.rgXTI = new XTI[this.cXTI];
				for (int i = 0; i < cXTI; i++)
				{
					this.rgXTI[i] = new XTI();

					//Index into the supbooks collection
					this.rgXTI[i].iSUPBOOK = XlsBitConverter.ToUInt16(bytes,index);
					index += 2;

					//First sheet index in the collection
					this.rgXTI[i].itabFirst = XlsBitConverter.ToUInt16(bytes,index);
					index += 2;
					
					//Last sheet index in the collection
					this.rgXTI[i].itabLast = XlsBitConverter.ToUInt16(bytes,index);
					index += 2;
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
