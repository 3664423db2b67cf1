/*
 * Holds font settings for cells: a Font, a style value, an underline kind, and an Apply flag
 * saying whether any of them is used. Assigning the font, the style or the underline turns Apply
 * on, and Apply can also be switched on or off by itself. The Font setter derives the style from
 * the font's Bold and Italic flags. ToString shows the font name only while Apply is on and a font
 * exists.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// フォント情報
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(FontInfoConverter))]
    public class FontInfo
    {
        /// <summary>
        /// フォント
        /// </summary>
        [Description("セルのフォントを設定します。\nフォント名とサイズのみが適用されます。")]
        [PropertyDisplayName("セルのフォント")]
        public Font Font
        {
            get
            {
                return cellFont;
            }
            set
            {
                cellFont = value;
                // The assigned value must not be null, since its Bold flag is read at once. A font
                // that is neither bold nor italic leaves fontStyle as it was, so an earlier Bold
                // survives assigning a regular font.
                if (cellFont.Bold && cellFont.Italic)
                {
                    fontStyle = JalvoRia.ExcelCreator.Design.FontStyle.BoldItalic;
                }
                else if (cellFont.Bold)
                {
                    fontStyle = JalvoRia.ExcelCreator.Design.FontStyle.Bold;
                }
                else if (cellFont.Italic)
                {
                    fontStyle = JalvoRia.ExcelCreator.Design.FontStyle.Italic;
                }
                // Any edit to the font marks the settings as applied.
                apply = true;
            }
        }

        /// <summary>
        /// フォントスタイル
        /// </summary>
        [PropertyDisplayName("フォントのスタイル")]
        [Description("フォントのスタイルを設定します。")]
        public FontStyle FontStyle
        {
            get
            {
                return fontStyle;
            }
            set
            {
                fontStyle = value;
                // Choosing a style marks the settings as applied even if no font has been set.
                apply = true;
            }
        }

        /// <summary>
        /// フォント下線
        /// </summary>
        [PropertyDisplayName("フォントの下線")]
        [Description("フォントの下線のスタイルを設定します。")]
        public FontULine FontULine
        {
            get
            {
                return fontULine;
            }
            set
            {
                fontULine = value;
                // Choosing an underline also marks the settings as applied.
                apply = true;
            }
        }

        /// <summary>
        /// 適用する
        /// </summary>
        [Description("設定したフォントを適用するかどうかを設定します。")]
        [PropertyDisplayName("フォントの適用")]
        public bool Apply
        {
            get
            {
                return apply;
            }
            set
            {
                apply = value;
            }
        }

        /// <summary>
        /// テキストを返します。
        /// </summary>
        /// <returns>設定テキスト</returns>
        public override string ToString()
        {
            if (apply == false || cellFont == null)
            {
                return "設定しない";
            }
            // A font must have been assigned before Apply becomes true through this setter.
            // With no font assigned the text is shown as "設定しない" as well.
            return cellFont.Name.ToString();
        }

        #region プライベート変数
        private Font cellFont;
        /// <summary>
        /// No initializer, so fontStyle starts at its enum's zero value until a font or style is
        /// assigned.
        /// </summary>
        private FontStyle fontStyle;
        private FontULine fontULine;
        /// <summary>
        /// Starts false, so a new instance shows 設定しない.
        /// </summary>
        private bool apply;
        #endregion
    }
}
