// Stands in for the base objects of the component's PDF writer (JalvoRia.PDF.Objects: PDFObject,
// StreamObject, Dictionary, ReferenceObject, ArrayObject) and JalvoRia.PDF.Exception.ErrUnrecognizedImageFormat,
// which 013's ImageObject/PDFObjectCollection build on and no folder holds. Plain holders of the object
// number, dictionary entries and stream bytes; no job of the program writes PDF.
using System.Collections.Generic;
using System.IO;

namespace JalvoRia.PDF.Exception
{
	/// <summary>画像の形式を認識できない</summary>
	public class ErrUnrecognizedImageFormat : System.Exception
	{
		public ErrUnrecognizedImageFormat(string message) : base(message) { }
	}
}

namespace JalvoRia.PDF.Objects
{
	/// <summary>PDF の間接オブジェクト</summary>
	public abstract class PDFObject
	{
		internal int m_Number;

		/// <summary>オブジェクト番号</summary>
		public int Number { get { return m_Number; } set { m_Number = value; } }

		/// <summary>内容を確定する</summary>
		public virtual void Commit() { }
	}

	/// <summary>PDF の辞書（キーは "/" なしの名前）</summary>
	public class Dictionary
	{
		private readonly Dictionary<string, object> items = new Dictionary<string, object>();

		public object this[string key]
		{
			get { object v; return items.TryGetValue(key, out v) ? v : null; }
			set { if (value == null) items.Remove(key); else items[key] = value; }
		}

		public void Clear() { items.Clear(); }
	}

	/// <summary>ストリームを持つオブジェクト</summary>
	public abstract class StreamObject : PDFObject
	{
		public enum enum_FilterType { Raw = 0, Flate, DCTDecode }

		protected MemoryStream m_MemoryStream = new MemoryStream();
		protected enum_FilterType m_FilterType = enum_FilterType.Flate;
		protected byte[] m_Value;

		protected StreamObject() { Dictionary = new Dictionary(); }

		public Dictionary Dictionary { get; set; }
	}

	/// <summary>間接参照（"n 0 R"）</summary>
	public class ReferenceObject : PDFObject
	{
		public ReferenceObject(PDFObject obj) { Object = obj; }
		public PDFObject Object { get; private set; }
	}

	/// <summary>配列</summary>
	public class ArrayObject : PDFObject
	{
		public ArrayObject(object[] items) { Items = items; }
		public object[] Items { get; private set; }
	}
}
