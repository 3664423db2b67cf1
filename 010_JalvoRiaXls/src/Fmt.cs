using System;

namespace JalvoRia.Xls
{
	/// <summary>
	/// 書式情報
	/// </summary>
	internal class Fmt
	{
		/// <summary>
		/// 書式ID
		/// </summary>
		internal UInt16 index;

		/// <summary>
		/// 書式
		/// </summary>
		internal string fmt;

		/// <summary>
		/// Both values are stored as given, and a null format string is not checked.
		/// </summary>
		public Fmt(UInt16 index, string fmt)
		{
			this.index = index;
			this.fmt = fmt;
		}
	}
}
