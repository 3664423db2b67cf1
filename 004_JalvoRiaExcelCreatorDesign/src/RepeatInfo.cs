/*
 * Describes how a page or detail block repeats: its direction, count, spacing between repeats,
 * stop condition, and a comment. Values are stored without range checks, so zero or negative
 * counts and spacings pass through unchanged. ToString reduces the whole setting to あり or なし,
 * based only on the repeat type.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// 繰り返しの定義
    /// </summary>
    [Serializable]
    [TypeConverter(typeof(RepeatInfoConverter))]
    public class RepeatInfo
    {
        /// <summary>
        /// 繰り返し指定
        /// </summary>
        [PropertyDisplayName("繰返し指定"), Description("ページまたは明細の繰返し方向を指定します。"), DefaultValue(RepeatType.なし)]
        public RepeatType RepeatType
        {
            get
            {
                return repeatType;
            }
            set
            {
                repeatType = value;
            }
        }

        /// <summary>
        /// 繰り返し回数
        /// </summary>
        [PropertyDisplayName("繰返し回数"), DefaultValue(1), Description("ページまたは明細の繰返し回数を指定します。")]
        public int RepeatTimes
        {
            get
            {
                return repeatTimes;
            }
            // Any integer is accepted, including zero or negative counts.
            set
            {
                repeatTimes = value;
            }
        }

        /// <summary>
        /// 繰り返し間隔
        /// </summary>
        [PropertyDisplayName("繰返し間隔"), DefaultValue(1), Description("ページまたは明細の繰返し間隔を指定します。\n1 行間隔なら 1、2 行間隔なら 2 を設定します。")]
        public int RepeatLength
        {
            get
            {
                return repeatLength;
            }
            // Per the grid description, 1 means a one-row interval and 2 means a two-row interval;
            // the setter itself does not check the value.
            set
            {
                repeatLength = value;
            }
        }

        /// <summary>
        /// 繰返し条件
        /// </summary>
        [PropertyDisplayName("繰返し条件"), DefaultValue(RepeatCondition.回数指定), Description("ページまたは明細の繰返し条件を指定します。")]
        public RepeatCondition RepeatCondition
        {
            get
            {
                return repeatCondition;
            }
            set
            {
                repeatCondition = value;
            }
        }

        /// <summary>
        /// コメント
        /// </summary>
        [PropertyDisplayName("コメント"), DefaultValue(""), Description("コメントを指定します。")]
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
            string s = "あり";
            // Only なし counts as no repetition; every other RepeatType value shows あり, whatever the
            // count or condition.
            if (repeatType == RepeatType.なし)
            {
                s = "なし";
            }
            return s;
        }
        #region プライベート変数
        /// <summary>
        /// repeatType and repeatCondition have no initializers, so they start at their enums' zero
        /// values, which the DefaultValue attributes do not assign.
        /// </summary>
        RepeatType repeatType;
        /// <summary>
        /// Initialized to 1 to match DefaultValue(1), so an untouched instance shows as default in
        /// the grid.
        /// </summary>
        int repeatTimes = 1;
        int repeatLength = 1;
        RepeatCondition repeatCondition;
        /// <summary>
        /// Starts empty to match DefaultValue(""), so the grid shows it as unchanged.
        /// </summary>
        string comment = "";
        #endregion
    }
}
