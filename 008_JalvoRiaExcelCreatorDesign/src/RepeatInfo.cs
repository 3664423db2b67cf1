/*
 * Holds how a page or detail block is repeated: direction, count, spacing, condition and a
 * comment. It is edited in a property grid, and its summary says only whether repetition is on.
 */
using System.ComponentModel;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// RepeatInfo クラスのプロパティです。
	/// </summary>
	[TypeConverter(typeof(RepeatInfoConverter))]
	public class RepeatInfo
	{
		/// <summary>
		/// The initial values match the DefaultValue attributes below, so a designer treats an
		/// untouched instance as all defaults: no repeat, one time, spacing 1, count-based
		/// condition.
		/// </summary>
		private RepeatType repeatType = RepeatType.なし;
		private int repeatTimes = 1;
		private int repeatLength = 1;
		private RepeatCondition repeatCondition = RepeatCondition.回数指定;
		private string comment = "";

		[Description("ページまたは明細の繰返し方向を指定します。")]
		[DefaultValue(RepeatType.なし)]
		[PropertyDisplayName("繰返し指定")]
		public RepeatType RepeatType
		{
			get { return repeatType; }
			set { repeatType = value; }
		}

		[Description("ページまたは明細の繰返し回数を指定します。")]
		[DefaultValue(1)]
		[PropertyDisplayName("繰返し回数")]
		public int RepeatTimes
		{
			get { return repeatTimes; }
			set { repeatTimes = value; }
		}

		[Description("ページまたは明細の繰返し間隔を指定します。\n1 行間隔なら 1、2 行間隔なら 2 を設定します。")]
		[DefaultValue(1)]
		[PropertyDisplayName("繰返し間隔")]
		public int RepeatLength
		{
			get { return repeatLength; }
			set { repeatLength = value; }
		}

		[Description("ページまたは明細の繰返し条件を指定します。")]
		[DefaultValue(RepeatCondition.回数指定)]
		[PropertyDisplayName("繰返し条件")]
		public RepeatCondition RepeatCondition
		{
			get { return repeatCondition; }
			set { repeatCondition = value; }
		}

		[Description("コメントを指定します。")]
		[DefaultValue("")]
		[PropertyDisplayName("コメント")]
		public string Comment
		{
			get { return comment; }
			set { comment = value; }
		}

		/// <summary>
		/// RepeatInfo オブジェクトのテキスト表現を返します。
		/// </summary>
		/// <returns>RepeatInfo オブジェクトのテキスト表現。</returns>
		public override string ToString()
		{
			// Any RepeatType other than なし shows as あり.
			string x = "あり";
			if (this.repeatType == RepeatType.なし)
			{
				x = "なし";
			}
			return x; 
		}

	}
}
