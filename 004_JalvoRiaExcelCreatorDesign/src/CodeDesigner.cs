/*
 * A design-time component that exposes Excel-generation settings in the property grid and forwards
 * almost every one of them to a single Designer object it owns. Each property getter and setter
 * reads or writes the matching member of that object, so the component itself holds little state.
 * DataSource also keeps its own DataSet copy and derives a data set name from the value's text
 * form. The Designer getter clears the Modify flag before returning the object.
 */
using System;
using System.Data;
using System.ComponentModel;
using System.ComponentModel.Design;

namespace JalvoRia.ExcelCreator.Design
{
	[System.Drawing.ToolboxBitmapAttribute(typeof(CodeDesigner), "Design.bmp")]
	public class CodeDesigner : System.ComponentModel.Component
	{
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Created when the field is initialised, so every forwarding property works before
		/// InitializeComponent runs.
		/// </summary>
		private JalvoRia.ExcelCreator.Design.Designer designer = new Designer ();
		/// <summary>
		/// Backs the DataSource getter; only the DataSource setter assigns it, which keeps it
		/// matching designer.DataSource.
		/// </summary>
		private System.Data.DataSet dataSet;

		public CodeDesigner()
		{
            InitializeComponent();
		}

		/// <summary> 
		/// 必要なコンストラクタ引数を使用する Component の初期化 
		/// </summary>
		/// <param name="container"></param>
		public CodeDesigner(System.ComponentModel.IContainer container)
		{
			// Registers this component with the container first, so it is sited and disposed with
			// its owner; a null container throws here.
			container.Add(this);
			InitializeComponent();
		}

		#region プロパティ

		/// <summary>
		/// コードデザイナを起動します。
		/// </summary>
		[Browsable(true)]
		[Editor(typeof(CodeDesignEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[Category ("デザイン")]
		[Description ("コードデザイナを起動します。")]
		public Designer Designer
		{
			get 
			{
				// Whatever its prior value, Modify is false after every read of this property.
				if (designer.Modify)
				{
					designer.Modify = false;
				}
				return designer;
			}
		}

		/// <summary>
		/// コードデザイナファイル名を設定します。
		/// </summary>
		[Editor(typeof(System.Windows.Forms.Design.FileNameEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[Category ("デザイン")]
		[Description ("コードデザイナファイル名を設定します。")]
		[DefaultValue("")]
		public string CodeDesignerFileName
		{
			// Maps to designer.FileName, the code designer file, which is separate from the Excel
			// file handled by FileName further down.
			get {return designer.FileName;}
			set {designer.FileName = value;}
		}

		/// <summary>
		/// 開発言語を設定します。
		/// </summary>
		[Browsable (true)]
		[DefaultValue (Language.VB)]
		[Category ("全般")]
		[Description ("使用する開発言語を設定します。")]
		public Language Language
		{
			get {return designer.Language;}
			set {designer.Language = value;}
		}

		/// <summary>
		/// データセットを設定、取得します。
		/// </summary>
		[Description ("データセットを設定、取得します。")]
		[DefaultValue(null)]
		[AttributeProvider(typeof(IListSource))]
		[Category ("全般")]
		public object DataSource 
		{
			// The value must be null or a DataSet; anything else makes the cast throw
			// InvalidCastException before any field changes.
			set 
            {
				//変数の格納
				dataSet      = (System.Data.DataSet)value;
				designer.DataSource = (System.Data.DataSet)value;
				//データセット名の格納
				if (value != null)
				{
					// Reads back from designer.DataSource, so the assignment above must come
					// first.
					string  dname = designer.DataSource.ToString ();
					int     z = dname.IndexOf ("[");
					if (z >=0)
					{
						// Keeps only the text before the first bracket, e.g. "dataSet1
						// [System.Data.DataSet]" becomes "dataSet1 " and is then trimmed to
						// "dataSet1"; without a bracket the whole string is trimmed.
						dname = dname.Substring (0, z);
					}
					// On null the name is left unchanged, so a cleared DataSource keeps the
					// previous DataSetName.
					designer.DataSetName = dname.Trim ();
				}
			}
			get 
            {
				//戻り値を返す
				return dataSet;
			}
		}

		/// <summary>
		/// コードデザイナに渡すコンポーネント名を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue("")]
		[Category ("全般")]
		[Description ("コードデザイナに渡す自身のコンポーネント名を設定します。")]
		public string ComponentName
		{
			get {return designer.ComponentName;}
			set {designer.ComponentName = value;}
		}

		/// <summary>
		/// カウンタの変数名を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue("row")]
		[Category ("全般")]
		[Description ("カウンタの変数名を設定します。")]
		public string CounterName
		{
			get {return designer.CounterName;}
			set {designer.CounterName = value;}
		}

		/// <summary>
		/// キーワード文字列を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue("**")]
		[Category ("全般")]
		[Description ("キーワード文字列を設定します。")]
		public string Keyword
		{
			get {return designer.Keyword;}
			set {designer.Keyword = value;}
		}
	
		/// <summary>
		/// オープン時の種別設定です。
		/// </summary>
		[Browsable(true)]
		[DefaultValue(OpenType.Overlay)]
		[Category ("ファイル")]
		[Description("オープン処理の種類を設定します。")]
		public OpenType OpenType
		{
			get {return designer.OpenType;}
			set {designer.OpenType = value;}
		}
	
		/// <summary>
		/// EXCELのバージョン情報を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue(Version.ver2010)]
		[Category ("ファイル")]
		[Description("作成する Excel ファイルのバージョンを設定します。")]
		public Version Version
		{
			get {return designer.Version;}
			set {designer.Version = value;}
		}

		/// <summary>
		/// シートの数を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue(3)]
		[Category ("ファイル")]
		[Description("CreateBook 時のシート数を設定します。")]
		public int SheetCount
		{
			// The DefaultValue attributes on these properties only guide the property grid; the
			// real starting values come from the Designer object.
			get {return designer.SheetCount;}
			set {designer.SheetCount = value;}
		}

		/// <summary>
		/// ファイル名を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue("")]
		[Category ("ファイル")]
		[Description ("Excel ファイル名を設定します。")]
		[Editor(typeof(System.Windows.Forms.Design.FileNameEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public string FileName
		{
			// Maps to designer.OpenFileName, not designer.FileName.
			get {return designer.OpenFileName;}
			set {designer.OpenFileName = value;}
		}
	
		/// <summary>
		/// テンプレートファイル名を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue("")]
		[Category ("ファイル")]
		[Description ("テンプレートファイル名を設定します。")]
		[Editor(typeof(System.Windows.Forms.Design.FileNameEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public string TemplateName
		{
			get {return designer.TemplateName;}
			set {designer.TemplateName = value;}
		}
	
		/// <summary>
		/// CloseBook 時の適用フラグです。
		/// </summary>
		[Browsable(true)]
		[DefaultValue(true)]
		[Category ("ファイル")]
		[Description("CloseBook 時の適用フラグを設定します。")]
		public bool CloseBook
		{
			get {return designer.CloseBook;}
			set {designer.CloseBook = value;}
		}
	
		/// <summary>
		/// Embed 時の引数名を設定します。
		/// </summary>
		[Browsable(true)]
		[DefaultValue("")]
		[Category ("ファイル")]
		[Description("Embed 時の引数名を設定します。")]
		public string EmbedInfo
		{
			// The property name differs from its target: it forwards to
			// designer.EmbedVariableName.
			get {return designer.EmbedVariableName;}
			set {designer.EmbedVariableName = value;}
		}
		#endregion

		/// <summary> 
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Managed components are released only on an explicit dispose, not when called from a
			// finalizer.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			// Runs in both cases so the base Component can finish its own cleanup.
			base.Dispose( disposing );
		}


		#region コンポーネント デザイナで生成されたコード 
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
