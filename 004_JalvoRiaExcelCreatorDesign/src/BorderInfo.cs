/*
 * Holds a cell's border settings as three values: a border style, a free color and a fixed color
 * constant. A property grid edits them through the attached type converter, and each setter stores
 * its value unchanged with no validation. The grid's summary text comes from ToString, which shows
 * the style alone.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// 罫線の情報
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(BorderInfoConverter))]
    public class BorderInfo
    {
        /// <summary>
        /// 罫線の定義
        /// </summary>
        [Description("罫線の種別を設定します。")]
        [PropertyDisplayName("罫線の種別")]
        public BorderStyle BorderStyle
        {
            get
            {
                return borderStyle;
            }
            set
            {
                borderStyle = value;
            }
        }

        /// <summary>
        /// 罫線の色
        /// </summary>
        [Description("罫線の色を設定します。")]
        [PropertyDisplayName("罫線の色")]
        public Color BorderColor
        {
            get
            {
                return borderColor;
            }
            set
            {
                borderColor = value;
            }
        }

        /// <summary>
        /// 罫線の色(定数)
        /// </summary>
        [Description("罫線の色(定数)を設定します。")]
        [PropertyDisplayName("罫線の色(定数)")]
        public xlColor FixedBorderColor
        {
            get
            {
                return fixedBorderColor;
            }
            set
            {
                fixedBorderColor = value;
            }
        }

        /// <summary>
        /// テキストを返します。
        /// </summary>
        /// <returns>設定テキスト</returns>
        public override string ToString()
        {
            // Only the style name reaches the summary text, so changing either color leaves the
            // displayed text unchanged.
            return borderStyle.ToString();
        }

        #region プライベート変数
        /// <summary>
        /// Protected so that BoxInfo can read the style for its own summary; each new instance
        /// starts at 設定しない.
        /// </summary>
        protected BorderStyle borderStyle = BorderStyle.設定しない;
        /// <summary>
        /// The two colors have no initializers, so they start at their types' default values.
        /// </summary>
        protected System.Drawing.Color borderColor;
        protected xlColor fixedBorderColor;
        #endregion
    }
}
