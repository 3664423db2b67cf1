/*
 * Hosts a cell-information editor in a Windows Forms window and moves its data in and out of a
 * Cells model. On Load the form reads a .dsnx file if Cells.FileName is set, shows any cell info
 * already present or starts empty, and then binds the data source. Menu items and toolbar buttons
 * share the same new, open, save, import and generate-code handlers. The editor's CanUndo state
 * serves as the unsaved-changes flag, driving the title asterisk, the enabled state of save, undo
 * and redo, the discard prompts and the close result. Import reads variable and name positions
 * from an Excel workbook through CoreComponent; generate-code copies source text to the clipboard.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// Windows フォームです。
	/// </summary>
	public class DesignerForm : Form
	{
		/// <summary>
		/// Base window title; SetTitle appends "*" to it while the editor has undoable edits.
		/// </summary>
		private const string title = "セル情報の設定";
		/// <summary>
		/// Path of the current .dsnx file; an empty value makes SaveFile show the save dialog even
		/// for plain Save.
		/// </summary>
		private string fileName = "";
		/// <summary>
		/// True from the end of Load until FormClosing finishes.
		/// </summary>
		private bool isShow = false;
		/// <summary>
		/// Model shared with callers; it is replaced by the editor's output at load, save, generate
		/// and accepted close.
		/// </summary>
		private Cells cells = new Cells();
		/// <summary>
		/// Directory of the last opened or saved file; when empty, the open and import dialogs
		/// start in the Personal folder instead.
		/// </summary>
		private string currentPath = "";

		/// <summary>
		/// 初期化します。
		/// </summary>
		public DesignerForm()
		{
			InitializeComponent();
		}

		/// <summary>
		/// セルの情報データを取得／設定します。
		/// </summary>
		public Cells Cells
		{
			get
			{
				// Each read pulls the editor's current content and replaces the field, so callers
				// see edits without any explicit commit.
				this.cells = this.cellInfoEditor.GetCellInfos();
				return this.cells;
			}
			set
			{ 
				this.cells = value;
				// Pushes the model into the editor at once, so a value set before showing the form
				// is what Load finds.
				this.cellInfoEditor.SetCellInfos(this.cells);
			}
		}

		/// <summary>
		/// ウィンドウが表示中かを取得します。
		/// </summary>
		public bool IsShow
		{
			get
			{
				return this.isShow;
			}
		}

		private void MainForm_Load(object sender, EventArgs e)
		{
			this.cellInfoEditor.Orientation = System.Windows.Forms.Orientation.Vertical;
			this.cellInfoEditor.Clear();
			
			// The keyword is copied before any file is loaded, so it comes from the Cells object
			// as supplied by the caller.
			this.cellInfoEditor.Keyword = this.cells.Keyword;

			// セルデザイナのファイル名がセットされているのであれば、データを読み込む
			if (!string.IsNullOrEmpty(this.cells.FileName))
			{
				// Loads into the same Cells object, so the count check below sees the file's
				// contents.
				this.cells.LoadFile(this.cells.FileName);
				this.fileName = this.cells.FileName;
				this.currentPath = System.IO.Path.GetDirectoryName(this.fileName);
			}

			// ランタイム時にコードから読み込んだデータがあれば、表示する
			
			if (this.cells.BookInfo.CellInfoes.Count != 0)
			{
				this.cellInfoEditor.SetCellInfos(this.cells);
			}
			else
			{
				// With no cell info, the editor starts empty and cells is replaced by the editor's
				// empty state, keeping both in step.
				this.cellInfoEditor.Clear();
				SetTitle();	// タイトルを更新
				this.cells = this.cellInfoEditor.GetCellInfos();
			}

			// Runs after cells is final, so the data source comes from the loaded or replaced
			// model.
			this.cellInfoEditor.SetDataset(this.cells.DataSource);

			this.isShow = true;
		}
		private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
		{
			// With pending edits, closing is cancelled if the user declines to apply them;
			// otherwise SaveModified clears the undo history.
			if(this.cellInfoEditor.CanUndo)
			{
				if(!SaveModified())
				{
					e.Cancel = true; // 作業を中止
					return;
				}
				// SaveModified has just cleared undo, so CanUndo is false here and the result is
				// OK; OK is returned only when pending edits were applied on close.
				this.DialogResult = (this.cellInfoEditor.CanUndo) ? DialogResult.Cancel : DialogResult.OK;
			}
			else
			{
				// Closing with no pending edits reports Cancel.
				this.DialogResult = DialogResult.Cancel;
			}
			this.isShow = false;
		}

		private void cellInfoEditor_EditModified(object sender, EventArgs e)
		{
			// Keeps menu items and toolbar buttons in step with the editor's undo and redo state
			// after each edit.
			this.saveFileMenu.Enabled = this.saveFileButton.Enabled = this.cellInfoEditor.CanUndo;
			this.undoMenu.Enabled = this.undoButton.Enabled = this.cellInfoEditor.CanUndo;
			this.redoMenu.Enabled = this.redoButton.Enabled = this.cellInfoEditor.CanRedo;
			// Rewrites the title only when the asterisk disagrees with CanUndo, e.g. "*" shown but
			// undo emptied by undoing every edit.
			if((this.Text.IndexOf("*")!=-1 && !this.cellInfoEditor.CanUndo) ||
			   (this.Text.IndexOf("*")==-1 && this.cellInfoEditor.CanUndo))
			{
				SetTitle();
			}
		}

		private void newFileMenu_Click(object sender, EventArgs e)
		{
			// Asks for confirmation only when there are undoable edits; answering No leaves
			// everything unchanged.
			if(this.cellInfoEditor.CanUndo && MessageBox.Show("変更内容は破棄されます。\n続行しますか？", "確認",
					MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
			{
				return;
			}
		
			this.cellInfoEditor.Clear();

			SetTitle();
		}

		private void openFileMenu_Click(object sender, EventArgs e)
		{            
			if(this.cellInfoEditor.CanUndo && MessageBox.Show("変更内容は破棄されます。\n続行しますか？", "確認",
					MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
			{
				return;
			}
			
			this.openFileDialog.Filter = "セル デザイナファイル(*.dsnx)|*.dsnx";
			this.openFileDialog.Title = "開くファイルを選択してください";
			this.openFileDialog.RestoreDirectory = true;
			// The dialog is shared with import, which turns CheckFileExists off, so each open
			// resets filter, title and checks.
			this.openFileDialog.CheckFileExists = true;
			this.openFileDialog.CheckPathExists = true;
			this.openFileDialog.InitialDirectory = (this.currentPath.Length>0) ? this.currentPath : 
						Environment.GetFolderPath(Environment.SpecialFolder.Personal);
			this.openFileDialog.FileName = "";
			if(this.openFileDialog.ShowDialog() != DialogResult.OK)
			{
				return;
			}
			try
			{
				// Name, path and Cells.FileName change only after LoadFile succeeds; a failure
				// shows a warning and keeps the previous file.
				this.cells.LoadFile(this.openFileDialog.FileName);
				this.fileName = this.openFileDialog.FileName;
				this.currentPath = System.IO.Path.GetDirectoryName(this.fileName);
				this.cells.FileName = this.fileName;
				
				this.cellInfoEditor.SetCellInfos(this.cells);

				SetTitle();
			}
			catch(Exception err)
			{
				MessageBox.Show(err.Message, "セル デザイナ",
									MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}
		}
		/// <summary>
		/// Plain Save and Save As both go through SaveFile, which tells them apart by sender; the
		/// toolbar save button also lands here and acts as plain Save.
		/// </summary>
		private void saveFileMenu_Click(object sender, EventArgs e)
		{
			SaveFile(sender, e); 
		}

		private void saveAsFileMenu_Click(object sender, EventArgs e)
		{
			SaveFile(sender, e);
		}
		private void generateCodeFileMenu_Click(object sender, EventArgs e)
		{
			// ※入力中のセルデータがある場合には、セルに入力されているものを
			// データセットに入れるように
			if(this.cellInfoEditor.CanUndo)
			{
				// Refreshes cells from the editor only when there are undoable edits.
				this.cells = this.cellInfoEditor.GetCellInfos();
			}
			
			// The dialog is filled from cells, and on OK every setting is written back, so later
			// generations start from the last values.
			DesignInfoDialog dlg = new DesignInfoDialog();
			dlg.Language = this.cells.Language;
			dlg.DataSetName = this.cells.DataSetName;
			dlg.ComponentName = this.cells.ComponentName;
			dlg.FileType = this.cells.FileType;
			dlg.CounterName = this.cells.CounterName;
			dlg.OpenType = this.cells.OpenType;
			dlg.Version = this.cells.Version;
			dlg.SheetCount = this.cells.SheetCount;
			dlg.FileName = this.cells.OpenFileName;
			dlg.TemplateName = this.cells.TemplateName;
			dlg.EmbedVariableName = this.cells.EmbedVariableName;
			dlg.CloseBook = this.cells.CloseBook;
			if(dlg.ShowDialog() == DialogResult.OK)
			{
				this.cells.Language = dlg.Language;
				this.cells.DataSetName = dlg.DataSetName;
				this.cells.ComponentName = dlg.ComponentName;
				this.cells.FileType = dlg.FileType;
				this.cells.CounterName = dlg.CounterName;
				this.cells.OpenType = dlg.OpenType;
				this.cells.Version = dlg.Version;
				this.cells.SheetCount = dlg.SheetCount;
				this.cells.OpenFileName = dlg.FileName;
				this.cells.TemplateName = dlg.TemplateName;
				this.cells.EmbedVariableName = dlg.EmbedVariableName;
				this.cells.CloseBook = dlg.CloseBook;

				// The last argument selects VB output when the chosen language is VB.
				string source = this.cells.GetCode(dlg.ComponentName, dlg.DataSetName,
					dlg.CounterName, dlg.Language == Language.VB);
				source = dlg.SetDesignInfo(source);
				Clipboard.SetText(source);
				MessageBox.Show("ソースコードをクリップボードに転送しました。", "ExcelCreator 2016", 
					MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}

		}
		private void exitMenu_Click(object sender, EventArgs e)
		{
			this.Close();
		}

		private void undoMenu_Click(object sender, EventArgs e)
		{
			this.cellInfoEditor.Undo();
		}

		private void redoMenu_Click(object sender, EventArgs e)
		{
			this.cellInfoEditor.Redo();
		}
		private void delMenu_Click(object sender, EventArgs e)
		{
			this.cellInfoEditor.Delete();
            
		}
		private void delMenu_Paint(object sender, PaintEventArgs e)
		{
			// Recomputed on each paint, so Delete is disabled while the root node is selected.
			if(this.cellInfoEditor.IsRootSelected)
			{
				this.delMenu.Enabled = false;
			}
			else
			{
				this.delMenu.Enabled = true;
			}
		}
		/// <summary>
		/// エディタでの変更点があるかを確認して、確定するかを判断します。
		/// </summary>
		private bool SaveModified()
		{
			// Returns false only when the user answers No; on Yes the editor content becomes cells
			// and undo is cleared. With no edits it returns true at once.
			if (this.cellInfoEditor.CanUndo)
			{
				DialogResult ret = MessageBox.Show("変更を適用して終了しますか？", "変更",
					MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
				if (ret == DialogResult.No)
				{
					return false;
				}
				this.cells = this.cellInfoEditor.GetCellInfos();
				this.cellInfoEditor.ClearUndo();
			}
			return true;
		}
		/// <summary>
		/// ファイルを取り込みます。
		/// </summary>
		private void importFileMenu_Click(object sender, EventArgs e)
		{
			this.openFileDialog.Filter = "Excel ファイル(*.xls;*.xlsx)|*.xls;*.xlsx|すべてのファイル (*.*)|*.*";
			// Lets the dialog accept a name that does not exist yet; openFileMenu_Click resets
			// this for its own use.
			this.openFileDialog.CheckFileExists = false;
			this.openFileDialog.DefaultExt = "xlsx";
			this.openFileDialog.FileName = "";
			this.openFileDialog.InitialDirectory = (this.currentPath.Length>0) ? this.currentPath : 
													Environment.GetFolderPath(Environment.SpecialFolder.Personal);
			if(this.openFileDialog.ShowDialog() != DialogResult.OK)
			{
				return;
			}
			string bookFileName = this.openFileDialog.FileName;
			
			CoreComponent ecCore = new CoreComponent();

			string ext = Path.GetExtension(bookFileName);
			// Case-sensitive compare over the extension's length: ".xls" gives Binary, ".xlsx"
			// differs in length and gives OfficeOpenXml, and an empty extension compares zero
			// characters and gives Binary.
			if(string.Compare(ext, 0, ".xls", 0, ext.Length, false)==0)
			{
				ecCore.ExcelFileType = ExcelFileType.Binary;
			}
			else
			{
				ecCore.ExcelFileType = ExcelFileType.OfficeOpenXml;
			}
            ecCore.OpenBook(bookFileName, null);

			int count = ecCore.SheetCount;
			List<string> sheetNames = new List<string>();
			// Sheet names are collected by switching the active sheet from 0 to SheetCount - 1.
			for (int i = 0; i < count ; i++)
			{
				ecCore.SheetNo = i;
				sheetNames.Add(ecCore.SheetName);
			}


			SelectForm frm = new SelectForm();
			frm.SheetNames = sheetNames.ToArray();
			if (frm.ShowDialog() == DialogResult.OK)
			{
				List<DropData> items = new List<DropData>();
				if (frm.IsVarName)
				{
					var cps = ecCore.GetVarNames();
					foreach (var cp in cps)
					{
						DropData item = new DropData(ecCore.ExcelFileType, CellType.Variable);
						// Positions become one-based, and an end equal to its start becomes -1:
						// sx=2, ex=2 gives sx=3, ex=-1; sx=2, ex=4 gives sx=3, ex=5.
						item.sx = cp.sx+1;
						item.sy = cp.sy+1;
						item.ex = (cp.ex == cp.sx) ? -1 : cp.ex+1;
						item.ey = (cp.ey == cp.sy) ? -1 : cp.ey+1;
						item.cell = cp.VarName;
						items.Add(item);
					}
				}

				if (frm.IsCellName)
				{
					string[] names = ecCore.RangeNames();
					if (names != null && 0 < names.Length)
					{
						foreach (string name in names)
						{
							if (!string.IsNullOrEmpty(name))
							{
								Rectangle[] rngs = ecCore.NameRangePos(name);
								foreach (Rectangle rct in rngs)
								{
									DropData item = new DropData(ecCore.ExcelFileType, CellType.Name);
									item.sx = rct.X + 1;
									item.sy = rct.Y + 1;
									// Width and Height are used as end column and row, not sizes,
									// and follow the same one-based and -1 single-cell rule as
									// variables.
									item.ex = (rct.Width == rct.X) ? -1 : rct.Width + 1;
									item.ey = (rct.Height == rct.Y) ? -1 : rct.Height + 1;
									item.cell = name;
									items.Add(item);
								}
							}
						}
					}
				}
				// The editor is changed only when at least one variable or name was found.
				if (0 < items.Count)
				{
					this.cellInfoEditor.ExcelFileName = Path.GetFileName(bookFileName);
					this.cellInfoEditor.ExcelSheetName = frm.SheetName;
					this.cellInfoEditor.SetData(items.ToArray());
				}
			}
			// Closes the workbook without saving whether or not the sheet dialog was accepted.
			ecCore.CloseBook(false);
		}

#region private method
		private void SetTitle()
		{
			// E.g. with undoable edits the title is the base title followed by "*".
			this.Text = string.Format("{0}{1}", title, this.cellInfoEditor.CanUndo  ? "*" : "");
		}
        /// <summary>
		/// ファイルを保存します。
		/// </summary>
		/// <param name="sender">イベントの発生元。</param>
		/// <param name="e">イベントデータ。</param>
		/// <returns>成功であればtrue。</returns>
		private bool SaveFile(object sender, EventArgs e)
		{
			// The dialog appears for Save As or when no file name exists yet; a cancelled dialog
			// returns false and writes nothing.
			if(sender==this.saveAsFileMenu || this.fileName=="")
			{
				this.saveFileDialog.FileName = (this.fileName.Length==0) ? "新しいセルデザイナファイル.dsnx" : this.fileName;
				this.saveFileDialog.Filter = "セル デザイナファイル(*.dsnx)|*.dsnx";
				this.saveFileDialog.Title = "保存先のファイルを選択してください";
				this.saveFileDialog.InitialDirectory = this.currentPath;
				this.saveFileDialog.RestoreDirectory = true;
				this.saveFileDialog.OverwritePrompt = true;
				this.saveFileDialog.DefaultExt = "dsnx";
				if(this.saveFileDialog.ShowDialog() != DialogResult.OK)
				{
					return false;
				}
				this.fileName = this.saveFileDialog.FileName;
				// The new name and directory are kept even if the write below fails.
				this.currentPath = System.IO.Path.GetDirectoryName(this.fileName);
			}

			try
			{
				// The editor content is captured into cells before writing; undo is cleared only
				// after SaveFile succeeds, which removes the title asterisk.
				this.cells = this.cellInfoEditor.GetCellInfos();
				this.cells.SaveFile(this.fileName);
				this.cellInfoEditor.ClearUndo();
				SetTitle();	// タイトルを更新
			}
			catch(Exception err)
			{
				MessageBox.Show(err.Message, "セル デザイナ",
									MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return false;
			}
			
			return true;
		}
#endregion
#region admin
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		private ToolStripMenuItem FileMenu;
		private ToolStripMenuItem newFileMenu;
		private ToolStripMenuItem exitMenu;
		private ToolStripMenuItem editMenu;
		private ToolStripMenuItem undoMenu;
		private ToolStripMenuItem redoMenu;
		private ToolStripMenuItem delMenu;
		private MenuStrip menuStrip;
		private StatusStrip statusStrip;
		private ToolStripButton newFileButton;
		private ToolStripButton openFileButton;
		private ToolStripSeparator toolStripSeparator;
		private ToolStripButton undoButton;
		private ToolStripButton redoButton;
		private ToolStrip toolStrip;
		private ToolStripMenuItem importFileMenu;
		private ToolStripSeparator toolStripSeparator2;
		/// <summary>
		/// Shared by the open and import handlers, each of which sets its own filter and checks.
		/// </summary>
		private OpenFileDialog openFileDialog;
		private ToolStripMenuItem openFileMenu;
		private ToolStripSeparator toolStripSeparator1;
		private ToolStripMenuItem saveFileMenu;
		private ToolStripMenuItem saveAsFileMenu;
		private ToolStripSeparator toolStripSeparator3;
		private ToolStripButton saveFileButton;
		private SaveFileDialog saveFileDialog;
		/// <summary>
		/// Holds all editing state; its undo history is the form's only record of unsaved changes.
		/// </summary>
		private CellInfoEditor cellInfoEditor;
		private ToolStripMenuItem generateCodeFileMenu;
		private ToolStripSeparator toolStripSeparator4;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			// Components are disposed only on an explicit dispose, not during finalization.
			if(disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Windows フォーム デザイナで生成されたコード
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(DesignerForm));
            this.FileMenu = new ToolStripMenuItem();
            this.newFileMenu = new ToolStripMenuItem();
            this.openFileMenu = new ToolStripMenuItem();
            this.toolStripSeparator1 = new ToolStripSeparator();
            this.saveFileMenu = new ToolStripMenuItem();
            this.saveAsFileMenu = new ToolStripMenuItem();
            this.toolStripSeparator2 = new ToolStripSeparator();
            this.generateCodeFileMenu = new ToolStripMenuItem();
            this.toolStripSeparator4 = new ToolStripSeparator();
            this.importFileMenu = new ToolStripMenuItem();
            this.toolStripSeparator3 = new ToolStripSeparator();
            this.exitMenu = new ToolStripMenuItem();
            this.editMenu = new ToolStripMenuItem();
            this.undoMenu = new ToolStripMenuItem();
            this.redoMenu = new ToolStripMenuItem();
            this.delMenu = new ToolStripMenuItem();
            this.menuStrip = new MenuStrip();
            this.statusStrip = new StatusStrip();
            this.toolStripSeparator = new ToolStripSeparator();
            this.toolStrip = new ToolStrip();
            this.newFileButton = new ToolStripButton();
            this.openFileButton = new ToolStripButton();
            this.saveFileButton = new ToolStripButton();
            this.undoButton = new ToolStripButton();
            this.redoButton = new ToolStripButton();
            this.openFileDialog = new OpenFileDialog();
            this.saveFileDialog = new SaveFileDialog();
            this.cellInfoEditor = new CellInfoEditor();
            this.menuStrip.SuspendLayout();
            this.toolStrip.SuspendLayout();
            base.SuspendLayout();
            this.FileMenu.DropDownItems.AddRange(new ToolStripItem[] { this.newFileMenu, this.openFileMenu, this.toolStripSeparator1, this.saveFileMenu, this.saveAsFileMenu, this.toolStripSeparator2, this.generateCodeFileMenu, this.toolStripSeparator4, this.importFileMenu, this.toolStripSeparator3, this.exitMenu });
            this.FileMenu.Name = "FileMenu";
            this.FileMenu.Size = new Size(70, 20);
            this.FileMenu.Text = "ファイル(&F)";
            this.newFileMenu.Image = (Image) resources.GetObject("newFileMenu.Image");
            this.newFileMenu.ImageTransparentColor = Color.Magenta;
            this.newFileMenu.Name = "newFileMenu";
            this.newFileMenu.ShortcutKeys = Keys.N | Keys.Control;
            this.newFileMenu.Size = new Size(321, 0x16);
            this.newFileMenu.Text = "新規作成(&N)";
            this.newFileMenu.Click += new EventHandler(this.newFileMenu_Click);
            this.openFileMenu.Image = (Image) resources.GetObject("openFileMenu.Image");
            this.openFileMenu.ImageTransparentColor = Color.Magenta;
            this.openFileMenu.Name = "openFileMenu";
            this.openFileMenu.ShortcutKeys = Keys.O | Keys.Control;
            this.openFileMenu.Size = new Size(0xf7, 0x16);
            this.openFileMenu.Text = "開く(&O)";
            this.openFileMenu.Click += new EventHandler(this.openFileMenu_Click);
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new Size(0xf4, 6);
            this.saveFileMenu.Image = (Image) resources.GetObject("saveFileMenu.Image");
            this.saveFileMenu.ImageTransparentColor = Color.Magenta;
            this.saveFileMenu.Name = "saveFileMenu";
            this.saveFileMenu.ShortcutKeys = Keys.S | Keys.Control;
            this.saveFileMenu.Size = new Size(0xf7, 0x16);
            this.saveFileMenu.Text = "上書き保存(&S)";
            this.saveFileMenu.Click += new EventHandler(this.saveFileMenu_Click);
            this.saveAsFileMenu.Name = "saveAsFileMenu";
            this.saveAsFileMenu.Size = new Size(0xf7, 0x16);
            this.saveAsFileMenu.Text = "名前を付けて保存(&A)";
            this.saveAsFileMenu.Click += new EventHandler(this.saveAsFileMenu_Click);
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new Size(0xf4, 6);
            this.generateCodeFileMenu.Name = "generateCodeFileMenu";
            this.generateCodeFileMenu.Size = new Size(0x141, 0x16);
            this.generateCodeFileMenu.Text = "ソースコードを生成(&G)";
            this.generateCodeFileMenu.Click += new EventHandler(this.generateCodeFileMenu_Click);
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new Size(0xf4, 6);
            this.importFileMenu.Name = "importFileMenu";
            this.importFileMenu.Size = new Size(0x141, 0x16);
            this.importFileMenu.Text = "Excel ファイルから名前や変数名一覧を取り込み(&I)";
            this.importFileMenu.Click += new EventHandler(this.importFileMenu_Click);
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new Size(0xf4, 6);
            this.exitMenu.Name = "exitMenu";
            this.exitMenu.Size = new Size(0xf7, 0x16);
            this.exitMenu.Text = "終了(&X)";
            this.exitMenu.Click += new EventHandler(this.exitMenu_Click);
            this.editMenu.DropDownItems.AddRange(new ToolStripItem[] { this.undoMenu, this.redoMenu, this.delMenu });
            this.editMenu.Name = "editMenu";
            this.editMenu.Size = new Size(60, 20);
            this.editMenu.Text = "編集(&E)";
            this.undoMenu.Name = "undoMenu";
            this.undoMenu.ShortcutKeys = Keys.Z | Keys.Control;
            this.undoMenu.Size = new Size(182, 0x16);
            this.undoMenu.Text = "元に戻す(&U)";
            this.undoMenu.Click += new EventHandler(this.undoMenu_Click);
            this.redoMenu.Name = "redoMenu";
            this.redoMenu.ShortcutKeys = Keys.Y | Keys.Control;
            this.redoMenu.Size = new Size(182, 0x16);
            this.redoMenu.Text = "やり直し(&R)";
            this.redoMenu.Click += new EventHandler(this.redoMenu_Click);
            this.delMenu.Name = "delMenu";
            this.delMenu.Size = new Size(182, 0x16);
            this.delMenu.Text = "削除(&D)";
            this.delMenu.Click += new EventHandler(this.delMenu_Click);
            this.delMenu.Paint += new PaintEventHandler(this.delMenu_Paint);
            this.menuStrip.Items.AddRange(new ToolStripItem[] { this.FileMenu, this.editMenu });
            this.menuStrip.Location = new Point(0, 0);
            this.menuStrip.Name = "menuStrip";
            this.menuStrip.Size = new Size(0x270, 0x18);
            this.menuStrip.TabIndex = 3;
            this.menuStrip.Text = "menuStrip1";
            this.statusStrip.Location = new Point(0, 0x22f);
            this.statusStrip.Name = "statusStrip";
            this.statusStrip.Size = new Size(0x270, 0x16);
            this.statusStrip.TabIndex = 4;
            this.statusStrip.Text = "statusStrip1";
            this.toolStripSeparator.Name = "toolStripSeparator";
            this.toolStripSeparator.Size = new Size(6, 0x19);
            this.toolStrip.Items.AddRange(new ToolStripItem[] { this.newFileButton, this.openFileButton, this.saveFileButton, this.toolStripSeparator, this.undoButton, this.redoButton });
            this.toolStrip.Location = new Point(0, 0x18);
            this.toolStrip.Name = "toolStrip";
            this.toolStrip.Size = new Size(0x270, 0x19);
            this.toolStrip.TabIndex = 5;
            this.toolStrip.Text = "toolStrip1";
            this.newFileButton.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.newFileButton.Image = (Image) resources.GetObject("newFileButton.Image");
            this.newFileButton.ImageTransparentColor = Color.Magenta;
            this.newFileButton.Name = "newFileButton";
            this.newFileButton.Size = new Size(0x17, 0x16);
            this.newFileButton.Text = "新規作成(&N)";
            this.newFileButton.Click += new EventHandler(this.newFileMenu_Click);
            this.openFileButton.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.openFileButton.Image = (Image) resources.GetObject("openFileButton.Image");
            this.openFileButton.ImageTransparentColor = Color.Magenta;
            this.openFileButton.Name = "openFileButton";
            this.openFileButton.Size = new Size(0x17, 0x16);
            this.openFileButton.Text = "開く(&O)";
            this.openFileButton.Click += new EventHandler(this.openFileMenu_Click);
            this.saveFileButton.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.saveFileButton.Image = (Image) resources.GetObject("saveFileButton.Image");
            this.saveFileButton.ImageTransparentColor = Color.Magenta;
            this.saveFileButton.Name = "saveFileButton";
            this.saveFileButton.Size = new Size(0x17, 0x16);
            this.saveFileButton.Text = "上書き保存(&S)";
            this.saveFileButton.Click += new EventHandler(this.saveFileMenu_Click);
            this.undoButton.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.undoButton.Image = (Image) resources.GetObject("undoButton.Image");
            this.undoButton.ImageTransparentColor = Color.Magenta;
            this.undoButton.Name = "undoButton";
            this.undoButton.Size = new Size(0x17, 0x16);
            this.undoButton.Text = "元に戻す(&U)";
            this.undoButton.Click += new EventHandler(this.undoMenu_Click);
            this.redoButton.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.redoButton.Image = (Image) resources.GetObject("redoButton.Image");
            this.redoButton.ImageTransparentColor = Color.Magenta;
            this.redoButton.Name = "redoButton";
            this.redoButton.Size = new Size(0x17, 0x16);
            this.redoButton.Text = "やり直し(&R)";
            this.redoButton.Click += new EventHandler(this.redoMenu_Click);
            this.openFileDialog.FileName = "openFileDialog1";
            this.cellInfoEditor.Dock = DockStyle.Fill;
            this.cellInfoEditor.Keyword = "**";
            this.cellInfoEditor.Location = new Point(0, 0x31);
            this.cellInfoEditor.Name = "cellInfoEditor";
            this.cellInfoEditor.Size = new Size(0x270, 510);
            this.cellInfoEditor.TabIndex = 6;
            base.AutoScaleDimensions = new SizeF(6f, 12f);
            base.AutoScaleMode = AutoScaleMode.Font;
            base.ClientSize = new Size(0x270, 0x245);
            base.Controls.Add(this.cellInfoEditor);
            base.Controls.Add(this.toolStrip);
            base.Controls.Add(this.statusStrip);
            base.Controls.Add(this.menuStrip);
            base.Icon = (Icon) resources.GetObject("$this.Icon");
            base.Name = "DesignerForm";
            this.Text = "セル情報の設定";
            base.FormClosing += new FormClosingEventHandler(this.MainForm_FormClosing);
            base.Load += new EventHandler(this.MainForm_Load);
            this.menuStrip.ResumeLayout(false);
            this.menuStrip.PerformLayout();
            this.toolStrip.ResumeLayout(false);
            this.toolStrip.PerformLayout();
            base.ResumeLayout(false);
            base.PerformLayout();
        }
		#endregion
		#endregion
	}
}
