using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// Defined Name
	/// </summary>
	internal class NAME : XlsBase
	{
		/// <summary>
		/// alyways
		/// </summary>
		internal const byte RECORD_SIZE = 15;

		/// <summary>
		/// Option flags 
		/// </summary>
		internal UInt16 grbit;

		/// <summary>
		/// Keyboard shortcut (function key or control key)
		/// </summary>
		internal byte chKey;

		/// <summary>
		/// Length of name text
		/// </summary>
		internal byte cch;

		/// <summary>
		/// Length of the formula data
		/// </summary>
		internal ushort cce;
		
		/// <summary>
		/// Index to the add-in function table
		/// </summary>
		internal ushort ixals;
		
		/// <summary>
		/// Sheet index, 0 = global (otherwise iSheet + 1)
		/// </summary>
		internal ushort itab;

		/// <summary>
		/// Four byte miscellaneous information
		/// </summary>
		internal byte[] etcs;

		/// <summary>
		/// Name label (only if fBuiltIn = 0)
		/// </summary>
		internal byte[] rgch;

		/// <summary>
		/// ctor
		/// </summary>
		public NAME()
		{
			// Only this constructor allocates etcs. The byte-array constructors rely on SetBytes
			// to create it.
			this.etcs = new byte[4];
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public NAME(byte[] bytes)
		{
			SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public NAME(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal override byte[] GetBytes()
		{
			// Length is the 10 fixed bytes plus the etcs and rgch lengths. With a 6-byte rgch that is 10
			// + 4 + 6 = 20 bytes. GetBuffer returns the whole array, and any byte not written
			// stays zero.
			using (MemoryStream stream = new MemoryStream(new byte[10 + (etcs != null ? etcs.Length : 0) 
																					+ (rgch != null ? rgch.Length : 0)],
									 0, 10 + (etcs != null ? etcs.Length : 0) +  (rgch != null ? rgch.Length : 0), true, true))
			try
			{
				//Option flags 
				stream.Write(BitConverter.GetBytes(this.grbit), 0, 2);
				
				//Keyboard shortcut (function key or control key)
				stream.WriteByte(this.chKey);
				
				//Length of name text
				stream.WriteByte(this.cch);
				
				//Length of the formula data
				stream.Write(BitConverter.GetBytes(this.cce), 0, 2);
				
				//Index to the add-in function table
				stream.Write(BitConverter.GetBytes(this.ixals), 0, 2);
				
				//Sheet index, 0 = global (otherwise iSheet + 1)
				stream.Write(BitConverter.GetBytes(this.itab), 0, 2);
				
				//Four byte miscellaneous information
				foreach (byte miscByte in etcs)
					stream.Write(BitConverter.GetBytes((Int16)miscByte), 0, 1);
				
				//Name label (only if fBuiltIn = 0)
				if ( rgch != null )
				foreach (byte nameByte in rgch)
					stream.Write(BitConverter.GetBytes((Int16)nameByte), 0, 1);

				return stream.GetBuffer();
			}
			catch
			{
				return (null);
			}
		}

		/// <summary>
		/// This writes the fields back in place into data at this.index, in the same order and
		/// widths that SetBytes reads them. Because it is declared with new, it runs only when
		/// called through a NAME reference.
		/// </summary>
		internal new void Update()
		{
			// It does nothing when no source buffer is attached.
			if ( data == null )return;

			int index = this.index;

			//Option flags 
			Array.Copy( BitConverter.GetBytes(this.grbit), 0, data, index, 2);
			index += 2;
				
			
			//Keyboard shortcut (function key or control key)
			data[index++] = this.chKey;
				
				
			//Length of name text
			data[index++] = this.cch;
				
				
			//Length of the formula data
			Array.Copy( BitConverter.GetBytes(this.cce), 0, data, index, 2);
			index += 2;
				
				
			//Index to the add-in function table
			Array.Copy( BitConverter.GetBytes(this.ixals), 0, data, index, 2);
			index += 2;
				
				
			//Sheet index, 0 = global (otherwise iSheet + 1)
			Array.Copy( BitConverter.GetBytes(this.itab), 0, data, index, 2);
			index += 2;
				
				
			//Four byte miscellaneous information
			Array.Copy( etcs, 0, data, index, etcs.Length);
			// After etcs the offset is index + 14, where the name text starts.
			index += etcs.Length;
				
				
			//Name label (only if fBuiltIn = 0)
			Array.Copy( rgch, 0, data, index, rgch.Length);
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
			// The base call runs before parsing. This class never assigns index or data itself,
			// yet Update depends on both.
			base.SetBytes(bytes, index);
			try
			{
				this.grbit = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;


				this.chKey = bytes[index];
				index++;


				this.cch = bytes[index];
				index++;


				this.cce = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;


				this.ixals = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;


				this.itab = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;

				// etcs is always replaced by a fresh 4-byte array.
				this.etcs = new byte[4];
				for (int i = 0; i < etcs.Length; i++)
					this.etcs[i] = bytes[index++];


				// Every byte after the 14 fixed bytes becomes rgch, and cch does not bound it. For
				// example, 20 bytes read from offset 0 give a 6-byte rgch. Dividing by 1 leaves
				// the count unchanged.
				this.rgch = new byte[(bytes.Length - index) / 1];
				for (int i = 0; i < this.rgch.Length; i++)
					this.rgch[i] = bytes[index++];

				return(true);
			}
			catch
			{
				return(false);
			}
		}
	}
}
