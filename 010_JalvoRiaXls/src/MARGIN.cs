/*
 * Holds four page margins, each stored as an 8-byte double in its own record class, plus a MARGIN
 * container that reads, writes and copies all four together. Each single class reads one double at
 * a start offset, writes it into a fixed 8-byte buffer and copies it onto another instance. MARGIN
 * does not derive from XlsBase. It lays out Left, Right, Top and Bottom back to back in 32 bytes
 * and reads the doubles straight into the num fields rather than through each part's SetBytes. A
 * new instance holds -1 in num until a value is read or assigned.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-------------------------------------------------------
	// 左余白
	//-------------------------------------------------------
	/// <summary>
	/// LeftMARGIN レコードクラスです。
	/// </summary>
	internal class LEFTMARGIN : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 8;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		internal double num = -1;

		/// <summary>
		/// Leaves num at -1, which GetBytes writes as the double -1.0 unless a value is set first.
		/// </summary>
		public LEFTMARGIN()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// LEFTMARGIN構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">LEFTMARGIN構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public LEFTMARGIN(byte[] bytes)
		{
			// The bool from SetBytes is discarded, so a null or short array leaves num at -1 with
			// no signal to the caller.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// LEFTMARGIN構造体を表す
		/// </summary>
		/// <param name="bytes">LEFTMARGIN構造体に対応付けるバイト配列</param>
		/// <param name="index">LEFTMARGIN構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public LEFTMARGIN(byte[] bytes,int index)
		{
			// The given offset is stored in index before the read.
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:LEFTMARGINレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The fixed 8-byte stream holds exactly one double, and GetBuffer hands back that same
			// array.
			using(MemoryStream stream = new MemoryStream(new byte[8],0,8,true,true))
			{
				try
				{
					// BitConverter.GetBytes(double) yields the eight bytes of the IEEE 754 value
					// in the machine's byte order.
					stream.Write(BitConverter.GetBytes(num),0,8);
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
			// The field records the start offset; nothing beyond the eight bytes of num is read.
			this.index = index;
			try
			{
				// BitConverter throws for a null array, an index out of range, or fewer than eight
				// bytes from index. Each of these ends in the catch as false, with num unchanged.
				num = BitConverter.ToDouble(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref LEFTMARGIN destination)
		{
			// Copies only num; destination must already exist, because only its field is assigned.
			destination.num = num;
		}
	}
	//-------------------------------------------------------
	// 右余白
	//-------------------------------------------------------
	/// <summary>
	/// RightMARGIN レコードクラスです。
	/// </summary>
	internal class RIGHTMARGIN : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 8;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		internal double num = -1;
		/// <summary>
		/// Same layout and default as LEFTMARGIN: num starts at -1.
		/// </summary>
		public RIGHTMARGIN() : base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// RIGHTMARGIN構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">RIGHTMARGIN構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public RIGHTMARGIN(byte[] bytes)
		{
			// As with the other margins, a failed read is not reported and num keeps -1.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// RIGHTMARGIN構造体を表す
		/// </summary>
		/// <param name="bytes">RIGHTMARGIN構造体に対応付けるバイト配列</param>
		/// <param name="index">RIGHTMARGIN構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public RIGHTMARGIN(byte[] bytes,int index)
		{
			// index records the offset passed in, just as for the left margin.
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:RIGHTMARGINレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The buffer fits one double; any longer write would throw and return null.
			using(MemoryStream stream = new MemoryStream(new byte[8],0,8,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(num),0,8);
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
			this.index = index;
			try
			{
				// Reads eight bytes at index; on a short array the exception is caught and the
				// method returns false.
				num = BitConverter.ToDouble(bytes,index);		
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref RIGHTMARGIN destination)
		{
			// Copies the value only; destination.index is left as it was.
			destination.num = num;
		}
	}
	//-------------------------------------------------------
	// 上余白
	//-------------------------------------------------------
	/// <summary>
	/// TopMARGIN レコードクラスです。
	/// </summary>
	internal class TOPMARGIN : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 8;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		internal double num = -1;
		/// <summary>
		/// num starts at -1 here too and keeps it until read or assigned.
		/// </summary>
		public TOPMARGIN()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// TOPMARGIN構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">TOPMARGIN構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public TOPMARGIN(byte[] bytes)
		{
			// A false result from SetBytes is not checked, so num may stay -1.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// TOPMARGIN構造体を表す
		/// </summary>
		/// <param name="bytes">TOPMARGIN構造体に対応付けるバイト配列</param>
		/// <param name="index">TOPMARGIN構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public TOPMARGIN(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:TOPMARGINレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			using(MemoryStream stream = new MemoryStream(new byte[8],0,8,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(num),0,8);
					// Returns the 8-byte backing array, which MARGIN.GetBytes copies into its own
					// 32-byte buffer.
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
			this.index = index;
			try
			{
				// Reads the double at index; for index 16 that is bytes 16 to 23.
				num = BitConverter.ToDouble(bytes,index);		
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref TOPMARGIN destination)
		{
			destination.num = num;
		}
	}
	//-------------------------------------------------------
	// 下余白
	//-------------------------------------------------------
	/// <summary>
	/// BottomMARGIN レコードクラスです。
	/// </summary>
	internal class BOTTOMMARGIN : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 8;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		internal double num = -1;
		/// <summary>
		/// Starts with num at -1, like the other three margin classes.
		/// </summary>
		public BOTTOMMARGIN()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// BOTTOMMARGIN構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">BOTTOMMARGIN構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public BOTTOMMARGIN(byte[] bytes)
		{
			// A false result on a short array is discarded here.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// BOTTOMMARGIN構造体を表す
		/// </summary>
		/// <param name="bytes">BOTTOMMARGIN構造体に対応付けるバイト配列</param>
		/// <param name="index">BOTTOMMARGIN構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public BOTTOMMARGIN(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:BOTTOMMARGINレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// Fixed 8-byte stream, so exactly one double fits.
			using(MemoryStream stream = new MemoryStream(new byte[8],0,8,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(num),0,8);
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
			this.index = index;
			try
			{
				// For an array of exactly 8 bytes only index 0 succeeds. Any larger index makes
				// BitConverter throw, and the method returns false.
				num = BitConverter.ToDouble(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref BOTTOMMARGIN destination)
		{
			destination.num = num;
		}
	}
	//-------------------------------------------------------
	// 余白
	//-------------------------------------------------------
	/// <summary>
	/// MARGINレコードクラスです。
	/// </summary>
	internal class MARGIN
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 32;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		internal LEFTMARGIN Left = new LEFTMARGIN();
		/// <summary>
		/// The four parts are created with the container. CopyTo and GetBytes dereference all four,
		/// so none may be set to null.
		/// </summary>
		internal RIGHTMARGIN Right = new RIGHTMARGIN();
		internal TOPMARGIN Top = new TOPMARGIN();
		internal BOTTOMMARGIN Bottom = new BOTTOMMARGIN();
		//-------------------------------------------------------
		/// <summary>
		/// bw:インスタンスをdestinationにコピーします
		/// </summary>
		//-------------------------------------------------------
		internal void CopyTo(ref MARGIN destination)
		{
			// Each call passes the destination's field by ref but only assigns its num. The
			// destination therefore keeps its own part objects, updated in place rather than
			// shared with this instance.
			Left.CopyTo(ref destination.Left);
			Right.CopyTo(ref destination.Right);
			Top.CopyTo(ref destination.Top);
			Bottom.CopyTo(ref destination.Bottom);
		}
		//-------------------------------------------------------
		/// <summary>
		/// // br:MARGINレコードのバイト表現を返します。
		/// </summary>
		//-------------------------------------------------------
		internal byte[] GetBytes()
		{
			// The 32-byte buffer takes four doubles in order: Left at 0-7, Right at 8-15, Top at
			// 16-23 and Bottom at 24-31. These match the offsets SetBytes reads.
			using(MemoryStream stream = new MemoryStream(new byte[32],0,32,true,true))
			{
				try
				{
					// If a part's GetBytes returned null, Write throws and the whole result
					// becomes null rather than a partial buffer.
					stream.Write(Left.GetBytes(),0,8);
					stream.Write(Right.GetBytes(),0,8);
					stream.Write(Top.GetBytes(),0,8);
					stream.Write(Bottom.GetBytes(),0,8);
					return stream.GetBuffer();
				}
				catch{return null;}
			}
		}
		//-------------------------------------------------------
		// br:bytesから要素をセットしたかどうか
		//-------------------------------------------------------
		internal bool SetBytes(byte[] bytes)
		{
			// Reads from offset 0, so the array must hold at least 32 bytes.
			return SetBytes(bytes,0);
		}
		//-------------------------------------------------------
		// br:bytesから要素をセットしたかどうか
		//-------------------------------------------------------
		internal bool SetBytes(byte[] bytes, int index)
		{
			// Unlike the single margin classes, this sets no index field; it only fills the four
			// num values.
			try
			{
				// For index 0 the values come from bytes 0, 8, 16 and 24. If the array ends early,
				// the values already read keep their new contents and the rest keep their old
				// ones, while the method returns false.
				Left.num = BitConverter.ToDouble(bytes,index);		index += 8;
				Right.num = BitConverter.ToDouble(bytes,index);		index += 8;
				Top.num = BitConverter.ToDouble(bytes,index);		index += 8;
				Bottom.num = BitConverter.ToDouble(bytes,index);		
			}
			catch{return false;}
			return true;
		}
	}
}
