/*
 * Holds a cell's shading settings: a pattern style, free foreground and background colors, and a
 * fixed color constant for each. The values are stored as given. Nothing here enforces the
 * priority of the fixed constants or the xls limits that the grid descriptions mention. ToString
 * summarizes the settings by pattern style only.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// 網掛けの情報
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(PatternInfoConverter))]
    public class PatternInfo
    {
        /// <summary>
        /// パターンの種別
        /// </summary>
        [PropertyDisplayName("パターンの種別")]
        [Description("パターンの種別を設定します。")]
        public PatternStyle PatternStyle
        {
            get
            {
                return patternStyle;
            }
            set
            {
                patternStyle = value;
            }
        }

        /// <summary>
        /// セルの前景色
        /// </summary>
        [Description("セルの前景色を設定します。\nxls 形式では使用しません。\n「セルの前景色(定数)」の設定値が優先されます。")]
        [PropertyDisplayName("セルの前景色")]
        public Color ForeColor
        {
            get
            {
                return foreColor;
            }
            // The free color is stored alongside the fixed foreground constant, and both stay set
            // side by side.
            set
            {
                foreColor = value;
            }
        }

        /// <summary>
        /// セルの背景色
        /// </summary>
        [Description("セルの背景色を設定します。\nxls 形式では使用しません。\n「セルの背景色(定数)」の設定値が優先されます。")]
        [PropertyDisplayName("セルの背景色")]
        public Color BackColor
        {
            get
            {
                return backColor;
            }
            // Like the foreground color, this is kept even when a fixed background constant is
            // also chosen.
            set
            {
                backColor = value;
            }
        }

        /// <summary>
        /// セルの前景色(定数)
        /// </summary>
        [Description("セルの前景色(定数)を設定します。")]
        [PropertyDisplayName("セルの前景色(定数)")]
        public xlColor FixedForeColor
        {
            get
            {
                return fixedForeColor;
            }
            set
            {
                fixedForeColor = value;
            }
        }

        /// <summary>
        /// セルの背景色(定数)
        /// </summary>
        [PropertyDisplayName("セルの背景色(定数)")]
        [Description("セルの背景色(定数)を設定します。")]
        public xlColor FixedBackColor
        {
            get
            {
                return fixedBackColor;
            }
            set
            {
                fixedBackColor = value;
            }
        }

        /// <summary>
        /// テキストを返します。
        /// </summary>
        /// <returns>設定テキスト</returns>
        public override string ToString()
        {
            // Colors are left out of the summary text, so the grid shows only the style name.
            return patternStyle.ToString();
        }
        #region プライベート変数
        /// <summary>
        /// None of the five fields has an initializer, so the enums start at their zero values and
        /// the colors at Color.Empty.
        /// </summary>
        PatternStyle patternStyle;
        Color foreColor;
        Color backColor;
        xlColor fixedForeColor;
        xlColor fixedBackColor;
        #endregion
    }
}
