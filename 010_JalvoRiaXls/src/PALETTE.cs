using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// Color Palette Definition
	/// </summary>
	internal class PALETTE : XlsBase
	{
		/// <summary>
		/// The record is a 2-byte ccv followed by a fixed 256-byte block, 258 bytes in all.
		/// </summary>
		internal const short RECORD_SIZE = 258;

		/// <summary>
		/// パレットDB数
		/// </summary>
		internal UInt16 ccv;

		/// <summary>
		/// The block is always 256 bytes, whatever ccv says.
		/// </summary>
		internal byte[] rgch = new byte[256];

		/// <summary>
		/// ctor
		/// </summary>
		public PALETTE()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public PALETTE(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public PALETTE(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			using (MemoryStream stream = new MemoryStream(new byte[PALETTE.RECORD_SIZE], 0, PALETTE.RECORD_SIZE, true, true))
			try
			{
				//パレットDB数
				stream.Write(BitConverter.GetBytes(this.ccv), 0, 2);

				stream.Write(this.rgch, 0, rgch.Length);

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
				//ccv
				this.ccv = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;

				// At most 256 bytes are copied, and ccv does not limit this. Shorter input leaves
				// the rest of rgch as it was, which starts as zeros.
				Array.Copy(bytes,index,rgch,0,Math.Min(rgch.Length,bytes.Length-index));
				
				return(true);
			}
			catch
			{
				return(false);
			}
		}
	}
}
