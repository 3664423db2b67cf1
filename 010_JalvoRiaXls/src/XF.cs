/*
 * Converts a 20-byte cell format record to fields and back, and copies it onto another instance.
 * SetBytes reads five words (ifnt through cIndent), then the single bytes dgLeftRight and
 * dgTopBottom, then four words (icvLeftRight through icvPattern), advancing a cursor from the
 * start offset. GetBytes writes the same eleven values in the same order into a fixed 20-byte
 * buffer. A third constructor sets all eleven fields from arguments without any byte array.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// XF レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class XF : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 20;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>XFレコードを表すクラス</para>
		/// <para>
		/// 番地0-1（ワード）フォント レコードの FONT のインデックス。
		/// </para>
		/// <para>
		/// 番地2-3（ワード）番号書式レコードの FORMAT のインデックス<br/>
		/// </para>
		/// </summary>
		internal ushort ifnt;
		internal ushort ifmt;
		internal ushort fStyle;
		internal ushort alc;
		internal ushort cIndent;
		internal byte dgLeftRight;
		internal byte dgTopBottom;
		internal ushort icvLeftRight;
		internal ushort icvTopBottom;
		internal ushort fls;
		/// <summary>
		/// All eleven fields start at 0 for a new instance.
		/// </summary>
		internal ushort icvPattern;

		public XF()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// XF構造体を表す。bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">XF構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public XF(byte[] bytes)
		{
			// The result of SetBytes is dropped, so a short array leaves a partly filled record
			// with no signal.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// XF構造体を表す
		/// </summary>
		/// <param name="bytes">XF構造体に対応付けるバイト配列</param>
		/// <param name="index">XF構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public XF(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		/// <summary>
		/// Arguments map one to one onto the fields in layout order, with the parameter clndent
		/// filling cIndent. index is not set here.
		/// </summary>
		public XF(ushort ifnt,ushort ifmt,ushort fStyle,ushort alc,ushort clndent,byte dgLeftRight,byte dgTopBottom,ushort icvLeftRight,ushort icvTopBottom,ushort fls,ushort icvPattern)
		{
			this.ifnt = ifnt;
			this.ifmt = ifmt;
			this.fStyle = fStyle;
			this.alc = alc;
			this.cIndent = clndent;
			this.dgLeftRight = dgLeftRight;
			this.dgTopBottom = dgTopBottom;
			this.icvLeftRight = icvLeftRight;
			this.icvTopBottom = icvTopBottom;
			this.fls = fls;
			this.icvPattern = icvPattern;
		}
		//-------------------------------------------------------
		// br:XFレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The layout is 5 words (0-9), 2 bytes (10 and 11) and 4 words (12-19), 20 bytes in
			// all, so the fixed buffer is filled exactly.
			using(MemoryStream stream = new MemoryStream(new byte[20],0,20,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(ifnt),0,2);
					stream.Write(BitConverter.GetBytes(ifmt),0,2);
					stream.Write(BitConverter.GetBytes(this.fStyle),0,2);
					stream.Write(BitConverter.GetBytes(alc),0,2);
					stream.Write(BitConverter.GetBytes(cIndent),0,2);
					// These two are single bytes written with WriteByte, so the next word starts
					// at offset 12.
					stream.WriteByte(this.dgLeftRight);
					stream.WriteByte(this.dgTopBottom);
					stream.Write(BitConverter.GetBytes(icvLeftRight),0,2);
					stream.Write(BitConverter.GetBytes(icvTopBottom),0,2);
					stream.Write(BitConverter.GetBytes(fls),0,2);
					stream.Write(BitConverter.GetBytes(icvPattern),0,2);
					return stream.GetBuffer();
				}
				catch{return null;}
			}
		}
		//-------------------------------------------------------
		// br:bytesから要素をセットしたかどうか
		//-------------------------------------------------------
		internal override bool SetBytes(byte[] bytes)
		{
			return SetBytes(bytes,0);
		}
		//-------------------------------------------------------
		// br:bytesから要素をセットしたかどうか
		//-------------------------------------------------------
		internal override bool SetBytes(byte[] bytes, int index)
		{
			// Stores the start offset; for index 100, ifnt is read at 100 and icvPattern at 118.
			this.index = index;
			try
			{
				ifnt = XlsBitConverter.ToUInt16(bytes,index);		index += 2;
				ifmt = XlsBitConverter.ToUInt16(bytes,index);		index += 2;
				fStyle = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				alc = XlsBitConverter.ToUInt16(bytes,index);		index += 2;
				cIndent = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				// The post-increment moves the cursor one byte per field; an array that ends here
				// throws, and the method returns false.
				this.dgLeftRight = bytes[index++];
				this.dgTopBottom = bytes[index++];
				icvLeftRight = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				icvTopBottom = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				fls = XlsBitConverter.ToUInt16(bytes,index);		index += 2;
				// If this read fails, the ten fields before it keep their new values and only
				// icvPattern stays as it was.
				icvPattern = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref XF destination)
		{
			// Copies all eleven values; the destination's index is left as it was.
			destination.ifnt = ifnt;
			destination.ifmt = ifmt;
			destination.fStyle = fStyle;
			destination.alc = alc;
			destination.cIndent = cIndent;
			destination.dgLeftRight = dgLeftRight;
			destination.dgTopBottom = dgTopBottom;
			destination.icvLeftRight = icvLeftRight;
			destination.icvTopBottom = icvTopBottom;
			destination.fls = fls;
			destination.icvPattern = icvPattern;
		}
	}
}
