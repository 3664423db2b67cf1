namespace JalvoRia.Xls
{
	using System.Drawing.Imaging;
	using System.Security.Cryptography;

	/// <summary>
	/// This holds working state for treating several shapes as one group when copying. sx to ey
	/// bound the group, and wsx to wey bound its first object.
	/// </summary>
	internal class SHAPEGROUP
	{
		/// <summary>
		/// シェイプがグループかどうか
		/// </summary>
		internal bool isGroup;

		/// <summary>
		/// グループ配置登録する最初のシートか?
		/// </summary>
		internal bool isGroupFirst;

		/// <summary>
		/// グループとして認識するシェイプ群左位置
		/// </summary>
		internal uint sx;

		/// <summary>
		/// グループとして認識するシェイプ群上位置
		/// </summary>
		internal uint sy;

		/// <summary>
		/// グループとして認識するシェイプ群右位置
		/// </summary>
		internal uint ex;

		/// <summary>
		/// グループとして認識するシェイプ群下位置
		/// </summary>
		internal uint ey;

		/// <summary>
		/// グループコピー用、最初のオブジェクトの左位置
		/// </summary>
		internal uint wsx;

		/// <summary>
		/// グループコピー用、最初のオブジェクトの上位置
		/// </summary>
		internal uint wsy;

		/// <summary>
		/// グループコピー用、最初のオブジェクトの右位置
		/// </summary>
		internal uint wex;

		/// <summary>
		/// グループコピー用、最初のオブジェクトの下位置
		/// </summary>
		internal uint wey;

		/// <summary>
		/// シェイプ群レコード総バイト数
		/// </summary>
		internal int groupLength;

		/// <summary>
		/// シェイプ群の中でどういう性質か
		/// </summary>
		internal int type;


		/// <summary>
		/// オブジェクトをコピーするならば
		/// </summary>
		internal bool isCopy;

		/// <summary>
		/// オブジェクトの幅(シェイプとして調整する場合に必要)
		/// </summary>
		internal int width;

		/// <summary>
		/// オブジェクトの高さ(シェイプとして調整する場合に必要)
		/// </summary>
		internal int height;

		/// <summary>
		/// シート上に表示している最終Colum
		/// </summary>
		internal short maxY;

		/// <summary>
		/// シート上に表示している最終Row
		/// </summary>
		internal short maxX;

		/// <summary>
		/// This resets every field to false or 0 so one instance can be reused between groups. The
		/// chain assigns right to left, and the short fields widen implicitly into the int ones.
		/// </summary>
		internal void Init()
		{
			isGroup = isGroupFirst = isCopy = false;
			sx = sy = ex = ey = wsx = wsy = wex = wey = 0;

			groupLength = type = width = height = maxY = maxX = 0;
		}
	}
}
