using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// Text Object
	/// </summary>
	internal class TXO : XlsBase
	{
		/// <summary>
		/// alyways
		/// </summary>
		internal const byte RECORD_SIZE = 18;

		/// <summary>
		/// Option flags 
		/// </summary>
		internal UInt16 grbit;

		/// <summary>
		/// Text reading order 
		/// </summary>
		internal Int16 rot;

		/// <summary>
		/// These six bytes between rot and cchText are kept as read, so a read followed by a write
		/// gives them back unchanged.
		/// </summary>
		internal byte[] rsv = new byte[6];
		
		/// <summary>
		/// Length of text (in bytes) in first continue record
		/// </summary>
		internal Int16 cchText;

		/// <summary>
		/// This field sits at offsets 12 and 13 of the record.
		/// </summary>
		internal Int16 cbRuns;
		
		internal byte[] rsv2 = new byte[4];

		/// <summary>
		/// ctor
		/// </summary>
		public TXO()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public TXO(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public TXO(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// The layout totals 18 bytes: grbit 2, rot 2, rsv 6, cchText 2, cbRuns 2, rsv2 4.
			using (MemoryStream stream = new MemoryStream(new byte[TXO.RECORD_SIZE], 0, TXO.RECORD_SIZE, true, true))
			try
			{
				//Option flags 
				stream.Write(BitConverter.GetBytes(this.grbit), 0, 2);

				//Text reading order 
				stream.Write(BitConverter.GetBytes(this.rot), 0, 2);

				// Each byte is widened only to use BitConverter. Writing one byte keeps the low
				// byte on a little-endian host.
				foreach (byte b in rsv)
					stream.Write(BitConverter.GetBytes((Int16)b), 0, 1);

				//Length of text (in bytes) in first continue record
				stream.Write(BitConverter.GetBytes(this.cchText), 0, 2);

				stream.Write(BitConverter.GetBytes(this.cbRuns), 0, 2);

				foreach (byte b in rsv2)
					stream.Write(BitConverter.GetBytes((Int16)b), 0, 1);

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
				this.grbit = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;


				this.rot = XlsBitConverter.ToInt16(bytes, index);
				index += 2;


				// This copies into the existing rsv array. Input that is too short throws, and the
				// method returns false.
				Array.Copy(bytes, index, rsv, 0, rsv.Length);
				index += rsv.Length;


				this.cchText = XlsBitConverter.ToInt16(bytes, index);
				index += 2;


				this.cbRuns = XlsBitConverter.ToInt16(bytes, index);
				index += 2;


				// This is the last field, so index is not advanced.
				Array.Copy(bytes, index, rsv2, 0, rsv2.Length);
				return(true);
			}
			catch
			{
				return(false);
			}
		}
	}
}
