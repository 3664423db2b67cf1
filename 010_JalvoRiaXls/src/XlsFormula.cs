namespace JalvoRia.Xls
{
	/// <summary>
	/// 式リスト1ノード
	/// </summary>
	internal class FORMULADATA
	{
		/// <summary>
		/// 式のデータ型
		/// </summary>
		internal uint type;
		/// <summary>
		/// 式で使う文字列
		/// </summary>
		internal char[] data;
		/// <summary>
		/// 式の個数
		/// </summary>
		internal int dataCount;
		/// <summary>
		/// Ｘ左端
		/// </summary>
		internal int x1;
		/// <summary>
		/// Ｙ左端
		/// </summary>
		internal int y1;
		/// <summary>
		/// Ｘ右端
		/// </summary>
		internal int x2;
		/// <summary>
		/// Ｙ右端
		/// </summary>
		internal int y2;
		/// <summary>
		/// シート左端(14dd)
		/// </summary>
		internal int ss;
		/// <summary>
		/// シート右端(14dd)
		/// </summary>
		internal int se;
		/// <summary>
		/// 関数の個数(14dd)
		/// </summary>
		internal int xs;
		/// <summary>
		/// 関数に入っているか(14dd)
		/// </summary>
		internal int infunc;


		public FORMULADATA()
		{
		}
	}

	/// <summary>
	/// データ一覧表１ノード
	/// </summary>
	internal class TABLEDATA
	{
		/// <summary>
		/// Type of one table entry.
		/// </summary>
		internal byte type;
		/// <summary>
		/// Character data of one table entry.
		/// </summary>
		internal char[] data;


		public TABLEDATA()
		{
		}
	}


	/// <summary>
	/// 関数名、０個の場合の関数の値
	/// </summary>
	internal class ERRORLIST
	{
		/// <summary>
		/// 関数名
		/// </summary>
		internal string name;
		/// <summary>
		/// エラーコード
		/// </summary>
		internal byte cd;

		/// <summary>
		/// Pairs a function name with the error code used when the function has no arguments.
		/// </summary>
		public ERRORLIST(string name, byte cd)
		{
			this.name = name;
			this.cd = cd;
		}
	}


	/// <summary>
	/// 関数リスト
	/// </summary>
	internal class FORMULALIST
	{
		/// <summary>
		/// 関数名
		/// </summary>
		internal string name;
		/// <summary>
		/// 関数コード
		/// </summary>
		internal ushort cd;
		/// <summary>
		/// 最少引数の数
		/// </summary>
		internal byte min;
		/// <summary>
		/// 最大引数の数
		/// </summary>
		internal byte max;
		/// <summary>
		/// 戻り値の種類
		/// </summary>
		internal byte type;
		/// <summary>
		/// 最大最少同じ場合の引数の数
		/// </summary>
		internal byte value;


		/// <summary>
		/// min and max limit the argument count; value is used when they are equal.
		/// </summary>
		public FORMULALIST(string name, ushort cd, byte min, byte max, byte type, byte value)
		{
			this.name = name;
			this.cd = cd;
			this.min = min;
			this.max = max;
			this.type = type;
			this.value = value;
		}
	}


	/// <summary>
	/// リストデータを変換するときに使う配列
	/// </summary>
	internal class FORMULAREFCONVERTLIST
	{
		/// <summary>
		/// 区画番号
		/// </summary>
		internal ushort cd;
		/// <summary>
		/// エリア番号
		/// </summary>
		internal byte area;
		/// <summary>
		/// 区画数
		/// </summary>
		internal ushort append;
		/// <summary>
		/// 参照先の区画番号
		/// </summary>
		internal uint argPosMap;

		/// <summary>
		/// Maps a code to an area and a count of parts, with argPosMap giving the referenced part
		/// positions.
		/// </summary>
		public FORMULAREFCONVERTLIST(ushort cd, byte area, ushort append, uint argPosMap)
		{
			this.cd = cd;
			this.area = area;
			this.append = append;
			this.argPosMap = argPosMap;
		}
	}
}
