using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// External Reference Structure
	/// </summary>
	internal class XTI : XlsBase
	{
		/// <summary>
		/// Fixed Length
		/// </summary>
		internal const byte RECORD_SIZE = 6;

		/// <summary>
		/// Index into supbooks collection (this is possitive index)
		/// </summary>
		internal UInt16 iSUPBOOK;

		/// <summary>
		/// First sheet index in a collection of sheets of a supbook 
		/// </summary>
		internal UInt16 itabFirst;
		
		/// <summary>
		/// Last sheet index in a collection of sheets of a supbook 
		/// </summary>
		internal UInt16 itabLast;

		/// <summary>
		/// ctor
		/// </summary>
		public XTI()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public XTI(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public XTI(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// ctor
		/// </summary>
		public XTI(UInt16 iSUPBOOK, UInt16 itabFirst, UInt16 itabLast)
		{
			this.iSUPBOOK = iSUPBOOK;
			this.itabFirst = itabFirst;
			this.itabLast = itabLast;
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// The record is three 2-byte values, iSUPBOOK, itabFirst and itabLast, for 6 bytes in
			// all.
			using (MemoryStream stream = new MemoryStream(new byte[XTI.RECORD_SIZE], 0, XTI.RECORD_SIZE, true, true))
			try
			{
				//Index into the supbooks collection
				stream.Write(BitConverter.GetBytes(this.iSUPBOOK), 0, 2);

				//First sheet index in the collection
				stream.Write(BitConverter.GetBytes(this.itabFirst), 0, 2);

				//Last sheet index in the collection
				stream.Write(BitConverter.GetBytes(this.itabLast), 0, 2);

				return stream.GetBuffer();
			}
			catch
			{
				return (null);
			}
		}

		/// <summary>
		/// Only itabFirst and itabLast are written back. iSUPBOOK in data keeps the value it had
		/// when read.
		/// </summary>
		internal new void Update()
		{
			if ( data == null )return;

			int index = this.index;

			// This skips iSUPBOOK, so itabFirst lands at index + 2 and itabLast at index + 4.
			index += 2;


			//First sheet index in the collection
			Array.Copy( BitConverter.GetBytes(this.itabFirst), 0, data, index, 2);
			index += 2;
			
			
			//Last sheet index in the collection
			Array.Copy( BitConverter.GetBytes(this.itabLast), 0, data, index, 2);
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
			// The base call comes first, as in NAME. This class does not assign index or data
			// itself, and Update depends on both.
			base.SetBytes(bytes, index);
			try
			{

				this.iSUPBOOK = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.itabFirst = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				// This is the last field, so index is not advanced.
				this.itabLast = XlsBitConverter.ToUInt16(bytes,index);

				return(true);
			}
			catch
			{
				return(false);
			}
		}

		/// <summary>
		/// other XTI
		/// </summary>
		/// <param name="destination"></param>
		internal void CopyTo(ref XTI destination)
		{
			// Only the three values are copied, and the destination's buffer state is left alone.
			// The fields are written on the passed object.
			destination.iSUPBOOK = this.iSUPBOOK;
			destination.itabFirst = this.itabFirst;
			destination.itabLast = this.itabLast;
		}
	}
}
