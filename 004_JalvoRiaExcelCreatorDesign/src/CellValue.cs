/*
 * Describes the value a generated cell should receive: a data type, a field name, and comment text
 * used when the data type is the comment kind. DataSource is hidden from the grid. DisplayMember
 * is edited through the framework's data-member field editor and converter. ToString shows the
 * field name.
 */
using System;
using System.ComponentModel;
using System.Data;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// セルに設定する値の情報
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(CellValueConverter))]
    public class CellValue
    {
        /// <summary>
        /// データ種別
        /// </summary>
        [PropertyDisplayName("データ種別"), Description("セルに設定する値のデータ種別を設定します。"), DefaultValue(DataType.文字列)]
        public DataType DataType
        {
            get
            {
                return dataType;
            }
            set
            {
                dataType = value;
            }
        }


        /// <summary>
        /// フィールドのコレクション
        /// </summary>
        [Browsable(false)]
        public DataSet DataSource
        {
            get
            {
                return dataSet;
            }
            set
            {
                dataSet = value;
            }
        }

        /// <summary>
        /// フィールド名
        /// </summary>
        [PropertyDisplayName("フィールド名"),
        Editor("System.Windows.Forms.Design.DataMemberFieldEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", typeof(System.Drawing.Design.UITypeEditor)),
        TypeConverter("System.Windows.Forms.Design.DataMemberFieldConverter, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), DefaultValue(""),
        Description("テーブル名、フィールド名を設定します。")]
        public string DisplayMember
        {
            get
            {
                return displayMember;
            }
            set
            {
                displayMember = value;
            }
        }

        /// <summary>
        /// コメント
        /// </summary>
        [Description("データ種別にコメントを指定した場合のセルに設定する内容を設定します。"), DefaultValue("")]
        [PropertyDisplayName("コメント")]
        public string Comment
        {
            get
            {
                return comment;
            }
            set
            {
                comment = value;
            }
        }

        /// <summary>
        /// テキストを返します。
        /// </summary>
        /// <returns>設定テキスト</returns>
        public override string ToString()
        {
            // Shows the field name, which starts empty, so an untouched value reads as blank in
            // the grid.
            return DisplayMember;
        }
        #region プライベート変数
        /// <summary>
        /// No initializer, so dataType starts at the enum's zero value; the DefaultValue attribute
        /// only guides the grid and does not assign this field.
        /// </summary>
        DataType dataType;
        /// <summary>
        /// Excluded from serialization, and field initializers do not run on deserialization, so
        /// DataSource returns null afterwards until it is reassigned.
        /// </summary>
        [NonSerialized]
        DataSet dataSet = new DataSet();
        /// <summary>
        /// The empty strings match the DefaultValue("") attributes, so untouched values show as
        /// defaults in the grid.
        /// </summary>
        string displayMember = "";
        string comment = "";
        #endregion
    }
}
