using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// 接続箇所ルール.
	/// </summary>
	internal class FConnectorRule : XlsBase
	{
		/// <summary>
		/// The record is six 32-bit fields, 6 × 4 = 24 bytes.
		/// </summary>
		internal const byte RECORD_SIZE = 24;

		/// <summary>
		/// SpContainer rule identifier
		/// </summary>
		internal UInt32 ruid;

		/// <summary>
		/// SpContainer identifier for the first connected shape in this connector
		/// </summary>
		internal UInt32 spidA;

		/// <summary>
		/// SpContainer identifier for the second connected shape in this connector
		/// </summary>
		internal UInt32 spidB;

		/// <summary>
		/// SpContainer identifier for this connector rule
		/// </summary>
		internal UInt32 spidC;

		/// <summary>
		/// Connection index in the shape for the first connected shape in this connector
		/// (Quadrant from 0 to 3)
		/// </summary>
		internal UInt32 cptiA;

		/// <summary>
		/// Connection index in the shape for the second connected shape in this connector
		/// (Quadrant from 0 to 3)
		/// </summary>
		internal UInt32 cptiB;

		/// <summary>
		/// ctor
		/// </summary>
		public FConnectorRule()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public FConnectorRule(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public FConnectorRule(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// The argument here is only the initial capacity. ToArray returns exactly the 24 bytes
			// written.
			using (MemoryStream stream = new MemoryStream(FConnectorRule.RECORD_SIZE))
			try
			{
		
				stream.Write(BitConverter.GetBytes(this.ruid), 0, 4);
				stream.Write(BitConverter.GetBytes(this.spidA), 0, 4);
				stream.Write(BitConverter.GetBytes(this.spidB), 0, 4);
				stream.Write(BitConverter.GetBytes(this.spidC), 0, 4);
				stream.Write(BitConverter.GetBytes(this.cptiA), 0, 4);
				stream.Write(BitConverter.GetBytes(this.cptiB), 0, 4);
				

				return stream.ToArray();
			}
			catch
			{
				return (null);
			}
		}

		/// <summary>
		/// This rewrites all six fields into data at this.index, in the same order and widths that
		/// SetBytes reads them. Because it is declared with new, it runs only through an
		/// FConnectorRule reference.
		/// </summary>
		internal new void Update()
		{
			// It does nothing when no source buffer is attached.
			if ( data == null ) return;

			int index = this.index;

			Array.Copy(BitConverter.GetBytes(this.ruid), 0, data, index, 4);
			index += 4;
			
			Array.Copy(BitConverter.GetBytes(this.spidA), 0, data, index, 4);
			index += 4;
			
			Array.Copy(BitConverter.GetBytes(this.spidB), 0, data, index, 4);
			index += 4;
			
			Array.Copy(BitConverter.GetBytes(this.spidC), 0, data, index, 4);
			index += 4;
			
			Array.Copy(BitConverter.GetBytes(this.cptiA), 0, data, index, 4);
			index += 4;
			
			Array.Copy(BitConverter.GetBytes(this.cptiB), 0, data, index, 4);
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
			// null returns false. This method does not call the base; it stores the buffer and
			// start offset itself so that Update writes back to the same place.
			if ( bytes == null )return(false);

			this.data = bytes;
			this.index = index;
			
			try
			{
				this.ruid = XlsBitConverter.ToUInt32(bytes, index);
				index += 4;

				this.spidA = XlsBitConverter.ToUInt32(bytes, index);
				index += 4;

				this.spidB = XlsBitConverter.ToUInt32(bytes, index);
				index += 4;

				this.spidC = XlsBitConverter.ToUInt32(bytes, index);
				index += 4;

				this.cptiA = XlsBitConverter.ToUInt32(bytes, index);
				index += 4;

				// This is the last field, so index is not advanced.
				this.cptiB = XlsBitConverter.ToUInt32(bytes, index);

				return(true);
			}
			catch
			{
				// A record shorter than 24 bytes ends here, and fields already read keep their new
				// values.
				return(false);
			}
		}
	}
}
