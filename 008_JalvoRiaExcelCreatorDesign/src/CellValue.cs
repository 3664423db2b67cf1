/*
 * Holds what a cell is filled with: a data source, the table and field name picked in the
 * designer, a data type and a comment text. CellValueConverter shows it in a property grid, with
 * the field name as its summary.
 */
using System;
using System.ComponentModel;
using System.Data;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// セルにデータを格納する際の情報を扱うクラスです。
	/// </summary>
	[TypeConverter(typeof(CellValueConverter))]
	public class CellValue
	{
		private DataSet dataSet = new DataSet();
		private string displayMember = "";
		private DataType dataType = DataType.文字列;
		private string comment = "";

        [AttributeProvider(typeof(IListSource))]
        [DefaultValue(null)]
        [Browsable(false)]
		public object DataSource
		{
			get { return dataSet; }
			set
			{
				// Null is ignored, so the getter keeps returning the last DataSet. Any other value
				// must be a DataSet, or the cast throws.
				if (value != null)
					dataSet = (DataSet)value;
			}
		}


		/// <summary>
		/// The editor and converter are named by assembly-qualified string, so the design-time
		/// field picker is loaded from System.Design.
		/// </summary>
		[Editor("System.Windows.Forms.Design.DataMemberFieldEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", typeof(System.Drawing.Design.UITypeEditor))]
		[TypeConverter("System.Windows.Forms.Design.DataMemberFieldConverter, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[Description("テーブル名、フィールド名を設定します。")]
		[PropertyDisplayName("フィールド名")]
		[DefaultValue("")]
		public string DisplayMember
		{
			get { return displayMember; }
			set { displayMember = value; }
		}

		[Description("セルに設定する値のデータ種別を設定します。")]
		[DefaultValue(DataType.文字列)]
		[PropertyDisplayName("データ種別")]
		public DataType DataType
		{
			get { return dataType; }
			set { dataType = value; }
		}

		[Description("データ種別にコメントを指定した場合のセルに設定する内容を設定します。")]
		[DefaultValue("")]
		[PropertyDisplayName("コメント")]
		public string Comment
		{
			get { return comment; }
			set { comment = value; }
		}

		/// <summary>
		/// CellValue オブジェクトのテキスト表現を返します。
		/// </summary>
		/// <returns>CellValue オブジェクトのテキスト表現。</returns>
		public override string ToString()
		{
			return DisplayMember;
		}
    }

}
