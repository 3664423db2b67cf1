/*
 * Holds the template settings for one Excel cell: its position, value, addressing mode, repeat
 * rule, number format, alignment, font, borders and fill. It also carries a sheet name, a nested
 * CellInfo list and an InfoKind number, all hidden from property browsers. The constructor gives
 * every field a default, and every sub-object a fresh instance, so callers and Clone can reach
 * nested members without null checks. Clone copies the values one by one into such an instance.
 * CellInfoConverter, attached through the TypeConverter attribute, chooses which properties a
 * browser shows by matching InfoKind against each property's category string.
 * PropertyDisplayNameAttribute carries the display label for each property.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// セルのテンプレート情報を表します。
    /// </summary>
    [Serializable()]
    [DefaultProperty("ID")]
    [TypeConverter(typeof(CellInfoConverter))]
    public class CellInfo : ICloneable
    {
        /// <summary>
        /// Starts as an empty string from the constructor and is copied by Clone.
        /// </summary>
        private string id;
        private CellPosition cellPosition;
        private CellValue cellValue;
        /// <summary>
        /// No property exposes this flag. Clone copies it, but the converter reads
        /// CellPosition.RangeCell instead.
        /// </summary>
        private bool rangeCell;
        private CellType cellType;
        private RepeatInfo repeatInfo;
        private string format;
        private HorizontalAlignment horizontalAlignment;
        private VerticalAlignment verticalAlignment;
        private Orientation orientation;
        private bool wrapText;
        private bool shrinkToFit;
        private bool mergeCells;
        private FontInfo fontInfo;
        private BoxInfo boxInfo;
        private BorderInfo lineLeft;
        private BorderInfo lineTop;
        private BorderInfo lineRight;
        private BorderInfo lineBottom;
        private BorderInfo lineLeftUp;
        private BorderInfo lineRightUp;
        private PatternInfo patternInfo;
        /// <summary>
        /// The constructor creates an empty list. Clone does not copy it, so a clone always starts
        /// with its own empty list.
        /// </summary>
        private List<CellInfo> cellInfoes;
        /// <summary>
        /// Selects which property categories CellInfoConverter shows. Values -1 to 4 have filtering
        /// rules, and any other value leaves every browsable property visible.
        /// </summary>
        private int infoKind;
        private string sheetName;

        /// <summary>
        /// Excel のブック、シート、セルを識別するための ID を設定・取得します。
        /// </summary>
        [DescriptionAttribute("Excel のブック、シート、セルを識別するための ID です。")] 
        [CategoryAttribute("名前")]
        [PropertyDisplayNameAttribute("ID")]
        public string ID
        {
            // ID is in category 名前, which the converter keeps for every InfoKind from -1 to 4.
            // That makes ID the one property visible in all of them.
            get
            {
                return this.id;
            }

            set
            {
                this.id = value;
            }
        }
        [Browsable(false)]
        public string SheetName
        {
            // Browsable(false) keeps this property out of property browsers. It is set only
            // through code, and Clone copies it.
            get
            {
                return sheetName;
            }

            set
            {
                this.sheetName = value;
            }
        }
        /// <summary>
        /// Excel シート上のセル位置を設定・取得します。
        /// </summary>
        [DescriptionAttribute("Excel シート上のセル位置です。")]
        [CategoryAttribute("セル")]
        [PropertyDisplayNameAttribute("セル位置")]
        public CellPosition CellPosition
        {
            // Category セル is visible for InfoKind 2, 3 and 4. The converter also reads
            // CellPosition.RangeCell to decide whether RepeatInfo is shown.
            get
            {
                return this.cellPosition;
            }

            set
            {
                this.cellPosition = value;
            }
        }

        /// <summary>
        /// セルにセットする値を設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルに設定する値です。")]
        [CategoryAttribute("セル")]
        [PropertyDisplayNameAttribute("セル値")]
        public CellValue CellValue
        {
            // Category セル, so this shows under the same InfoKind values as CellPosition.
            get
            {
                return this.cellValue;
            }

            set
            {
                this.cellValue = value;
            }
        }

        /// <summary>
        /// セルのタイプを設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルの指定方法を設定します。")]
        [CategoryAttribute("セル")]
        [PropertyDisplayNameAttribute("セル指定方法")]
        public CellType CellType
        {
            // Defaults to A1形式 in the constructor. Category セル, so it is visible for InfoKind 2, 3
            // and 4.
            get
            {
                return this.cellType;
            }

            set
            {
                this.cellType = value;
            }
        }

        /// <summary>
        /// 繰返しセルの情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルの繰返しを指定します。")]
        [CategoryAttribute("セル繰返し")]
        [PropertyDisplayNameAttribute("セル繰返し")]
        public RepeatInfo RepeatInfo
        {
            // Category セル繰返し is shown for InfoKind 2 only when CellPosition.RangeCell is true. For
            // a single-cell position the converter hides it, and kinds -1, 0, 1, 3 and 4 never
            // show it.
            get
            {
                return this.repeatInfo;
            }

            set
            {
                this.repeatInfo = value;
            }
        }

        /// <summary>
        /// セルの表示形式を設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルの表示形式を設定します。")] 
        [CategoryAttribute("表示形式")]
        [PropertyDisplayNameAttribute("表示形式")]
        public string Format
        {
            // Category 表示形式. Among InfoKind -1 to 4, only kind 2 shows it. The constructor starts
            // it as an empty string.
            get
            {
                return this.format;
            }

            set
            {
                this.format = value;
            }
        }

        /// <summary>
        /// セルの横位置を設定・取得します。
        /// </summary>
        [DescriptionAttribute("横方向の文字の配置を設定します。")]
        [CategoryAttribute("配置")]
        [PropertyDisplayNameAttribute("横位置")]
        public HorizontalAlignment HorizontalAlignment
        {
            // Defaults to 標準. Category 配置, so it is visible among kinds -1 to 4 only for kind 2,
            // like every property in this category.
            get
            {
                return this.horizontalAlignment;
            }

            set
            {
                this.horizontalAlignment = value;
            }
        }

        /// <summary>
        /// セルの縦位置を設定・取得します。
        /// </summary>
        [DescriptionAttribute("縦方向の文字の配置を設定します。")]
        [CategoryAttribute("配置")]
        [PropertyDisplayNameAttribute("縦位置")]
        public VerticalAlignment VerticalAlignment
        {
            // Defaults to 中央揃え, unlike the horizontal default.
            get
            {
                return this.verticalAlignment;
            }

            set
            {
                this.verticalAlignment = value;
            }
        }

        /// <summary>
        /// セルの方向を設定・取得します。
        /// </summary>
        [DescriptionAttribute("文字の方向を設定します。")]
        [CategoryAttribute("配置")]
        [PropertyDisplayNameAttribute("方向")]
        public Orientation Orientation
        {
            // Defaults to 横書き in the constructor.
            get
            {
                return this.orientation;
            }

            set
            {
                this.orientation = value;
            }
        }

        /// <summary>
        /// セルを折り返して全体を表示するかを設定・取得します。
        /// </summary>
        [DescriptionAttribute("折り返して全体を表示を設定します。")]
        [CategoryAttribute("配置")]
        [PropertyDisplayNameAttribute("折り返して全体を表示")]
        public bool WrapText
        {
            get
            {
                return this.wrapText;
            }

            set
            {
                this.wrapText = value;
            }
        }

        /// <summary>
        /// セルを縮小して全体を表示するかを設定・取得します。
        /// </summary>
        [DescriptionAttribute("縮小して全体を表示を設定します。")] 
        [CategoryAttribute("配置")]
        [PropertyDisplayNameAttribute("縮小して全体を表示")]
        public bool ShrinkToFit
        {
            get
            {
                return this.shrinkToFit;
            }

            set
            {
                this.shrinkToFit = value;
            }
        }

        /// <summary>
        /// セルを結合するかを設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルの結合を設定します。")] 
        [CategoryAttribute("配置")]
        [PropertyDisplayNameAttribute("セルの結合")]
        public bool MergeCells
        {
            get
            {
                return this.mergeCells;
            }

            set
            {
                this.mergeCells = value;
            }
        }

        /// <summary>
        /// フォントの情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルのフォントを設定します。")]
        [CategoryAttribute("フォント")]
        [PropertyDisplayNameAttribute("フォント")]
        public FontInfo FontInfo
        {
            // The constructor assigns a FontInfo with a default font. Because Clone shares the
            // Font object rather than copying it, code that changes this value should assign a new
            // Font.
            get
            {
                return this.fontInfo;
            }

            set
            {
                this.fontInfo = value;
            }
        }
        /// <summary>
        /// 箱型の罫線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("箱形罫線を設定します。")]
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("Box 罫線")]
        public BoxInfo BoxInfo
        {
            // BoxInfo and the six BorderInfo properties below all share category 罫線. Clone copies
            // each one's style and color separately.
            get
            {
                return this.boxInfo;
            }

            set
            {
                this.boxInfo = value;
            }
        }
        /// <summary>
        /// 左側の罫線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("左罫線を設定します。")]
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("左罫線")]
        public BorderInfo LineLeft
        {
            get
            {
                return this.lineLeft;
            }

            set
            {
                this.lineLeft = value;
            }
        }
        /// <summary>
        /// 上側の罫線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("上罫線を設定します。")]
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("上罫線")]
        public BorderInfo LineTop
        {
            get
            {
                return this.lineTop;
            }

            set
            {
                this.lineTop = value;
            }
        }
        /// <summary>
        /// 右側の罫線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("右罫線を設定します。")]
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("右罫線")]
        public BorderInfo LineRight
        {
            get
            {
                return this.lineRight;
            }

            set
            {
                this.lineRight = value;
            }
        }
        /// <summary>
        /// 下側の罫線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("下罫線を設定します。")] 
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("下罫線")]
        public BorderInfo LineBottom
        {
            get
            {
                return this.lineBottom;
            }

            set
            {
                this.lineBottom = value;
            }
        }
        /// <summary>
        /// 左上コーナーの斜め線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("左上罫線を設定します。")]
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("左上罫線")]
        public BorderInfo LineLeftUp
        {
            get
            {
                return this.lineLeftUp;
            }

            set
            {
                this.lineLeftUp = value;
            }
        }
        /// <summary>
        /// 右上コーナーの斜め線の情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("右上罫線を設定します。")]
        [CategoryAttribute("罫線")]
        [PropertyDisplayNameAttribute("右上罫線")]
        public BorderInfo LineRightUp
        {
            get
            {
                return this.lineRightUp;
            }

            set
            {
                this.lineRightUp = value;
            }
        }
        /// <summary>
        /// パターン情報を設定・取得します。
        /// </summary>
        [DescriptionAttribute("セルの塗りつぶし、パターンを設定します。")]
        [CategoryAttribute("塗りつぶし")]
        [PropertyDisplayNameAttribute("塗りつぶし")]
        public PatternInfo PatternInfo
        {
            // Defaults to PatternStyle 設定しない. Clone copies its style and both colors.
            get
            {
                return this.patternInfo;
            }

            set
            {
                this.patternInfo = value;
            }
        }

        [Browsable(false)]
        public int InfoKind
        {
            // Read by CellInfoConverter every time property descriptors are requested, so changing
            // it changes what a property browser lists on its next refresh.
            get { return infoKind; }
            set { infoKind = value; }
        }

        [Browsable(false)]
        public List<CellInfo> CellInfoes
        {
            // The setter replaces the list reference itself. Whatever list is assigned here is not
            // carried over by Clone.
            get { return cellInfoes; }
            set { cellInfoes = value; }
        }
        /// <summary>
        /// CellInfo クラスのインスタンスを初期化します。
        /// </summary>
        public CellInfo()
        {
            // Every reference field receives an object here so that Clone and the converter can
            // write or read nested members such as CellPosition.RangeCell without hitting null.
            this.id = "";
            this.cellPosition = new CellPosition();
            this.cellValue = new CellValue();
            this.cellType = CellType.A1形式;
            this.repeatInfo = new RepeatInfo();
            this.format = "";
            this.fontInfo = new FontInfo();
            // Default font is MS UI Gothic at 11 points with normal style and underline.
            // FontInfo's Apply flag starts false.
            this.fontInfo.Font = new System.Drawing.Font("MS UI Gothic", 11);
            this.fontInfo.FontStyle = FontStyle.Normal;
            this.fontInfo.FontULine = FontULine.Normal;
            this.fontInfo.Apply = false;
            this.boxInfo = new BoxInfo();
            this.lineLeft = new BorderInfo();
            this.lineTop = new BorderInfo();
            this.lineRight = new BorderInfo();
            this.lineBottom = new BorderInfo();
            this.lineLeftUp = new BorderInfo();
            this.lineRightUp = new BorderInfo();
            this.patternInfo = new PatternInfo();
            this.patternInfo.PatternStyle = PatternStyle.設定しない;
            this.horizontalAlignment = HorizontalAlignment.標準;
            this.verticalAlignment = VerticalAlignment.中央揃え;
            this.orientation = Orientation.横書き;
            this.wrapText = false;
            this.shrinkToFit = false;
            this.mergeCells = false;
            // Starts empty and InfoKind starts at 0, so a new instance shows only the 名前 category
            // (ID) in a property browser.
            this.cellInfoes = new List<CellInfo>();
            this.infoKind = 0;
            this.sheetName = "";
        }

        /// <summary>
        /// CellInfo クラスのインスタンスを複製します。
        /// </summary>
        /// <returns>複製された CellInfo クラスのインスタンス</returns>
        public object Clone()
        {
            // Starting from a new CellInfo gives the clone its own CellPosition, CellValue,
            // RepeatInfo, FontInfo, BoxInfo, BorderInfo and PatternInfo objects. Writes to the
            // clone's sub-objects therefore do not reach this instance.
            CellInfo ci = new CellInfo();
            ci.id = this.id;
            // Only the four start and end indexes are copied into the clone's CellPosition. Any
            // other state of the position keeps the constructor's default.
            ci.CellPosition.StartColumnIndex = this.CellPosition.StartColumnIndex;
            ci.CellPosition.StartRowIndex = this.CellPosition.StartRowIndex;
            ci.CellPosition.EndColumnIndex = this.CellPosition.EndColumnIndex;
            ci.CellPosition.EndRowIndex = this.CellPosition.EndRowIndex;
            ci.cellValue.DataType = this.cellValue.DataType;
            ci.cellValue.DataSource = this.cellValue.DataSource;
            ci.cellValue.DisplayMember = this.cellValue.DisplayMember;
            ci.cellValue.Comment = this.cellValue.Comment;
            ci.rangeCell = this.rangeCell;
            ci.cellType = this.cellType;
            ci.RepeatInfo.RepeatType = this.RepeatInfo.RepeatType;
            ci.RepeatInfo.RepeatTimes = this.RepeatInfo.RepeatTimes;
            ci.RepeatInfo.RepeatLength = this.RepeatInfo.RepeatLength;
            ci.RepeatInfo.RepeatCondition = this.RepeatInfo.RepeatCondition;
            ci.RepeatInfo.Comment = this.RepeatInfo.Comment;
            ci.format = this.format;
            // The same Font object is assigned, not a copy, so the original and the clone refer to
            // one Font instance.
            ci.fontInfo.Font = this.fontInfo.Font;
            ci.fontInfo.FontStyle = this.fontInfo.FontStyle;
            ci.fontInfo.FontULine = this.fontInfo.FontULine;
            ci.fontInfo.Apply = this.fontInfo.Apply;
            ci.boxInfo.BoxType = this.boxInfo.BoxType;
            ci.boxInfo.BorderStyle = this.boxInfo.BorderStyle;
            ci.boxInfo.BorderColor = this.boxInfo.BorderColor;
            ci.lineLeft.BorderStyle = this.lineLeft.BorderStyle;
            ci.lineLeft.BorderColor = this.lineLeft.BorderColor;
            ci.lineTop.BorderStyle = this.lineTop.BorderStyle;
            ci.lineTop.BorderColor = this.lineTop.BorderColor;
            ci.lineRight.BorderStyle = this.lineRight.BorderStyle;
            ci.lineRight.BorderColor = this.lineRight.BorderColor;
            ci.lineBottom.BorderStyle = this.lineBottom.BorderStyle;
            ci.lineBottom.BorderColor = this.lineBottom.BorderColor;
            ci.lineLeftUp.BorderStyle = this.lineLeftUp.BorderStyle;
            ci.lineLeftUp.BorderColor = this.lineLeftUp.BorderColor;
            ci.lineRightUp.BorderStyle = this.lineRightUp.BorderStyle;
            ci.lineRightUp.BorderColor = this.lineRightUp.BorderColor;
            ci.patternInfo.PatternStyle = this.patternInfo.PatternStyle;
            ci.patternInfo.BackColor = this.patternInfo.BackColor;
            ci.patternInfo.ForeColor = this.patternInfo.ForeColor;
            ci.horizontalAlignment = this.horizontalAlignment;
            ci.verticalAlignment = this.verticalAlignment;
            ci.orientation = this.orientation;
            ci.wrapText = this.wrapText;
            ci.shrinkToFit = this.shrinkToFit;
            ci.mergeCells = this.mergeCells;
            // InfoKind is copied, so the clone gets the same property filtering as the original.
            // The nested cellInfoes list is left as the empty list from the constructor.
            ci.infoKind = this.infoKind;
            ci.sheetName = this.sheetName;
            return ci;
        }
    }

    /// <summary>
    /// CellInfo クラスの TyepConverter を提供するクラスです。
    /// </summary>
    internal class CellInfoConverter : TypeConverter
    {
        /// <summary>
        /// Builds the property list a browser shows for a CellInfo. For each property it scans that
        /// property's attributes for a CategoryAttribute, decides by InfoKind whether to keep it,
        /// and wraps kept ones in PropertyDisplayPropertyDescriptor.
        /// </summary>
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            // Reads the properties that match the caller's attribute filter, with true passed so
            // that custom type descriptor information is not consulted.
            PropertyDescriptorCollection original = TypeDescriptor.GetProperties(value, attributes, true);
            // Starts empty. Only descriptors that pass the filter are added.
            PropertyDescriptorCollection filteredVal = new PropertyDescriptorCollection(new PropertyDescriptor[] { });

            foreach (PropertyDescriptor val in original)
            {
                bool displayAttribute = true;
                // The value must be a CellInfo. Otherwise the as-cast gives null and reading
                // InfoKind throws.
                switch ((value as CellInfo).InfoKind)
                {
                    case -1:
                    case 0:
                    case 1:
                        // For kinds -1, 0 and 1, a property survives only if its category is 名前.
                        // Example: ID (名前) is kept, while CellPosition (セル) sets the flag false
                        // and is dropped. A property with no CategoryAttribute among its
                        // attributes keeps the default true.
                        foreach (Attribute att in val.Attributes)
                        {
                            if (att.GetType() == typeof(CategoryAttribute))
                            {
                                string category = ((CategoryAttribute)att).Category;
                                // With InfoKind 1, category シート is also kept. For -1 and 0 it
                                // falls to the next test and is dropped, because it is not 名前.
                                if (category == "シート" && (value as CellInfo).InfoKind == 1)
                                {
                                    // Moves on to the next attribute and leaves displayAttribute
                                    // true.
                                    continue;
                                }
                                else if (category != "名前")
                                {
                                    displayAttribute = false;
                                    // Leaves only the attribute loop; the switch's own break
                                    // follows after it.
                                    break;
                                }
                            }
                        }
                        break;
                    case 2:
                        // For kind 2, every category is kept except シート, and except セル繰返し when the
                        // position is not a range. Example: RangeCell false hides RepeatInfo but
                        // keeps Format and the borders.
                        foreach (Attribute att in val.Attributes)
                        {
                            if (att.GetType() == typeof(CategoryAttribute))
                            {
                                string category = ((CategoryAttribute)att).Category;
                                if (category == "セル繰返し" && !(value as CellInfo).CellPosition.RangeCell)
                                {
                                    displayAttribute = false;
                                    break;
                                }
                                else if(category == "シート")
                                {
                                    displayAttribute = false;
                                    break;
                                }
                            }
                        }
                        break;
                    case 3:
                    case 4:
                        // For kinds 3 and 4, only 名前 and セル survive, so the browser lists ID,
                        // CellPosition, CellValue and CellType.
                        foreach (Attribute att in val.Attributes)
                        {
                            if (att.GetType() == typeof(CategoryAttribute))
                            {
                                string category = ((CategoryAttribute)att).Category;
                                if (category == "シート")
                                {
                                    displayAttribute = false;
                                    break;
                                }
                                else
                                {
                                    if (category != "名前" && category != "セル")
                                    {
                                        displayAttribute = false;
                                        break;
                                    }
                                }
                            }

                        }
                        break;
                }
                // A property is added when its flag is still true, including for InfoKind values
                // that no case handles.
                if (displayAttribute)
                {
                    filteredVal.Add(new PropertyDisplayPropertyDescriptor(val));
                }
            }

            return filteredVal;
        }

        /// <summary>
        /// Returning true tells property browsers that this converter supplies a property list, so
        /// they call GetProperties above to build the expandable entries.
        /// </summary>
        public override bool GetPropertiesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
    }

    /// <summary>
    /// CellInfo クラスのプロパティ名表示を制御するクラスです。
    /// </summary>
    [System.AttributeUsage(AttributeTargets.Property)]
    internal class PropertyDisplayNameAttribute : Attribute
    {
          /// <summary>
          /// Holds the label passed to the constructor. It has no setter, so the label is fixed
          /// once the attribute is created.
          /// </summary>
          private string myPropertyDisplayName;
          public PropertyDisplayNameAttribute(string name)
          {
               myPropertyDisplayName = name;
          }
          /// <summary>
          /// Exposes the label given in the attribute, for example セル位置 on CellPosition.
          /// </summary>
          public string PropertyDisplayName
          {
               get
               {
                    return myPropertyDisplayName;
               }
          }
    }
}
