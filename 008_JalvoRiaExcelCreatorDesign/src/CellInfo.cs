/*
 * Holds the design-time settings of one Excel cell and shows them in a property grid, and converts
 * date serial numbers to and from calendar fields with Japanese era names. CellInfo holds the
 * cell's position, value, repeat, format, font, border and fill settings, and copies them one
 * value at a time in Clone. CellInfoConverter gives the grid only the CellInfo properties whose
 * Category fits the object's InfoKind. It wraps each one in PropertyDisplayPropertyDescriptor,
 * which takes the shown name from PropertyDisplayNameAttribute. FormatDateTime fills the shared
 * static era table once, on first construction, and then turns a serial into year, month, day and
 * time fields, rounding to the shown millisecond digits.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

#region CellInfo

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// 1 つのセルを表現するクラスです。
    /// </summary>
    [DefaultProperty("ID"),TypeConverter(  typeof( CellInfoConverter ) )]
    public class CellInfo : ICloneable
    {
        /// <summary>
        /// The ID property is in the 名前 category, and CellInfoConverter keeps that category for
        /// every InfoKind, so the ID row is shown in every mode.
        /// </summary>
        private string id;
        private CellPosition cellPosition;  // セル位置
        private CellValue cellValue;        // セルデータ
        /// <summary>
        /// Clone copies this field, but CellInfoConverter decides whether to show the repeat rows
        /// from CellPosition.RangeCell, not from this field.
        /// </summary>
        private bool rangeCell;             // セル範囲指定 true:する、false:しない
        private CellType cellType;
        private RepeatInfo repeatInfo;      // 繰返し情報
        private string format;              // 表示形式
        private HorizontalAlignment horizontalAlignment;    // 以下セル装飾
        private VerticalAlignment verticalAlignment;
        private Orientation orientation;
        private bool wrapText = false;
        private bool shrinkToFit = false;
        private bool mergeCells = false;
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
        /// The constructor starts this as an empty list; Clone leaves the clone with its own empty
        /// list.
        /// </summary>
        private List<CellInfo> cellInfoes;                  // 定義された CellInfo オブジェクト
        /// <summary>
        /// Selects which categories CellInfoConverter.GetProperties shows: -1, 0 and 1 show the
        /// name rows, 2 shows cell settings, and 3 and 4 show the name and cell rows.
        /// </summary>
        private int infoKind;
        private string sheetName;

        [Description("Excel のブック、シート、セルを識別するための ID です。")]
        [PropertyDisplayName("ID"),Category("名前")]
        public string ID
        {
            get { return id; }
            set { id = value; }
        }

        /// <summary>
        /// シート名
        /// </summary>
        [Browsable(false)]
        public string SheetName
        {
            get { return sheetName; }
            set { sheetName = value; }
        }

        /// <summary>
        /// With Content visibility the designer writes out the members of the existing
        /// CellPosition, not a new object; the other Content-marked properties below work the same
        /// way.
        /// </summary>
        [Description("Excel シート上のセル位置です。")]
        [PropertyDisplayName("セル位置"),Category("セル")]
        [DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        public CellPosition CellPosition
        {
            get { return cellPosition; }
            set { cellPosition = value; }
        }

        [PropertyDisplayName("セル値"),Category("セル")]
        [DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [Description("セルに設定する値です。")]
        public CellValue CellValue
        {
            get { return cellValue; }
            set { cellValue = value; }
        }

        [Category("セル")]
        [PropertyDisplayName("セル指定方法")]
        [Description("セルの指定方法を設定します。")]
        public CellType CellType
        {
            get { return cellType; }
            set { cellType = value; }
        }

        /// <summary>
        /// Shown only when InfoKind is 2 and CellPosition.RangeCell is true, or when InfoKind falls
        /// outside -1 to 4; the other modes hide the セル繰返し category.
        /// </summary>
        [Description("セルの繰返しを指定します。")]
        [Category("セル繰返し"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [PropertyDisplayName("セル繰返し")]
        public RepeatInfo RepeatInfo
        {
            get { return repeatInfo; }
            set { repeatInfo = value; }
        }


        /// <summary>
        /// Excel の表示形式で設定する　例：0.00、中。
        /// Format　　：#,##0.00
        ///           ：#,##0_-;[Red]#,##0-
        ///           ：M"月"d"日"
        ///           ：0;[Red]0
        ///           ：0.00_);[Red](0.00)
        /// </summary>
        [PropertyDisplayName("表示形式")]
        [Category("表示形式")]
        [Description( "セルの表示形式を設定します。" )]
        public string Format
        {
            get { return format; }
            set { format = value; }
        }

        /// <summary>
        /// 書式に関する情報を扱う
        /// </summary>
        [Description("横方向の文字の配置を設定します。")]
        [PropertyDisplayName("横位置")]
        [Category("配置")]
        public HorizontalAlignment HorizontalAlignment
        {
            get { return horizontalAlignment; }
            set { horizontalAlignment = value; }
        }

        [Category("配置")]
        [Description("縦方向の文字の配置を設定します。")]
        [PropertyDisplayName("縦位置")]
        public VerticalAlignment VerticalAlignment
        {
            get { return verticalAlignment; }
            set { verticalAlignment = value; }
        }

        [Description("文字の方向を設定します。")]
        [PropertyDisplayName("方向") ]
        [Category("配置")]
        public Orientation Orientation
        {
            get { return orientation; }
            set { orientation = value; }
        }

        [Description("折り返して全体を表示を設定します。"), PropertyDisplayName("折り返して全体を表示") ]
        [Category("配置")]
        public bool WrapText
        {
            get { return wrapText; }
            set { wrapText = value; }
        }

        [Category("配置")]
        [Description("縮小して全体を表示を設定します。")]
        [PropertyDisplayName("縮小して全体を表示") ]
        public bool ShrinkToFit
        {
            get { return shrinkToFit; }
            set { shrinkToFit = value; }
        }

        [Description("セルの結合を設定します。")]
        [PropertyDisplayName("セルの結合"),Category("配置") ]
        public bool MergeCells
        {
            get { return mergeCells; }
            set { mergeCells = value; }
        }

        /// <summary>
        /// フォントの情報を扱う
        /// </summary>
        [PropertyDisplayName("フォント")]
        [Category("フォント"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [Description("セルのフォントを設定します。")]
        public FontInfo FontInfo
        {
            get { return fontInfo; }
            set { fontInfo = value; }
        }

        /// <summary>
        /// 罫線の情報を扱う
        /// </summary>
        [Description("箱形罫線を設定します。")]
        [Category("罫線"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [PropertyDisplayName("Box 罫線") ]
        public BoxInfo BoxInfo
        {
            get { return boxInfo; }
            set { boxInfo = value; }
        }

        [PropertyDisplayName("左罫線")]
        [Category("罫線"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [Description("左罫線を設定します。")]
        public BorderInfo LineLeft
        {
            get { return lineLeft; }
            set { lineLeft = value; }
        }
        
        [DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [PropertyDisplayName("上罫線"),Category("罫線"),Description("上罫線を設定します。")]
        public BorderInfo LineTop
        {
            get { return lineTop; }
            set { lineTop = value; }
        }

        [Description( "右罫線を設定します。" )]
        [Category( "罫線" ),PropertyDisplayName("右罫線")]
        [DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        public BorderInfo LineRight
        {
            get { return lineRight; }
            set { lineRight = value; }
        }

        [DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [PropertyDisplayName("下罫線")]
        [Category("罫線")]
        [Description("下罫線を設定します。")]
        public BorderInfo LineBottom
        {
            get { return lineBottom; }
            set { lineBottom = value; }
        }

        [PropertyDisplayName("左上罫線")]
        [Category("罫線"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [Description("左上罫線を設定します。")]
        public BorderInfo LineLeftUp
        {
            get { return lineLeftUp; }
            set { lineLeftUp = value; }
        }

        [Category("罫線"),PropertyDisplayName("右上罫線"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [Description("右上罫線を設定します。")]
        public BorderInfo LineRightUp
        {
            get { return lineRightUp; }
            set { lineRightUp = value; }
        }

        /// <summary>
        /// ハッチング、塗りつぶしに関する情報を扱う
        /// </summary>
        [PropertyDisplayName("塗りつぶし")]
        [Category("塗りつぶし"),DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        [Description("セルの塗りつぶし、パターンを設定します。")]
        public PatternInfo PatternInfo
        {
            get { return patternInfo; }
            set { patternInfo = value; }
        }
        
        /// <summary>
        /// プロパティグリッドに表示するプロパティの種類を決める値。
        /// </summary>
        [Browsable(false)]
        public int InfoKind
        {
            // Browsable(false) keeps this selector off the grid itself, so the user can't change
            // the mode while editing.
            get { return infoKind; }
            set { infoKind = value; }
        }

        /// <summary>
        /// CellInfo の列挙
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
        public List<CellInfo> CellInfoes
        {
            // Content visibility makes the designer write out the listed items instead of
            // replacing the list.
            get { return cellInfoes; }
            set { cellInfoes = value; }
        }

        /// <summary>
        /// CellInfo オブジェクトのコンストラクタ。
        /// デフォルトのプロパティを設定する。
        /// </summary>
        public CellInfo()
        {
            // Every reference-typed member gets a fresh object here; Clone depends on this,
            // because it writes into the clone's sub-objects without creating them.
            id = "";
            cellPosition = new CellPosition();
            cellValue = new CellValue();
            cellType = CellType.A1形式;
            repeatInfo = new RepeatInfo();
            format = "";
            fontInfo = new FontInfo();
            // A new FontInfo gets an explicit font, plain style and underline, and Apply = false,
            // so a fresh cell carries a full font that is marked as not applied.
            fontInfo.Font = new System.Drawing.Font( "MS UI Gothic", 11 );
            fontInfo.FontStyle = FontStyle.Normal;
            fontInfo.FontULine = FontULine.Normal;
            fontInfo.Apply = false;
            boxInfo = new BoxInfo();
            lineLeft = new BorderInfo();
            lineTop = new BorderInfo();
            lineRight = new BorderInfo();
            lineBottom = new BorderInfo();
            lineLeftUp = new BorderInfo();
            lineRightUp = new BorderInfo();
            patternInfo = new PatternInfo();
            // The fill starts as 設定しない and the alignment and orientation get explicit defaults, so
            // an untouched cell has a defined value for every decoration.
            patternInfo.PatternStyle = PatternStyle.設定しない;
            horizontalAlignment = HorizontalAlignment.標準;
            verticalAlignment = VerticalAlignment.中央揃え;
            orientation = Orientation.横書き;
            wrapText = false;
            shrinkToFit = false;
            mergeCells = false;
            // InfoKind 0 puts a new cell in the mode that shows only the name rows.
            cellInfoes = new List<CellInfo>();
            infoKind = 0;
            sheetName = "";
        }
        /// <summary>
        /// Clone を作成するメソッド
        /// </summary>
        /// <returns>CellInfo オブジェクト</returns>
        public object Clone()
        {
            // Building the clone with the constructor gives it separate sub-objects. Values are
            // then copied into those objects, so changing the clone's CellPosition, borders or
            // fill later does not change the original.
            CellInfo clone = new CellInfo();
            clone.id = id;
            // Only the four start and end indexes are copied into the clone's own CellPosition.
            clone.CellPosition.StartColumnIndex = this.CellPosition.StartColumnIndex;
            clone.CellPosition.StartRowIndex = this.CellPosition.StartRowIndex;
            clone.CellPosition.EndColumnIndex = this.CellPosition.EndColumnIndex;
            clone.CellPosition.EndRowIndex = this.CellPosition.EndRowIndex;
            clone.cellValue.DataType = cellValue.DataType;
            clone.cellValue.DataSource = cellValue.DataSource;
            clone.cellValue.DisplayMember = cellValue.DisplayMember;
            clone.cellValue.Comment = cellValue.Comment;
            // This copies the private rangeCell field, which has no property of its own.
            clone.rangeCell = rangeCell;
            clone.cellType = cellType;
            clone.RepeatInfo.RepeatType = this.RepeatInfo.RepeatType;
            clone.RepeatInfo.RepeatTimes = this.RepeatInfo.RepeatTimes;
            clone.RepeatInfo.RepeatLength = this.RepeatInfo.RepeatLength;
            clone.RepeatInfo.RepeatCondition = this.RepeatInfo.RepeatCondition;
            clone.RepeatInfo.Comment = this.RepeatInfo.Comment;
            clone.format = format;
            // Font, FontStyle, FontULine and Apply are copied.
            clone.fontInfo.Font = fontInfo.Font;
            clone.fontInfo.FontStyle = fontInfo.FontStyle;
            clone.fontInfo.FontULine = fontInfo.FontULine;
            clone.fontInfo.Apply = fontInfo.Apply;
            // The box and each single border copy only their style and colour; BoxInfo also copies
            // its BoxType.
            clone.boxInfo.BoxType = boxInfo.BoxType;
            clone.boxInfo.BorderStyle = boxInfo.BorderStyle;
            clone.boxInfo.BorderColor = boxInfo.BorderColor;
            clone.lineLeft.BorderStyle = lineLeft.BorderStyle;
            clone.lineLeft.BorderColor = lineLeft.BorderColor;
            clone.lineTop.BorderStyle = lineTop.BorderStyle;
            clone.lineTop.BorderColor = lineTop.BorderColor;
            clone.lineRight.BorderStyle = lineRight.BorderStyle;
            clone.lineRight.BorderColor = lineRight.BorderColor;
            clone.lineBottom.BorderStyle = lineBottom.BorderStyle;
            clone.lineBottom.BorderColor = lineBottom.BorderColor;
            clone.lineLeftUp.BorderStyle = lineLeftUp.BorderStyle;
            clone.lineLeftUp.BorderColor = lineLeftUp.BorderColor;
            clone.lineRightUp.BorderStyle = lineRightUp.BorderStyle;
            clone.lineRightUp.BorderColor = lineRightUp.BorderColor;
            clone.patternInfo.PatternStyle = patternInfo.PatternStyle;
            clone.patternInfo.BackColor = patternInfo.BackColor;
            clone.patternInfo.ForeColor = patternInfo.ForeColor;
            clone.horizontalAlignment = horizontalAlignment;
            clone.verticalAlignment = verticalAlignment;
            clone.orientation = orientation;
            clone.wrapText = wrapText;
            clone.shrinkToFit = shrinkToFit;
            clone.mergeCells = mergeCells;
            clone.infoKind = infoKind;
            // CellInfoes is not copied, so the clone returned below holds only the empty list from
            // its constructor.
            clone.sheetName = sheetName;
            return clone;
        }
    }
}

#endregion

#region CellInfoCollection

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// CellInfos のコレクションを扱うクラスです。
    /// </summary>
    public class CellInfoCollection : System.Collections.ArrayList
    {
        /// <summary>
        /// Index の指定でオブジェクトを取得する
        /// </summary>
        public CellInfo this[ int index ]
        {
            // Casts the stored element, so an item that is not a CellInfo, added through the
            // untyped base methods, throws InvalidCastException here.
            get { return (CellInfo)base[index]; }
            set { base[index] = value; }
        }

        /// <summary>
        /// オブジェクトを取っての配列を CellInfo オブジェクトの配列に変換して Addの形で登録
        /// </summary>
        /// <param name="obj">CellInfo</param>
        public void AddRange( CellInfo[] obj )
        {
            // The cast picks ArrayList.AddRange, which adds the array elements in order at the
            // end; a null array makes ArrayList throw ArgumentNullException.
            base.AddRange( (System.Collections.ICollection)obj );
        }
    }
}

#endregion

#region CellInfoConverter

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
	/// CellInfo の型変換
	/// </summary>
    internal class CellInfoConverter : System.ComponentModel.TypeConverter
    {
        public override System.ComponentModel.PropertyDescriptorCollection GetProperties( System.ComponentModel.ITypeDescriptorContext context, 
                    object value, 
                    System.Attribute[] attributes )
        {
            // Passing true ignores any custom type descriptor, so this reads the properties
            // declared on the CellInfo type, already filtered by the attributes the grid asks for.
            PropertyDescriptorCollection properties = TypeDescriptor.GetProperties( value, attributes, true );
            // Starts empty; only descriptors that pass the InfoKind test are added.
            PropertyDescriptorCollection subSet = new PropertyDescriptorCollection( new PropertyDescriptor[0] );
            foreach( PropertyDescriptor property in properties )
            {
                bool show = true;
                // value must be a CellInfo; the switch has no default, so an InfoKind outside -1
                // to 4 keeps show true and lists every property.
                switch( ( value as CellInfo ).InfoKind )
                {
                    // In these modes a property is kept only if its Category is 名前, or シート when
                    // InfoKind is 1; a property without a CategoryAttribute is never tested, so it
                    // stays shown.
                    case -1:
                    case 0:
                    case 1:
                        foreach( Attribute attribute in property.Attributes )
                        {
                            if( attribute.GetType() == typeof( CategoryAttribute ) )
                            {
                                string category = ( (CategoryAttribute)attribute ).Category;
                                // Example: with InfoKind 0, Format (category 表示形式) reaches the
                                // else branch and is hidden, while ID (名前) is kept.
                                if( ( category == "シート" && ( value as CellInfo ).InfoKind == 1 ) || category == "名前" )
                                { }
                                else
                                { show = false; break; }
                            }
                        }
                        break;
                    // Mode 2 shows every category except シート, and shows セル繰返し only for a range
                    // cell.
                    case 2:
                        foreach( Attribute attribute in property.Attributes )
                        {
                            if( attribute.GetType() == typeof( CategoryAttribute ) )
                            {
                                string category = ( (CategoryAttribute)attribute ).Category;
                                if( category == "セル繰返し")
                                {
                                     // Reads RangeCell from CellPosition, so the repeat rows
                                     // follow the position's range setting.
                                     if( ( value as CellInfo ).CellPosition.RangeCell == false )
                                    { show = false;break; }
                                }
                                else
                                {
                                    if( category == "シート" )
                                    { show = false; break; }
                                }
                            }
                        }
                        break;
                    // Modes 3 and 4 keep only the 名前 and セル categories, and hide シート.
                    case 3:
                    case 4:
                        foreach( Attribute attribute in property.Attributes )
                        {
                            if( attribute.GetType() == typeof( CategoryAttribute ) )
                            {
                                string category = ( (CategoryAttribute)attribute ).Category;
                                if( category == "シート" )
                                { show = false; break; }
                                // Example: CellType (セル) and ID (名前) pass, while FontInfo (フォント)
                                // is hidden.
                                if( category == "名前" || category == "セル")
                                { }
                                else
                                {
                                    show = false; break;
                                }
                            }
                        }
                        break;
                }
                if( show )
                {
                    // Each kept descriptor is wrapped, so the grid shows the PropertyDisplayName
                    // text instead of the C# property name.
                    subSet.Add( new PropertyDisplayPropertyDescriptor( property ) );
                }
            }
            return subSet;
        }
        public override bool GetPropertiesSupported( System.ComponentModel.ITypeDescriptorContext context )
        {
            // Returning true lets the grid expand a CellInfo and ask GetProperties for its rows.
            return true;
        }
    }
}

#endregion

#region AttributePropertyDisplayName

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// PropertyDisplayName を設定するための属性クラス
    /// </summary>
    [AttributeUsage( AttributeTargets.Property )]
    internal class PropertyDisplayNameAttribute : Attribute
    {
        private string myPropertyDisplayName;

        public PropertyDisplayNameAttribute( string name )
        {
            myPropertyDisplayName = name;
        }

        public string PropertyDisplayName
        {
            get{ return myPropertyDisplayName; }
        }
    }
    /// <summary>
    /// Passes every member to the wrapped descriptor, and changes only DisplayName.
    /// </summary>
    public class PropertyDisplayPropertyDescriptor : PropertyDescriptor
    {
        private PropertyDescriptor oneProperty;

        /// <summary>
        /// The base constructor copies the wrapped descriptor's name and attributes; the overrides
        /// below still go to oneProperty for values and metadata.
        /// </summary>
        public PropertyDisplayPropertyDescriptor( PropertyDescriptor desc ) : base( desc )
        {
            oneProperty = desc;
        }
        public override bool CanResetValue( object component )
        {
            return oneProperty.CanResetValue( component );
        }
        public override Type ComponentType
        {
            get { return oneProperty.ComponentType; }
        }
        public override object GetValue( object component )
        {
            return oneProperty.GetValue( component );
        }
        public override string Description
        {
            get { return oneProperty.Description; }
        }
        public override string Category
        {
            get { return oneProperty.Category; }
        }
        public override bool IsReadOnly
        {
            get { return oneProperty.IsReadOnly; }
        }
        public override void ResetValue( object component )
        {
            oneProperty.ResetValue( component );
        }
        public override bool ShouldSerializeValue( object component )
        {
            return oneProperty.ShouldSerializeValue( component );
        }
        public override void SetValue( object component, object value )
        {
            oneProperty.SetValue( component, value );
        }
        public override Type PropertyType
        {
            get { return oneProperty.PropertyType; }
        }
        public override string DisplayName
        {
            get
            {
                PropertyDisplayNameAttribute deploy;
                // Looks up the attribute by type; a property without PropertyDisplayName falls
                // back to the wrapped descriptor's own display name.
                deploy = (PropertyDisplayNameAttribute)oneProperty.Attributes[typeof( PropertyDisplayNameAttribute )];
                if( deploy != null )
                {
                    return deploy.PropertyDisplayName;
                }
                return oneProperty.DisplayName;
            }
        }
    }
}

#endregion

#region Nengo

namespace JalvoRia.ExcelCreator
{
    /// <summary>
    /// One era: date is the start serial and the three strings are the one-letter, one-character
    /// and full era names that GetNengo returns.
    /// </summary>
    internal struct Nengo
    {
        /// <summary>
        /// Stays 0 until FormatDateTime.Init fills it with the era start serial.
        /// </summary>
        internal double date;
        internal string alpha;
        internal string shorten;
        internal string normal;
        public Nengo( double d, string a, string s, string n )
        {
            date = d;
            alpha = a;
            shorten = s;
            normal = n;
        }
    }
}

#endregion

#region FormatDateTime

namespace JalvoRia.ExcelCreator
{
    /// <summary>
    /// Converts between date serial numbers and year, month, day and time fields, and gives the
    /// Japanese era and era year for a serial.
    /// </summary>
    internal class FormatDateTime
    {
        /// <summary>
        /// Days before each month in a non-leap year; index m holds the days before month m+1, so
        /// month 3 has 90 - 59 = 31 days.
        /// </summary>
        internal static int[] rgMonthDays = { 0, 31, 59, 90, 120, 151,
                                      181, 212, 243, 273, 304, 334, 365 };

        /// <summary>
        /// Serials outside this range make TmFromOleDate return false without changing the fields.
        /// </summary>
        private const int MIN_DATE = -657434;
        private const int MAX_DATE = 2958465;

	    /// <summary>
	    /// Half a second as a fraction of a day (0.5 / 86400).
	    /// </summary>
	    private const double HALF_SECOND = 5.787037037037037e-06;   // 0.5 秒

        /// <summary>
        /// -1 marks that no serial has been set through SetDate(double), so a digit change has
        /// nothing to convert again.
        /// </summary>
        private double internalDate = -1;

        /// <summary>
        /// Number of millisecond digits shown, from 0 to 3; it sets how far ConvertSerialToTm
        /// rounds.
        /// </summary>
        private int digitDisplayMilliSecond;

        /// <summary>
        /// Index 0 is January.
        /// </summary>
        internal static string[] veryShortMonth = { "J", "F", "M", "A", "M", "J", "J", "A", "S", "O", "N", "D" };
        internal static string[] shortMonth = { "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec" };
        internal static string[] normalMonth = { "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December" };

        /// <summary>
        /// These week arrays start at Saturday, as does the weekday numbering in TmFromOleDate,
        /// where 1 means Saturday.
        /// </summary>
        internal static string[] shortWeek = { "土", "日", "月", "火", "水", "木", "金" };
        internal static string[] longWeek = { "土曜日", "日曜日", "月曜日", "火曜日", "水曜日", "木曜日", "金曜日" };
        internal static string[] shortWeekAlpha = { "Sat", "Sun", "Mon", "Tue", "Wed", "Thu", "Fri" };
        internal static string[] longWeekAlpha = { "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday" };

        /// <summary>
        /// Static and shared by all instances, newest era first, so the search in GetWareki and
        /// GetNengo stops at the latest era that has started.
        /// </summary>
        internal static Nengo[] Nengo = new Nengo[]
        { new Nengo( 0, "H", "平", "平成"), new Nengo( 0, "S", "昭", "昭和"), new Nengo( 0, "T", "大", "大正"), new Nengo( 0, "M", "明", "明治") };

        /// <summary>
        /// The serial after the sub-60 shift and the rounding in ConvertSerialToTm; the
        /// year/month/day constructors set it directly through OleDateFromTm.
        /// </summary>
        internal double date;

        /// <summary>
        /// Filled only by ConvertSerialToTm, so the year/month/day constructors leave these at 0.
        /// </summary>
        internal ushort internalYear;
        internal ushort internalMonth;
        internal ushort internalDay;
        internal ushort internalHour;
        internal ushort internalMinute;
        internal ushort internalSecond;
        internal ushort internalMilliSecond;

        public FormatDateTime()
        {
            Init();
        }

        public FormatDateTime( double d )
        {
            Init();
            SetDate( d );
        }

        /// <summary>
        /// Sets only date through OleDateFromTm; invalid input leaves date at 0 because the return
        /// value is dropped.
        /// </summary>
        public FormatDateTime( ushort year, ushort month, ushort day )
        {
            Init();
            SetDate( year, month, day, 0, 0, 0 );
        }

        public FormatDateTime( ushort year, ushort month, ushort day, ushort hour, ushort minute, ushort second )
        {
            Init();
            SetDate( year, month, day, hour, minute, second );
        }

        internal int DigitDisplayMilliSecond
        {
            get { return digitDisplayMilliSecond; }
            set
            {
                // Values outside 0 to 3 are ignored silently, and the old digit count stays.
                if( value < 0 || value > 3 ) return;
                if( value != digitDisplayMilliSecond )
                {
                    digitDisplayMilliSecond = value;
                    // When a serial has been set, changing the digit count converts it again,
                    // because the rounding step depends on it.
                    if( internalDate ==  -1 ) return;
                    ConvertSerialToTm();
                }
            }
        }

        internal double HalfSecond
        {
            get { return HALF_SECOND; }
        }

        /// <summary>
        /// Returns the year within the era: for a date in 1990 in the 平成 era, 1990 - 1989 + 1 = 2.
        /// </summary>
        public ushort GetWareki()
        {
            int eraIndex = 0;
            // Takes the first era, newest first, whose start is at or before date.
            for( ; eraIndex < Nengo.Length; eraIndex++ )
            {
                if( date >= Nengo[eraIndex].date ) break;
            }
            // If no era start is at or before the date the loop ends with eraIndex equal to
            // Nengo.Length, and Nengo[eraIndex] throws IndexOutOfRangeException before this check is
            // reached; the check only steps back for an entry whose normal name is null.
            if( Nengo[eraIndex].normal == null ) eraIndex--;
            // Builds a FormatDateTime from the era start serial, which runs ConvertSerialToTm, so
            // that internalYear holds the year the era began.
            FormatDateTime startNengo = new FormatDateTime( Nengo[eraIndex].date );
            return ( ushort )( internalYear - startNengo.internalYear + 1 );
        }

        /// <summary>
        /// length 1 returns the letter (H), 2 the one-character form (平), and any other value the
        /// full name (平成).
        /// </summary>
        public string GetNengo( int length )
        {
            int eraIndex = 0;
            for( ; eraIndex < Nengo.Length; eraIndex++ )
            {
                if( date >= Nengo[eraIndex].date ) break;
            }
            if( Nengo[eraIndex].normal == null ) eraIndex--;
            switch( length )
            {
            case 1:
                return Nengo[eraIndex].alpha;
            case 2:
                return Nengo[eraIndex].shorten;
            default:
                return Nengo[eraIndex].normal;
            }
        }

        public bool SetDate( double d )
        {
            internalDate = d;
            return ConvertSerialToTm();
        }

        /// <summary>
        /// Converts internalDate into the internal* fields and leaves the adjusted serial in date;
        /// returns false if the serial is out of range.
        /// </summary>
        private bool ConvertSerialToTm()
        {
            date = internalDate;
            // Serials below 60 are shifted up by one day before conversion.
            if( date < 60 ) date++;
            double m;
            // Rounds by adding half of the last shown digit: 0 digits adds 0.5 s, 1 adds 0.05 s,
            // and 3 adds 0.0005 s, away from zero. Example: 12:00:59.6 shown with 0 digits becomes
            // 12:01:00.1, so it shows 12:01:00.
            if( digitDisplayMilliSecond >= 0 && digitDisplayMilliSecond <= 3 && date < MAX_DATE )
            {
                m = ( date > 0 ) ? HALF_SECOND : -HALF_SECOND;
                date += m / System.Math.Pow( 10.0, (double)digitDisplayMilliSecond );
            }
            tm dt = new tm();
            // On failure dt keeps the values it was created with, and these are still copied into
            // the fields.
            bool retVal = TmFromOleDate( date, ref dt );
            internalYear = ( ushort )dt.tm_year;
            internalMonth = ( ushort )dt.tm_mon;
            internalDay = ( ushort )dt.tm_mday;
            internalHour = ( ushort )dt.tm_hour;
            internalMinute = ( ushort )dt.tm_min;
            internalSecond = ( ushort )dt.tm_sec;
            internalMilliSecond = ( ushort )dt.tm_millisec;
            return retVal;
        }

        private void Init()
        {
            // Runs only while the first era date is 0. It first sets that date to 1, so the
            // FormatDateTime objects built below call Init and skip this block, then puts each era
            // start serial into the shared table.
            if( Nengo[0].date == 0 )
            {
                // 再帰呼び出しで初期化が繰り返されないよう仮の値をセットする
                Nengo[0].date = 1;
                // 平成
                Nengo[0].date = new FormatDateTime( 1989, 1, 8 ).date;
                // 昭和
                Nengo[1].date = new FormatDateTime( 1926, 12, 25 ).date;
                // 大正
                Nengo[2].date = new FormatDateTime( 1912, 7, 30 ).date;
                // 明治
                Nengo[3].date = new FormatDateTime( 1868, 1, 1 ).date;
            }
        }

        private bool SetDate( ushort year, ushort month, ushort day, ushort hour, ushort minute, ushort second )
        {
            return OleDateFromTm( year, month, day, hour, minute, second, ref date );
        }

        private static bool OleDateFromTm( ushort year, ushort month, ushort day, ushort hour, ushort minute, ushort second, ref double dest )
        {
            // Year 0 is allowed, since ushort can't be negative; the day and time limits are
            // checked after the leap test.
            if( year > 9999 || month < 1 || month > 12 )
            {
                // 日付は 0-9999 年目でなければなりません。
                return false;
            }
            // Gregorian rule: 2000 is a leap year and 1900 is not (divisible by 100 but not by
            // 400).
            bool isLeapYear = ( ( ( ( year & 3 ) == 0 ) && ( ( year % 100 != 0 ) || ( year % 400 == 0 ) ) ) );
            // The extra day is added only for 29 February of a leap year, for example 59 - 31 + 1
            // = 29; every other February date is tested against 28.
            int lastDay = rgMonthDays[ month ] - rgMonthDays[ month - 1 ] + ( ( isLeapYear && day == 29 && month == 2 ) ? 1 : 0 );
            if( day < 1 || day > lastDay || hour > 23 || minute > 59 || second > 59 )
            {
                return false;
            }
            // Counts days from year 0: year*365, plus the leap days up to and including this year,
            // plus the days before the month, plus the day. Example for 1 March 2000: 730000 + 500
            // - 20 + 5 + 59 + 1 = 730545.
            long totalDays = year * 365L + year / 4 - year / 100 + year / 400 + rgMonthDays[ month - 1 ] + day;
            // In January and February the year's own leap day has been counted but has not
            // happened yet, so it is taken off.
            if( month <= 2 )
            {
                // うるう年の場合は「1」を差し引く
                if( isLeapYear ) totalDays--;
            }
            // This offset is added back in TmFromOleDate, so the two conversions use the same day
            // zero.
            totalDays -= 693959L;
            // Timeを計算する
            double time = ( (long)( hour * 3600ul + minute * 60ul + second ) ) / (double)( 24L * 60 * 60 );
            // The time fraction takes the sign of the day count, so 12:00 is +0.5 on a positive
            // day and -0.5 on a negative one.
            dest = totalDays + ( totalDays >= 0 ? time : -time );
            return true;
        }

        private static bool TmFromOleDate( double sourceDate, ref tm dest )
        {
            // Out-of-range input returns false before dest is touched.
            if( sourceDate > MAX_DATE || sourceDate < MIN_DATE )
            {
                return false;
            }
            // Splits the day count into 400-year, 100-year, 4-year and 1-year cycles, the reverse
            // of the sum in OleDateFromTm.
            long nDaysAbsolute, nMinutesInDay, n400Years, n400Century, n4Years, n4Day, n4Yr;
            bool bLeap4 = true;

            // The cast below truncates toward zero, so a negative serial keeps its whole day part.
            double backDate = sourceDate;

            // 絶対日を計算する
            nDaysAbsolute = (long)(backDate) + 693959L;

            // The time of day comes from the absolute fraction: -1.25 gives 0.25 * 86400 = 21600
            // seconds, which is 06:00.
            backDate = Math.Abs( backDate );
            double tt = ( backDate - Math.Floor( backDate ) ) * 86400.0;
		    // 曜日を計算する (1:土曜日)
            dest.tm_wday = (int)((nDaysAbsolute - 1) % 7L) + 1;

            // 400 年周期内の位置
    	    n400Years = nDaysAbsolute / 146097L;
            // 146097 is the number of days in 400 Gregorian years.
            nDaysAbsolute %= 146097L;
    	    // 400 年内の世紀
            n400Century = (nDaysAbsolute - 1) / 36524L;
            // The first century of a 400-year cycle has 36525 days, because its first year is a
            // leap year, so the later centuries are counted from one day on; each century has
            // 36524 days.
            if( n400Century != 0L )
            {
                nDaysAbsolute = (nDaysAbsolute - 1) % 36524L;
        		// 世紀内の 4 年周期
                n4Years = (nDaysAbsolute + 1) / 1461L;
                // In a later century the first 4-year block has only 1460 days, since the century
                // year is not a leap year; the +1 lines the blocks up, and block 0 is marked
                // non-leap.
                if( n4Years != 0L )
                    n4Day = (nDaysAbsolute + 1) % 1461L;
                else
                {
                    // Marks the short first block of a later century, whose first year has no 29
                    // February.
                    bLeap4 = false;
                    n4Day = nDaysAbsolute;
                }
            }
            else
            {
                n4Years = nDaysAbsolute / 1461L;
        		n4Day = nDaysAbsolute % 1461L;
            }
	        // In a leap block the first year has 366 days, so later years are counted from one day
	        // on.
	        if( bLeap4 )
            {
                // 4 年周期の最初の年はうるう年
                n4Yr = (n4Day - 1) / 365L;
                // Only years after the first are reduced to a day within the year; the first year
                // keeps its 0 to 365 index.
                if( n4Yr != 0L )
                    n4Day = (n4Day - 1) % 365L;
    	    }
	        else
            {
        		// Without a leap first year every year of the block has 365 days.
        		n4Yr = n4Day / 365L;
                n4Day %= 365L;
            }
            // 年内の通算日
            dest.tm_yday = (int)n4Day + 1;
            // Adds up the cycles into the year number that OleDateFromTm started from.
            dest.tm_year = (int)(n400Years * 400L + n400Century * 100L +
                    n4Years * 4L + n4Yr);

            bool isLeapDay = false;
            if( n4Yr == 0L && bLeap4 )
            {
                // Day index 59 of a leap first year (31 + 28 days before it) is 29 February; later
                // days drop by one to fit the non-leap table.
                if( n4Day == 59L )
                {
                    // ２月２９日
                    dest.tm_mon = 2;
                    dest.tm_mday = 29;
                    isLeapDay = true;
                }
                else if( n4Day >= 60L )
                    n4Day--;
            }
            if( !isLeapDay )
            {
                // Makes the day 1-based to match rgMonthDays.
                n4Day++;
		        // 月と日を求める
        	    dest.tm_mon = (int)((n4Day >> 5) + 1L);
                // The guess day/32 + 1 is never past the right month, because no month has more
                // than 31 days; this loop moves it forward. Example: day 45 gives month 2, 45 is
                // not above 59, so the day is 45 - 31 = 14 February.
                while( n4Day > rgMonthDays[dest.tm_mon] )
    			    dest.tm_mon++;
                dest.tm_mday = (int)(n4Day - rgMonthDays[dest.tm_mon - 1]);
            }
            // With no time part, tm_millisec is not written here.
            if( tt == 0.0 )
            {
                dest.tm_hour = dest.tm_min = dest.tm_sec = 0;
            }
            else
            {
                // Whole seconds come from the truncated seconds of the day; the fraction that
                // remains becomes milliseconds.
                dest.tm_sec = (int)tt % 60;
                dest.tm_millisec = (int)((((tt % 60) - dest.tm_sec)) * 1000);
                // Example: tt 43200 gives 720 minutes, so minute 0 and hour 12.
                nMinutesInDay = (int)tt/60;
                dest.tm_min = (int)nMinutesInDay % 60;
                dest.tm_hour = (int)nMinutesInDay/60;
            }
            return true;
        }
    }
}

#endregion

#region ColorTable

namespace JalvoRia.ExcelCreator
{
    /// <summary>
    /// Pairs a colour name with a short colour code.
    /// </summary>
    internal struct ColorTable
    {
        internal string colorName ;
        internal short color ;
        public ColorTable( string s, short c )
        {
            colorName = s ;
            color = c ;
        }
    }
}

#endregion
