/*
 * Extends the border settings with a box type, keeping the inherited style and colors. The grid's
 * summary is built from the inherited style alone.
 */
using System;
using System.ComponentModel;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// 箱罫線情報
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(BoxInfoConverter))]
    public class BoxInfo : BorderInfo
    {
        /// <summary>
        /// 箱罫線の定義
        /// </summary>
        [Description("箱型罫線の種別を設定します。")]
        [PropertyDisplayName("箱型罫線の種別")]
        public BoxType BoxType
        {
            get
            {
                return boxType;
            }
            set
            {
                boxType = value;
            }
        }

        /// <summary>
        /// テキストを返します。
        /// </summary>
        /// <returns>設定テキスト</returns>
        public override string ToString()
        {
            // Returns the same text as the base class, so the box type never shows in the summary.
            return borderStyle.ToString();
        }
        #region プライベート変数
        /// <summary>
        /// No initializer, so boxType starts at its enum's zero value.
        /// </summary>
        private BoxType boxType;
        #endregion
    }
}
