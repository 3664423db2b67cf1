using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// Array Formuler data
	/// </summary>
	internal class ARRAY : XlsBase
	{
		/// <summary>
		/// The fixed part ahead of the formula is 2+2+1+1+2+4+2 = 14 bytes. GetBytes adds
		/// rgce.Length to that, so a 5-byte formula gives a 19-byte record.
		/// </summary>
		internal const byte RECORD_SIZE = 14;

		/// <summary>
		/// Array range, first row
		/// </summary>
		internal ushort rwFirst;
		/// <summary>
		/// Array range, last row
		/// </summary>
		internal ushort rwLast;
		/// <summary>
		/// Array range, first column
		/// </summary>
		internal byte colFirst;
		/// <summary>
		/// Array range, last column
		/// </summary>
		internal byte colLast;


		/// <summary>
		/// Option flags (see below)
		/// </summary>
		internal Int16 grbit;

		/// <summary>
		/// Not used
		/// </summary>
		internal Int32 chn;

		/// <summary>
		/// Size of the formula data
		/// </summary>
		internal Int16 cce;

		/// <summary>
		/// Formula data
		/// </summary>
		internal byte[] rgce;

		/// <summary>
		/// ctor
		/// </summary>
		public ARRAY()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public ARRAY(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public ARRAY(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// The buffer is allocated at exactly the record length and is publicly visible, so
			// GetBuffer returns just the record bytes. rgce must be set before this is called.
			using (MemoryStream stream = new MemoryStream(new byte[ARRAY.RECORD_SIZE +rgce.Length ], 0, ARRAY.RECORD_SIZE 
																									  +rgce.Length, true, true))
			try
			{
				//Array range, first row
				stream.Write(BitConverter.GetBytes(this.rwFirst), 0, 2);

				//Array range, last row
				stream.Write(BitConverter.GetBytes(this.rwLast), 0, 2);

				//Array range, first column
				stream.WriteByte(this.colFirst);

				//Array range, last column
				stream.WriteByte(this.colLast);


				//Option flags (see below)
				stream.Write(BitConverter.GetBytes(this.grbit), 0, 2);

				//Not used
				stream.Write(BitConverter.GetBytes(this.chn), 0, 4);

				//Size of the formula data
				stream.Write(BitConverter.GetBytes((Int16)this.cce), 0, 2);

				//Formula data
				stream.Write(this.rgce, 0, rgce.Length);

				return stream.GetBuffer();
			}
			catch
			{
				// Any failure while writing yields null rather than an exception, so callers must
				// check for null.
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
			// The start offset is kept in the field. The local index then walks through the fields
			// in file order.
			this.index = index;
			try
			{
				this.rwFirst = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.rwLast = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.colFirst = bytes[index];
				index++;

				this.colLast = bytes[index];
				index++;


				this.grbit = XlsBitConverter.ToInt16(bytes,index);
				index += 2;


				this.chn = XlsBitConverter.ToInt32(bytes,index);
				index += 4;


				// cce is signed. A negative value makes the array size below negative, which
				// throws, and the method then returns false.
				this.cce = XlsBitConverter.ToInt16(bytes,index);
				index += 2;

				// The formula length is cce clamped to the bytes remaining, so a short record
				// gives a shorter rgce instead of failing. For example, cce 20 with 12 bytes left
				// copies 12 bytes.
				this.rgce = new byte[Math.Min(cce,bytes.Length-index)];
				Array.Copy(bytes,index,rgce,0,Math.Min(cce,bytes.Length-index));

				return(true);
			}
			catch
			{
				// Fields read before the failure keep their new values.
				return(false);
			}
		}
	}
}
