namespace JalvoRia.Xls
{
	/// <summary>
	/// パターン情報
	/// </summary>
	internal class PATTERNINFO
	{
		/// <summary>
		/// 画像パターンデーター16個網掛け
		/// </summary>
		internal short[] txture;

		/// <summary>
		/// 画像パターンデーター 網掛け
		/// </summary>
		internal short[] pattern;

		/// <summary>
		/// This drops both arrays so the instance can be reused.
		/// </summary>
		internal void Init()
		{
			txture = pattern = null;
		}
	}
}
