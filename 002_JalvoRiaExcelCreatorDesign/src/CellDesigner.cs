/*
 * CellDesigner is a design-time component that wraps one Cells object and shows its settings in
 * the property grid, with Cells edited through CellEditor. FileName and ExcelFileType pass
 * straight through to that Cells object. DataSource keeps the DataSet in a field, hands it to
 * Cells and derives a data set name from it. The GetCellInfo overloads load a layout from a file
 * or stream and return the resulting BookInfo bound to that DataSet. DataSource should therefore
 * be set before loading, because loading reads the stored field.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using System.Data;
using System.Windows.Forms.Design;
using JalvoRia.ExcelCreator;
using System.Drawing.Design;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
    /// <summary>
    /// セルデザイナコンポーネント
    /// </summary>
    [ToolboxBitmap(typeof(CellDesigner), "Design.bmp")]
    public class CellDesigner : System.ComponentModel.Component
    {
        /// <summary>
        /// Created by InitializeComponent and released in Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Cells オブジェクト生成
        /// </summary>
        private Cells cells = new Cells();

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public CellDesigner()
        {
            InitializeComponent();
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="container"></param>
        public CellDesigner(System.ComponentModel.IContainer container)
        {
            ///
            /// コンストラクタ サポートに必要です。
            ///
            container.Add(this);
            // Adding itself to the container first lets the host container dispose this component
            // along with the others.
            InitializeComponent();
        }

        /// <summary>
        /// セルプロパティ設定エディタ プロパティ
        /// </summary>
        [Category("セル"), Description("セル情報エディタ起動します。"), Browsable(true)]
        [Editor(typeof(CellEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]	//重要！
        public Cells Cells
        {
            get
            {
                // Each read of the property clears the Modify flag, so any code that reads Cells
                // also resets its modified state.
                if (cells.Modify == true)
                {
                    cells.Modify = false;
                }
                return cells;
            }
        }

        /// <summary>
        /// Holds the same DataSet instance that is given to cells.DataSource; the GetCellInfo
        /// overloads pass it to Cells again on every load.
        /// </summary>
        private System.Data.DataSet dataSet = null;

        /// <summary>
        /// データソース プロパティ
        /// </summary>
        [Category("データ")]
        [Description("データセットを設定、取得します。")]
        [AttributeProvider(typeof(IListSource))]
        [DefaultValue(null)]
        [RefreshProperties(RefreshProperties.Repaint)]
        public object DataSource
        {
            get { return dataSet; }
            set 
            { 
                // A value that is not a DataSet throws InvalidCastException here, while null
                // passes through the cast and clears both fields.
                dataSet = (System.Data.DataSet)value;
                this.cells.DataSource = (System.Data.DataSet)value;
                // When the value is null, DataSetName is not touched and keeps its previous value.
                if (value != null)
                {
                    // The name is the text before the first '[', trimmed; for example, "dsMain
                    // [Type]" gives "dsMain", and text without '[' is only trimmed.
                    string sName = this.cells.DataSource.ToString();
                    int n = sName.IndexOf("[");
                    if (n >= 0)
                    {
                        sName = sName.Substring(0, n);
                    }
                    this.cells.DataSetName = sName.Trim();
                }
            }
        }

        /// <summary>
        /// アプリケーションファイル名
        /// </summary>
        [Category("全般"),Description("セルデザイナファイル名を設定、取得します。")]
        [Editor(typeof(System.Windows.Forms.Design.FileNameEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public string FileName
        {
            get { return cells.FileName; }
            set { cells.FileName = value; }
        }

        /// <summary>
        /// Excelファイル種別の設定、取得
        /// </summary>
        [Description("Excel ファイル種別を設定します。")]
        [Category("全般")]
        public ExcelFileType ExcelFileType
        {
            get { return cells.FileType; }
            set { cells.FileType = value; }
        }

        /// <summary>
        /// CellInfo オブジェクトを返す
        /// </summary>
        /// <returns></returns>
        public CellInfo GetCellInfo()
        {
            if (cells != null)
            {
                return cells.BookInfo;
            }
            return null;
        }

        /// <summary>
        /// 指定したファイルからCellInfo オブジェクトを返す
        /// </summary>
        /// <returns></returns>
        public CellInfo GetCellInfo(string fileName)
        {
            if (cells != null)
            {	
                // The data set is assigned before loading so that the load runs with the current
                // DataSet, and it is then also set on the loaded BookInfo's cell values.
                cells.DataSource = dataSet;
                cells.LoadFile(fileName);
                cells.BookInfo.CellValue.DataSource = dataSet;
                return cells.BookInfo;
            }
            return null;
        }

        /// <summary>
        /// ストリームからCellInfo オブジェクトを返す
        /// </summary>
        /// <param name="stream"></param>
        /// <returns></returns>
        public CellInfo GetCellInfo(Stream stream)
        {
            if (cells != null)
            {	
                cells.DataSource = dataSet;
                // Works the same way as the file overload, but the layout is read from the given
                // stream.
                cells.LoadStream(stream);
                cells.BookInfo.CellValue.DataSource = (System.Data.DataSet)dataSet;
                return cells.BookInfo;
            }
            return null;
        }

        /// <summary> 
        /// 使用されているすべてのリソースをクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose( bool disposing )
        {
            // Managed components are released only when disposing is true, and the base class is
            // always called afterwards.
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region コンポーネント デザイナ生成コード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }
        #endregion
    }
}
