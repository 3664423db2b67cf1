/*
 * Collects the settings for a generated block of ExcelCreator calls and turns them into source
 * text. A caller sets the properties and shows the form. Its Load handler copies them into the
 * controls, and OK checks the inputs for the chosen open mode before copying the controls back
 * into the same fields. SetDesignInfo then reads those fields to wrap a given body of code with an
 * open statement and a CloseBook call, in VB or C#. While the form is open, the version list and
 * the xlsx/xls radio buttons rewrite each other and the fields, keeping xls with versions up to
 * ver2003 and xlsx with ver2007 and later.
 */
using System;
using System.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

using JalvoRia.ExcelCreator;
using JalvoRia.ExcelCreator.Design;
using System.Windows.Forms.VisualStyles;
using VisualStyles = System.Windows.Forms.VisualStyles.PushButtonState;
namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// Each setting lives both in a private field and in a control. Load and SetDesignInfo read the
	/// fields; the controls exist only for editing.
	/// </summary>
	public class DesignInfoDialog : System.Windows.Forms.Form
	{
		/// <summary>
		/// Builds the controls. Set the properties after construction but before the form is shown,
		/// because Load copies them into the controls.
		/// </summary>
		public DesignInfoDialog()
		{
			
			InitializeComponent();
		}

		Language language = Language.VisualBasic;
		public Language Language
		{
			get { return this.language; }
			set { this.language = value; }
		}

		string dataSetName;
		public string DataSetName
		{
			get { return this.dataSetName; }
			set { this.dataSetName = value; }
		}

		string componentName;
		public string ComponentName
		{
			get { return this.componentName; }
			set { this.componentName = value; }
		}

		/// <summary>
		/// Xlsx pairs with the default ver2010, the same pairing CheckVersion enforces.
		/// </summary>
		ExcelFileType fileType = ExcelFileType.Xlsx;
		public ExcelFileType FileType
		{
			get { return this.fileType; }
			set { this.fileType = value; }
		}

		/// <summary>
		/// Defaults to "row"; it is shown in the counter text box and read back on OK.
		/// </summary>
		string counterName = "row";
		public string CounterName
		{
			get { return this.counterName; }
			set { this.counterName = value; }
		}

		/// <summary>
		/// Selects which open statement SetDesignInfo writes. Its numeric value doubles as the
		/// position in comboBoxOpenInfo, so the enum and that list must stay in the same order.
		/// </summary>
		OpenType openType = OpenType.Overlay;
		public OpenType OpenType
		{
			get { return this.openType; }
			set { this.openType = value; }
		}

		/// <summary>
		/// Create writes xlsxVersion for ver2007 and later and xlsVersion below that. Load and OK
		/// translate this value to and from a comboBoxVersion position.
		/// </summary>
		Version version = Version.ver2010;
		public Version Version
		{
			get { return this.version; }
			set { this.version = value; }
		}

		/// <summary>
		/// Becomes the second argument of CreateBook. OK parses it from the text box, and text that
		/// is not a number turns into 0.
		/// </summary>
		int sheetCount = 3;
		public int SheetCount
		{
			get { return this.sheetCount; }
			set { this.sheetCount = value; }
		}

		string fileName;
		public string FileName
		{
			get { return this.fileName; }
			set { this.fileName = value; }
		}

		string templateName;
		public string TemplateName
		{
			get { return this.templateName; }
			set { this.templateName = value; }
		}

		/// <summary>
		/// Names the stream variable in Embed output; when it is empty, SetDesignInfo uses myStream
		/// instead.
		/// </summary>
		string embedVariable;
		public string EmbedVariableName
		{
			get { return this.embedVariable; }
			set { this.embedVariable = value; }
		}

		/// <summary>
		/// Emitted as the CloseBook argument, as True/False for VB and true/false for C#.
		/// </summary>
		bool closeBook = true;
		public bool CloseBook
		{
			get { return this.closeBook; }
			set { this.closeBook = value; }
		}
		
		/// <summary>
		/// Builds the open statement for the chosen OpenType, then sourceCode, then CloseBook, in
		/// VB or C# syntax. For C# Create with component xls1, file C:\a.xlsx, 3 sheets and
		/// ver2010, the first line is xls1.CreateBook(@"C:\a.xlsx", 3,
		/// JalvoRia.ExcelCreator.xlsxVersion.ver2010);
		/// </summary>
		public string SetDesignInfo(string sourceCode)
		{
			string s = "";
			string pre = "JalvoRia.ExcelCreator.";
			
			var isCs = language == Language.CSharp;

			// C# gets a verbatim @" opener so backslashes in paths need no escaping; the closing
			// quote is a plain " in both languages. For example, C:\a.xlsx becomes @"C:\a.xlsx" in
			// C# and "C:\a.xlsx" in VB.
			var quote = isCs ? "@\"" : "\"";

			switch (openType)
			{ 
				case OpenType.Create:
					var ver = pre;
					// The member name is printed as it stands, for example ver2010 becomes
					// JalvoRia.ExcelCreator.xlsxVersion.ver2010, so xlsxVersion and xlsVersion
					// need members with the same names.
					if ((int)version >= (int)Version.ver2007) ver += string.Format("xlsxVersion.{0}", version);
					else ver += string.Format("xlsVersion.{0}", version);
					s += componentName + ".CreateBook(" + quote + fileName + "\", " + sheetCount + ", " + ver + ")";
					// Every emitted statement gets a semicolon only for C# and ends with CRLF, so
					// each call sits on its own line.
					if (language == Language.CSharp) s += ";";
					s += "\r\n";
					break;
				case OpenType.Overlay:
					// Overlay passes the template path as a second string, e.g.
					// xls1.OpenBook("C:\a.xlsx", "C:\t.xlsx") in VB.
					s += componentName + ".OpenBook(" + quote + fileName + "\", " + quote + templateName + "\")";
					if (language == Language.CSharp) s += ";";
					s += "\r\n";
					break;
				case OpenType.Embed:
					// Falls back to myStream when no variable name was given. The same rule is
					// repeated for the Close line so both lines name the same variable.
					var myStream = (embedVariable.Length != 0) ? embedVariable : "myStream";
					if (language == Language.CSharp)
					{
						s += "System.Reflection.Assembly myAssembly = System.Reflection.Assembly.GetExecutingAssembly();\r\n";
						// The generated code builds the resource name from the class's namespace,
						// a dot and templateName. templateName is therefore used as the resource's
						// name within that namespace.
						s += string.Format("System.IO.Stream {0} = myAssembly.GetManifestResourceStream(this.GetType().Namespace + \".\" + @\"{1}\");\r\n", myStream, templateName);
					}
					else
					{
						s += "Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()\r\n";
						s += string.Format("Dim {0} As System.IO.Stream = myAssembly.GetManifestResourceStream(Me.GetType().Namespace & \".\" & \"{1}\")\r\n", myStream, templateName);
					}
					
					// Only the file name is quoted here; the stream is passed as the variable
					// declared just above.
					var bookName = quote + fileName + "\"";
					s += componentName + ".OpenBookEmbed(" + bookName + ", " + myStream + ")";
					if (language == Language.CSharp) s += ";";
					s += "\r\n";
					break;
				case OpenType.OverWrite:
					// OverWrite reuses OpenBook with an empty second string in place of a template
					// path.
					s += componentName + ".OpenBook(" + quote + fileName + "\", \"\")";
					if (language == Language.CSharp) s += ";";
					s += "\r\n";
					break;
				case OpenType.Read:
					s += componentName + ".ReadBook(" + quote + fileName + "\")";
					if (language == Language.CSharp) s += ";";
					s += "\r\n";
					break;
			}

			// sourceCode is inserted as is, with no line break added. It should end with one, or
			// the CloseBook call lands on its last line.
			s += sourceCode;

			string closeString = "";
			if (language == Language.VisualBasic)
			{
				closeString = this.closeBook ? "True" : "False";
			}
			else
			{ 
				closeString = this.closeBook ? "true" : "false";
			}

			s += componentName + ".CloseBook(" + closeString + ")";
			if (language == Language.CSharp) s += ";";
			s += "\r\n";

			// For Embed, the stream is closed after the CloseBook line, so it stays open for every
			// generated statement placed before it.
			if (this.openType == OpenType.Embed)
			{
				var myStream = (embedVariable.Length != 0) ? embedVariable : "myStream";
				s += myStream + ".Close()";
				if (language == Language.CSharp) s += ";";
				s += "\r\n";
			}

			return s;
		}

		private void DesignInfoDialog_Load(object sender, System.EventArgs e)
		{
			if (language == Language.VisualBasic) this.radioButtonVB.Checked = true;
			else this.radioButtonCS.Checked = true;
			// Checking a file-type button fires its CheckedChanged handler, so CheckVersion can
			// rewrite version before the version list is set below. With Xls and ver2010, version
			// becomes ver2003.
			if (fileType == ExcelFileType.Xlsx) this.radioButtonXlsx.Checked = true;
			else this.radioButtonXls.Checked = true;
			this.textBoxComponentName.Text = this.componentName;
			this.textBoxDataSetName.Text = this.dataSetName;
			this.textBoxCounterName.Text = this.counterName;
			// Setting the index fires comboBoxOpenInfo_SelectedIndexChanged, which sets the
			// enabled state for the mode; the lines after it then disable more controls.
			this.comboBoxOpenInfo.SelectedIndex = (int)(this.openType);
			// The position is the version's offset from ver2003, so ver2003 maps to 0. This also
			// fires comboBoxVersion_SelectedIndexChanged, which stores the version back and may
			// flip the file-type buttons.
			this.comboBoxVersion.SelectedIndex = (int)(version) - (int)(Version.ver2003);
			this.textBoxSheetCount.Text = this.sheetCount.ToString();
			this.textBoxFileName.Text = this.fileName;
			// For Embed the file name box starts disabled on load; picking a mode later enables it
			// again.
			if (openType == OpenType.Embed) this.textBoxFileName.Enabled = false;
			this.textBoxTemplateName.Text = this.templateName;
			// Unless the mode is Overlay, the template box and its browse button start disabled,
			// whatever the mode handler set.
			if (openType != OpenType.Overlay)
			{
				this.textBoxTemplateName.Enabled = false;
				this.buttonRefTemplate.Enabled = false;
			}
			this.textBoxEmbedInfo.Text = this.embedVariable;
			this.checkBoxCloseInfo.Checked = this.closeBook;
		}

		/// <summary>
		/// buttonOK carries DialogResult OK, so each failed check resets DialogResult to None to
		/// keep the form open. All checks run before any field is written, so a rejected click
		/// changes no field except openType.
		/// </summary>
		private void buttonOK_Click(object sender, System.EventArgs e)
		{
			// チェック
			if (this.textBoxComponentName.Text.Length == 0)
			{
				MessageBox.Show("コンポーネント名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
				this.DialogResult = DialogResult.None;
				return;
			}

			// The mode is read first because the checks depend on it. Create needs a file name and
			// sheet count, Overlay a file and template, and Embed those plus the variable name.
			// OverWrite and Read fall to the default case and need only the file name.
			this.openType = (OpenType)(this.comboBoxOpenInfo.SelectedIndex);
			switch(this.openType)
			{
				case OpenType.Create:
					if (this.textBoxFileName.Text.Length == 0)
					{
						MessageBox.Show("ファイル名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					if (this.textBoxSheetCount.Text.Length == 0)
					{
						MessageBox.Show("シート数を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					break;
				case OpenType.Overlay:
					if (this.textBoxFileName.Text.Length == 0)
					{
						MessageBox.Show("ファイル名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					if (this.textBoxTemplateName.Text.Length == 0)
					{
						MessageBox.Show("テンプレート ファイル名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					break;
				case OpenType.Embed:
					if (this.textBoxFileName.Text.Length == 0)
					{
						MessageBox.Show("ファイル名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					if (this.textBoxTemplateName.Text.Length == 0)
					{
						MessageBox.Show("テンプレート ファイル名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					if (this.textBoxEmbedInfo.Text.Length == 0)
					{
						MessageBox.Show("Embed の引数名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					break;
				default:
					if (this.textBoxFileName.Text.Length == 0)
					{
						MessageBox.Show("ファイル名を入力してください。", "ExcelCreator 2016",	MessageBoxButtons.OK, MessageBoxIcon.Stop);
						this.DialogResult = DialogResult.None;
						return;
					}
					break;
			}

			
			language = (this.radioButtonVB.Checked) ? Language.VisualBasic : Language.CSharp;
			fileType = (this.radioButtonXlsx.Checked) ? ExcelFileType.Xlsx : ExcelFileType.Xls;
			componentName = this.textBoxComponentName.Text;
			dataSetName = this.textBoxDataSetName.Text;
			counterName = this.textBoxCounterName.Text;
			openType = (OpenType)(this.comboBoxOpenInfo.SelectedIndex);
			// The list position plus 2 gives the Version value, so position 0 yields the Version
			// whose value is 2.
			version = (Version)(this.comboBoxVersion.SelectedIndex + 2);

			// TryParse writes 0 into sheetCount when the text is not a whole number, e.g. "3a"
			// gives 0. The check above only ensures the text is not empty, and only for Create.
			int.TryParse(this.textBoxSheetCount.Text, out sheetCount);
			fileName = this.textBoxFileName.Text;
			templateName = this.textBoxTemplateName.Text;
			embedVariable = this.textBoxEmbedInfo.Text;
			closeBook = this.checkBoxCloseInfo.Checked;
            
            Close();
		}

		/// <summary>
		/// Only closes the form. openType, version and fileType keep whatever the change handlers
		/// wrote while it was open.
		/// </summary>
		private void buttonCancel_Click(object sender, System.EventArgs e)
		{
            Close();
        }

		/// <summary>
		/// The text becomes the starting file when it contains a backslash that is not its last
		/// character, e.g. C:\work\a.xlsx. Otherwise, as with C:\work\ or a.xlsx, it becomes the
		/// starting folder. Only existing files can be picked, and the text box changes only on OK.
		/// </summary>
		private void buttonRefFile_Click(object sender, System.EventArgs e)
		{
			string s = this.textBoxFileName.Text;
			OpenFileDialog fileDialog = new OpenFileDialog();
			if (s.LastIndexOf("\\") != -1 && s.LastIndexOf("\\") < s.Length - 1)
			{
				fileDialog.FileName = s;
			}
			else
			{
				fileDialog.FileName = "";
				fileDialog.InitialDirectory = s;
			}

			fileDialog.Filter = "Excel ファイル (*.xlsx;*.xls)|*.xlsx;*.xls";
			fileDialog.Title = "Excel ファイルを選択";
			fileDialog.RestoreDirectory = true;
			fileDialog.CheckFileExists = true;
			fileDialog.CheckPathExists = true;

			DialogResult result = fileDialog.ShowDialog();
			if (result == DialogResult.OK)
			{
				this.textBoxFileName.Text = fileDialog.FileName;
			}
		}

		/// <summary>
		/// Follows the same rules as buttonRefFile_Click, but reads and writes the template box.
		/// </summary>
		private void buttonRefTemplate_Click(object sender, System.EventArgs e)
		{
			string s = this.textBoxTemplateName.Text;
			OpenFileDialog fileDialog = new OpenFileDialog();
			if (s.LastIndexOf("\\") != -1 && s.LastIndexOf("\\") < s.Length - 1)
			{
				fileDialog.FileName = s;
			}
			else
			{
				fileDialog.FileName = "";
				fileDialog.InitialDirectory = s;
			}

            fileDialog.Filter = "Excel ファイル (*.xlsx;*.xls)|*.xlsx;*.xls";
			fileDialog.Title = "テンプレート ファイルを選択";
			fileDialog.RestoreDirectory = true;
			fileDialog.CheckFileExists = true;
			fileDialog.CheckPathExists = true;

			DialogResult result = fileDialog.ShowDialog();
			if (result == DialogResult.OK)
			{
				this.textBoxTemplateName.Text = fileDialog.FileName;
			}
		}

		/// <summary>
		/// Both file-type buttons route here, so a switch runs CheckVersion once for each button
		/// whose state changed.
		/// </summary>
		private void radioButtonXlsx_CheckedChanged(object sender, System.EventArgs e)
		{
			CheckVersion();
		}

		private void radioButtonXls_CheckedChanged(object sender, System.EventArgs e)
		{
			CheckVersion();
		}

		/// <summary>
		/// Makes fileType follow the radio buttons and moves version into the range that type
		/// allows. Xlsx with ver2003 or earlier becomes ver2010; xls with ver2007 or later becomes
		/// ver2003.
		/// </summary>
		private void CheckVersion()
		{
			if (this.radioButtonXlsx.Checked)
			{
				// fileType is set before the list changes, so comboBoxVersion_SelectedIndexChanged
				// sees a matching pair and does not flip the buttons back.
				this.fileType = ExcelFileType.Xlsx;
				if (this.version <= Version.ver2003)
				{
					version = Version.ver2010;
					this.comboBoxVersion.SelectedIndex = (int)version - (int)Version.ver2003;
				}
			}
			else
			{
				this.fileType = ExcelFileType.Xls;
				if (this.version >= Version.ver2007)
				{
					version = Version.ver2003;
					this.comboBoxVersion.SelectedIndex = (int)version - (int)Version.ver2003;
				}
			}
		}



		/// <summary>
		/// Stores the mode and enables only the inputs it uses: version and sheet count for Create,
		/// the template box for Overlay and Embed, and the template browse button only for Overlay.
		/// The variable name is enabled only for Embed, and the default case covers OverWrite and
		/// Read.
		/// </summary>
		private void comboBoxOpenInfo_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			this.openType = (OpenType)(this.comboBoxOpenInfo.SelectedIndex);
			switch(this.openType)
			{
				case OpenType.Create:
					this.comboBoxVersion.Enabled = true;
					this.textBoxSheetCount.Enabled = true;
					this.textBoxFileName.Enabled = true;
					this.buttonRefFile.Enabled = true;
					this.textBoxTemplateName.Enabled = false;
					this.buttonRefTemplate.Enabled = false;
					this.textBoxEmbedInfo.Enabled = false;
					break;
				case OpenType.Overlay:
					this.comboBoxVersion.Enabled = false;
					this.textBoxSheetCount.Enabled = false;
					this.textBoxFileName.Enabled = true;
					this.buttonRefFile.Enabled = true;
					this.textBoxTemplateName.Enabled = true;
					this.buttonRefTemplate.Enabled = true;
					this.textBoxEmbedInfo.Enabled = false;
					break;
				case OpenType.Embed:
					this.comboBoxVersion.Enabled = false;
					this.textBoxSheetCount.Enabled = false;
					this.textBoxFileName.Enabled = true;
					this.buttonRefFile.Enabled = true;
					this.textBoxTemplateName.Enabled = true;
					this.buttonRefTemplate.Enabled = false;
					this.textBoxEmbedInfo.Enabled = true;
					break;
				default:
					this.comboBoxVersion.Enabled = false;
					this.textBoxSheetCount.Enabled = false;
					this.textBoxFileName.Enabled = true;
					this.buttonRefFile.Enabled = true;
					this.textBoxTemplateName.Enabled = false;
					this.buttonRefTemplate.Enabled = false;
					this.textBoxEmbedInfo.Enabled = false;
					break;
			}
		}

		/// <summary>
		/// Works as the reverse of CheckVersion: a version pick drags the file-type buttons along.
		/// For example, choosing ver2003 while xlsx is set checks the xls button and sets fileType
		/// to Xls.
		/// </summary>
		private void comboBoxVersion_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			this.version = (Version)(this.comboBoxVersion.SelectedIndex + 2);
			if (this.version <= Version.ver2003 && this.fileType == ExcelFileType.Xlsx)
			{
				this.radioButtonXls.Checked = true;
				this.fileType = ExcelFileType.Xls;
			}
			if (this.version >= Version.ver2007 && this.fileType == ExcelFileType.Xls)
			{
				this.radioButtonXlsx.Checked = true;
				this.fileType = ExcelFileType.Xlsx;
			}
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The components container is released only when disposing; base.Dispose then disposes
			// the form and its child controls.
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナで生成されたコード 
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DesignInfoDialog));
			this.buttonOK = new System.Windows.Forms.Button();
			this.buttonCancel = new System.Windows.Forms.Button();
			this.label2 = new System.Windows.Forms.Label();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.panel2 = new System.Windows.Forms.Panel();
			this.radioButtonXlsx = new System.Windows.Forms.RadioButton();
			this.radioButtonXls = new System.Windows.Forms.RadioButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.radioButtonVB = new System.Windows.Forms.RadioButton();
			this.radioButtonCS = new System.Windows.Forms.RadioButton();
			this.textBoxCounterName = new System.Windows.Forms.TextBox();
			this.label4 = new System.Windows.Forms.Label();
			this.textBoxDataSetName = new System.Windows.Forms.TextBox();
			this.label3 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.textBoxComponentName = new System.Windows.Forms.TextBox();
			this.labelComponentName = new System.Windows.Forms.Label();
			this.labelLanguage = new System.Windows.Forms.Label();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.buttonRefTemplate = new System.Windows.Forms.Button();
			this.buttonRefFile = new System.Windows.Forms.Button();
			this.textBoxSheetCount = new System.Windows.Forms.TextBox();
			this.label10 = new System.Windows.Forms.Label();
			this.comboBoxVersion = new System.Windows.Forms.ComboBox();
			this.label9 = new System.Windows.Forms.Label();
			this.textBoxEmbedInfo = new System.Windows.Forms.TextBox();
			this.label8 = new System.Windows.Forms.Label();
			this.textBoxTemplateName = new System.Windows.Forms.TextBox();
			this.label7 = new System.Windows.Forms.Label();
			this.textBoxFileName = new System.Windows.Forms.TextBox();
			this.label6 = new System.Windows.Forms.Label();
			this.comboBoxOpenInfo = new System.Windows.Forms.ComboBox();
			this.label5 = new System.Windows.Forms.Label();
			this.checkBoxCloseInfo = new System.Windows.Forms.CheckBox();
			this.groupBox1.SuspendLayout();
			this.panel2.SuspendLayout();
			this.panel1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// buttonOK
			// 
			this.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.buttonOK.Location = new System.Drawing.Point(414, 439);
			this.buttonOK.Name = "buttonOK";
			this.buttonOK.Size = new System.Drawing.Size(88, 29);
			this.buttonOK.TabIndex = 32;
			this.buttonOK.Text = "OK(&O)";
			this.buttonOK.UseVisualStyleBackColor = true;
			this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
			// 
			// buttonCancel
			// 
			this.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.buttonCancel.Location = new System.Drawing.Point(508, 439);
			this.buttonCancel.Name = "buttonCancel";
			this.buttonCancel.Size = new System.Drawing.Size(88, 29);
			this.buttonCancel.TabIndex = 33;
			this.buttonCancel.Text = "キャンセル(&C)";
			this.buttonCancel.UseVisualStyleBackColor = true;
			this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
			// 
			// label2
			// 
			this.label2.BackColor = System.Drawing.SystemColors.Window;
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Location = new System.Drawing.Point(0, 0);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(624, 30);
			this.label2.TabIndex = 0;
			this.label2.Text = "    コードを自動生成してクリップボードに転送します。";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.panel2);
			this.groupBox1.Controls.Add(this.panel1);
			this.groupBox1.Controls.Add(this.textBoxCounterName);
			this.groupBox1.Controls.Add(this.label4);
			this.groupBox1.Controls.Add(this.textBoxDataSetName);
			this.groupBox1.Controls.Add(this.label3);
			this.groupBox1.Controls.Add(this.label1);
			this.groupBox1.Controls.Add(this.textBoxComponentName);
			this.groupBox1.Controls.Add(this.labelComponentName);
			this.groupBox1.Controls.Add(this.labelLanguage);
			this.groupBox1.Location = new System.Drawing.Point(26, 48);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(570, 165);
			this.groupBox1.TabIndex = 1;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "全般(&A)";
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.radioButtonXlsx);
			this.panel2.Controls.Add(this.radioButtonXls);
			this.panel2.Location = new System.Drawing.Point(137, 47);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(418, 22);
			this.panel2.TabIndex = 7;
			// 
			// radioButtonXlsx
			// 
			this.radioButtonXlsx.AutoSize = true;
			this.radioButtonXlsx.Checked = true;
			this.radioButtonXlsx.Location = new System.Drawing.Point(3, 3);
			this.radioButtonXlsx.Name = "radioButtonXlsx";
			this.radioButtonXlsx.Size = new System.Drawing.Size(156, 16);
			this.radioButtonXlsx.TabIndex = 8;
			this.radioButtonXlsx.TabStop = true;
			this.radioButtonXlsx.Text = "xlsx 形式(Excel 2007 ～ )";
			this.radioButtonXlsx.UseVisualStyleBackColor = true;
			this.radioButtonXlsx.CheckedChanged += new System.EventHandler(this.radioButtonXlsx_CheckedChanged);
			// 
			// radioButtonXls
			// 
			this.radioButtonXls.AutoSize = true;
			this.radioButtonXls.Location = new System.Drawing.Point(175, 3);
			this.radioButtonXls.Name = "radioButtonXls";
			this.radioButtonXls.Size = new System.Drawing.Size(130, 16);
			this.radioButtonXls.TabIndex = 9;
			this.radioButtonXls.Text = "xls 形式(Excel 2003)";
			this.radioButtonXls.UseVisualStyleBackColor = true;
			this.radioButtonXls.CheckedChanged += new System.EventHandler(this.radioButtonXls_CheckedChanged);
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.radioButtonVB);
			this.panel1.Controls.Add(this.radioButtonCS);
			this.panel1.Location = new System.Drawing.Point(137, 23);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(418, 22);
			this.panel1.TabIndex = 3;
			// 
			// radioButtonVB
			// 
			this.radioButtonVB.AutoSize = true;
			this.radioButtonVB.Checked = true;
			this.radioButtonVB.Location = new System.Drawing.Point(3, 3);
			this.radioButtonVB.Name = "radioButtonVB";
			this.radioButtonVB.Size = new System.Drawing.Size(55, 16);
			this.radioButtonVB.TabIndex = 4;
			this.radioButtonVB.TabStop = true;
			this.radioButtonVB.Text = "VB(&B)";
			this.radioButtonVB.UseVisualStyleBackColor = true;
			// 
			// radioButtonCS
			// 
			this.radioButtonCS.AutoSize = true;
			this.radioButtonCS.Location = new System.Drawing.Point(87, 2);
			this.radioButtonCS.Name = "radioButtonCS";
			this.radioButtonCS.Size = new System.Drawing.Size(52, 16);
			this.radioButtonCS.TabIndex = 5;
			this.radioButtonCS.Text = "C#(&S)";
			this.radioButtonCS.UseVisualStyleBackColor = true;
			// 
			// textBoxCounterName
			// 
			this.textBoxCounterName.Location = new System.Drawing.Point(137, 134);
			this.textBoxCounterName.Name = "textBoxCounterName";
			this.textBoxCounterName.Size = new System.Drawing.Size(146, 19);
			this.textBoxCounterName.TabIndex = 15;
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.label4.Location = new System.Drawing.Point(20, 137);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(92, 12);
			this.label4.TabIndex = 14;
			this.label4.Text = "カウンタ変数名(&V)";
			// 
			// textBoxDataSetName
			// 
			this.textBoxDataSetName.Location = new System.Drawing.Point(137, 106);
			this.textBoxDataSetName.Name = "textBoxDataSetName";
			this.textBoxDataSetName.Size = new System.Drawing.Size(146, 19);
			this.textBoxDataSetName.TabIndex = 13;
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.label3.Location = new System.Drawing.Point(20, 109);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(86, 12);
			this.label3.TabIndex = 12;
			this.label3.Text = "データセット名(&D)";
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(19, 53);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(79, 12);
			this.label1.TabIndex = 6;
			this.label1.Text = "ファイル形式(&H)";
			// 
			// textBoxComponentName
			// 
			this.textBoxComponentName.Location = new System.Drawing.Point(137, 76);
			this.textBoxComponentName.Name = "textBoxComponentName";
			this.textBoxComponentName.Size = new System.Drawing.Size(146, 19);
			this.textBoxComponentName.TabIndex = 11;
			this.textBoxComponentName.Text = "コンポーネント名";
			// 
			// labelComponentName
			// 
			this.labelComponentName.AutoSize = true;
			this.labelComponentName.Location = new System.Drawing.Point(19, 79);
			this.labelComponentName.Name = "labelComponentName";
			this.labelComponentName.Size = new System.Drawing.Size(97, 12);
			this.labelComponentName.TabIndex = 10;
			this.labelComponentName.Text = "コンポーネント名(&N)";
			// 
			// labelLanguage
			// 
			this.labelLanguage.AutoSize = true;
			this.labelLanguage.Location = new System.Drawing.Point(19, 26);
			this.labelLanguage.Name = "labelLanguage";
			this.labelLanguage.Size = new System.Drawing.Size(67, 12);
			this.labelLanguage.TabIndex = 2;
			this.labelLanguage.Text = "開発言語(&L)";
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.buttonRefTemplate);
			this.groupBox2.Controls.Add(this.buttonRefFile);
			this.groupBox2.Controls.Add(this.textBoxSheetCount);
			this.groupBox2.Controls.Add(this.label10);
			this.groupBox2.Controls.Add(this.comboBoxVersion);
			this.groupBox2.Controls.Add(this.label9);
			this.groupBox2.Controls.Add(this.textBoxEmbedInfo);
			this.groupBox2.Controls.Add(this.label8);
			this.groupBox2.Controls.Add(this.textBoxTemplateName);
			this.groupBox2.Controls.Add(this.label7);
			this.groupBox2.Controls.Add(this.textBoxFileName);
			this.groupBox2.Controls.Add(this.label6);
			this.groupBox2.Controls.Add(this.comboBoxOpenInfo);
			this.groupBox2.Controls.Add(this.label5);
			this.groupBox2.Controls.Add(this.checkBoxCloseInfo);
			this.groupBox2.Location = new System.Drawing.Point(26, 230);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(570, 199);
			this.groupBox2.TabIndex = 16;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "ファイルの作成、オープン、クローズに関する指定(&X)";
			// 
			// buttonRefTemplate
			// 
			this.buttonRefTemplate.Location = new System.Drawing.Point(509, 111);
			this.buttonRefTemplate.Name = "buttonRefTemplate";
			this.buttonRefTemplate.Size = new System.Drawing.Size(46, 23);
			this.buttonRefTemplate.TabIndex = 28;
			this.buttonRefTemplate.Text = "参照...";
			this.buttonRefTemplate.UseVisualStyleBackColor = true;
			this.buttonRefTemplate.Click += new System.EventHandler(this.buttonRefTemplate_Click);
			// 
			// buttonRefFile
			// 
			this.buttonRefFile.Location = new System.Drawing.Point(509, 82);
			this.buttonRefFile.Name = "buttonRefFile";
			this.buttonRefFile.Size = new System.Drawing.Size(46, 23);
			this.buttonRefFile.TabIndex = 25;
			this.buttonRefFile.Text = "参照...";
			this.buttonRefFile.UseVisualStyleBackColor = true;
			this.buttonRefFile.Click += new System.EventHandler(this.buttonRefFile_Click);
			// 
			// textBoxSheetCount
			// 
			this.textBoxSheetCount.Location = new System.Drawing.Point(376, 56);
			this.textBoxSheetCount.Name = "textBoxSheetCount";
			this.textBoxSheetCount.Size = new System.Drawing.Size(127, 19);
			this.textBoxSheetCount.TabIndex = 22;
			this.textBoxSheetCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label10
			// 
			this.label10.AutoSize = true;
			this.label10.Location = new System.Drawing.Point(310, 59);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(60, 12);
			this.label10.TabIndex = 21;
			this.label10.Text = "シート数(&P)";
			// 
			// comboBoxVersion
			// 
			this.comboBoxVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.comboBoxVersion.FormattingEnabled = true;
			this.comboBoxVersion.Items.AddRange(new object[] {
            "ver2003",
            "ver2007",
            "ver2010",
            "ver2013",
            "ver2013S",
            "ver2016",
            "ver2016S"});
			this.comboBoxVersion.Location = new System.Drawing.Point(137, 56);
			this.comboBoxVersion.Name = "comboBoxVersion";
			this.comboBoxVersion.Size = new System.Drawing.Size(146, 20);
			this.comboBoxVersion.TabIndex = 20;
			this.comboBoxVersion.SelectedIndexChanged += new System.EventHandler(this.comboBoxVersion_SelectedIndexChanged);
			// 
			// label9
			// 
			this.label9.AutoSize = true;
			this.label9.Location = new System.Drawing.Point(19, 59);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(66, 12);
			this.label9.TabIndex = 19;
			this.label9.Text = "バージョン(&V)";
			// 
			// textBoxEmbedInfo
			// 
			this.textBoxEmbedInfo.Location = new System.Drawing.Point(137, 141);
			this.textBoxEmbedInfo.Name = "textBoxEmbedInfo";
			this.textBoxEmbedInfo.Size = new System.Drawing.Size(146, 19);
			this.textBoxEmbedInfo.TabIndex = 30;
			// 
			// label8
			// 
			this.label8.AutoSize = true;
			this.label8.Location = new System.Drawing.Point(20, 144);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(103, 12);
			this.label8.TabIndex = 29;
			this.label8.Text = "埋込リソース変数(&E)";
			// 
			// textBoxTemplateName
			// 
			this.textBoxTemplateName.Location = new System.Drawing.Point(137, 113);
			this.textBoxTemplateName.Name = "textBoxTemplateName";
			this.textBoxTemplateName.Size = new System.Drawing.Size(366, 19);
			this.textBoxTemplateName.TabIndex = 27;
			// 
			// label7
			// 
			this.label7.AutoSize = true;
			this.label7.Location = new System.Drawing.Point(19, 116);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(86, 12);
			this.label7.TabIndex = 26;
			this.label7.Text = "テンプレート名(&T)";
			// 
			// textBoxFileName
			// 
			this.textBoxFileName.Location = new System.Drawing.Point(137, 84);
			this.textBoxFileName.Name = "textBoxFileName";
			this.textBoxFileName.Size = new System.Drawing.Size(366, 19);
			this.textBoxFileName.TabIndex = 24;
			// 
			// label6
			// 
			this.label6.AutoSize = true;
			this.label6.Location = new System.Drawing.Point(20, 87);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(66, 12);
			this.label6.TabIndex = 23;
			this.label6.Text = "ファイル名(&F)";
			// 
			// comboBoxOpenInfo
			// 
			this.comboBoxOpenInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.comboBoxOpenInfo.FormattingEnabled = true;
			this.comboBoxOpenInfo.Items.AddRange(new object[] {
            "新規作成",
            "オーバーレイ",
            "オーバーレイ(埋め込み)",
            "上書き",
            "読み取り"});
			this.comboBoxOpenInfo.Location = new System.Drawing.Point(137, 27);
			this.comboBoxOpenInfo.Name = "comboBoxOpenInfo";
			this.comboBoxOpenInfo.Size = new System.Drawing.Size(146, 20);
			this.comboBoxOpenInfo.TabIndex = 18;
			this.comboBoxOpenInfo.SelectedIndexChanged += new System.EventHandler(this.comboBoxOpenInfo_SelectedIndexChanged);
			// 
			// label5
			// 
			this.label5.AutoSize = true;
			this.label5.Location = new System.Drawing.Point(20, 30);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(78, 12);
			this.label5.TabIndex = 17;
			this.label5.Text = "ファイル処理(&Z)";
			// 
			// checkBoxCloseInfo
			// 
			this.checkBoxCloseInfo.AutoSize = true;
			this.checkBoxCloseInfo.Location = new System.Drawing.Point(21, 173);
			this.checkBoxCloseInfo.Name = "checkBoxCloseInfo";
			this.checkBoxCloseInfo.Size = new System.Drawing.Size(97, 16);
			this.checkBoxCloseInfo.TabIndex = 31;
			this.checkBoxCloseInfo.Text = "変更を適用(&R)";
			this.checkBoxCloseInfo.UseVisualStyleBackColor = true;
			// 
			// DesignInfoDialog
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.buttonCancel;
			this.ClientSize = new System.Drawing.Size(624, 475);
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.buttonCancel);
			this.Controls.Add(this.buttonOK);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(640, 514);
			this.MinimizeBox = false;
			this.MinimumSize = new System.Drawing.Size(640, 514);
			this.Name = "DesignInfoDialog";
			this.Text = "コードの自動生成";
			this.Load += new System.EventHandler(this.DesignInfoDialog_Load);
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.panel2.ResumeLayout(false);
			this.panel2.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.groupBox2.ResumeLayout(false);
			this.groupBox2.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion

		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.Button buttonOK;
		private System.Windows.Forms.Button buttonCancel;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.TextBox textBoxCounterName;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.TextBox textBoxDataSetName;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.RadioButton radioButtonXls;
		private System.Windows.Forms.RadioButton radioButtonXlsx;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.TextBox textBoxComponentName;
		private System.Windows.Forms.Label labelComponentName;
		private System.Windows.Forms.RadioButton radioButtonCS;
		private System.Windows.Forms.RadioButton radioButtonVB;
		private System.Windows.Forms.Label labelLanguage;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.CheckBox checkBoxCloseInfo;
		/// <summary>
		/// Item positions are cast straight to OpenType in both directions.
		/// </summary>
		private System.Windows.Forms.ComboBox comboBoxOpenInfo;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.TextBox textBoxTemplateName;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.TextBox textBoxFileName;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.TextBox textBoxEmbedInfo;
		private System.Windows.Forms.Label label8;
		/// <summary>
		/// When reading, the item position plus 2 is cast to Version; when loading, the position is
		/// the version's offset from ver2003.
		/// </summary>
		private System.Windows.Forms.ComboBox comboBoxVersion;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.Button buttonRefTemplate;
		private System.Windows.Forms.Button buttonRefFile;
		private System.Windows.Forms.TextBox textBoxSheetCount;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel panel1;
	}
}
