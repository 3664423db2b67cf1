// Stands in for the design-time parts of JalvoRia.ExcelCreator.Design that 002's cell designer (CellInfoEditor,
// DesignerForm) names and no folder holds: the data of a range dropped from Excel (DropData, MergeCell,
// VariableData, ExcelDrop, which reads Excel's "Link" drag format), the drop label (TransparentLabel), the
// sheet/name picker (SelectForm), the repeat-kind dialog (RepeatTypeDialog) and the menu images
// (Design.Properties.Resources: blank placeholders). No job of the program opens the designer.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>結合セル（左上の列・行と列数・行数、1 始まり）</summary>
	public class MergeCell
	{
		public int posX, posY, countX, countY;
	}

	/// <summary>Excel からドロップされた範囲（列・行は 1 始まり、0 は列・行全体、-1 は単一セルの終わり）</summary>
	public class DropData
	{
		public ExcelFileType fileType;
		public CellType cellType;
		public DataType dataType = DataType.String;
		public string fileName = "", sheetName = "", cell = "";
		public int sx = -1, sy = -1, ex = -1, ey = -1;
		public List<MergeCell> mergeCell = new List<MergeCell>();

		public DropData() { }
		public DropData(ExcelFileType fileType, CellType cellType) { this.fileType = fileType; this.cellType = cellType; }
	}

	/// <summary>キーワード付きの変数セル（名前と列・行、1 始まり）</summary>
	public class VariableData
	{
		public string name = "";
		public int x, y;
	}

	/// <summary>Excel のドラッグデータ（"Link" 形式: "Excel\0[ブック]シート\0R1C1:R2C2\0"）を読む</summary>
	public static class ExcelDrop
	{
		public static DropData GetDropData(DragEventArgs e)
		{
			DropData data = new DropData(ExcelFileType.Xlsx, CellType.A1);
			Stream stream = e.Data.GetDataPresent("Link") ? e.Data.GetData("Link") as Stream : null;
			if (stream == null) return data;
			byte[] bytes = new byte[stream.Length];
			stream.Read(bytes, 0, bytes.Length);
			string[] parts = Encoding.Default.GetString(bytes).Split('\0');
			if (parts.Length < 3) return data;
			Match book = Regex.Match(parts[1], @"\[(.*)\](.*)$");
			data.fileName = book.Success ? book.Groups[1].Value : Path.GetFileName(parts[1]);
			data.sheetName = book.Success ? book.Groups[2].Value : "";
			data.cell = parts[2];
			// R1C1 / R1C1:R3C4 / R1:R3（行全体: 列 0）/ C1:C2（列全体: 行 0）
			Match m = Regex.Match(parts[2], @"^(?:R(\d+))?(?:C(\d+))?(?::(?:R(\d+))?(?:C(\d+))?)?$");
			if (!m.Success) return data;
			Func<int, int> g = i => m.Groups[i].Success ? int.Parse(m.Groups[i].Value) : 0;
			data.sy = g(1); data.sx = g(2);
			data.ey = m.Groups[3].Success || m.Groups[4].Success ? g(3) : -1;
			data.ex = m.Groups[3].Success || m.Groups[4].Success ? g(4) : -1;
			return data;
		}

		/// <summary>キーワードの付いた変数セル（ドラッグデータには値がないので見つからない: 空）</summary>
		public static VariableData[] GetVariableData(DragEventArgs e, string keyword, bool deleteKeyword)
		{
			return new VariableData[0];
		}
	}

	/// <summary>背景を透過するラベル（ドロップ位置の表示）</summary>
	public class TransparentLabel : Label
	{
		public TransparentLabel() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); BackColor = Color.Transparent; }
	}

	/// <summary>シートと読み込む名前の種類（変数・セル名）を選ぶダイアログ</summary>
	public class SelectForm : Form
	{
		private readonly ComboBox sheetCombo = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Left = 12, Top = 12, Width = 260 };
		private readonly CheckBox varCheck = new CheckBox { Text = "変数", Left = 12, Top = 44, Checked = true };
		private readonly CheckBox nameCheck = new CheckBox { Text = "セル名", Left = 140, Top = 44, Checked = true };

		public SelectForm()
		{
			Text = "シートの選択";
			ClientSize = new Size(284, 112);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Left = 116, Top = 76 };
			Button cancel = new Button { Text = "キャンセル", DialogResult = DialogResult.Cancel, Left = 197, Top = 76 };
			Controls.AddRange(new Control[] { sheetCombo, varCheck, nameCheck, ok, cancel });
			AcceptButton = ok;
			CancelButton = cancel;
		}

		public string[] SheetNames
		{
			set { sheetCombo.Items.Clear(); sheetCombo.Items.AddRange(value); if (value.Length > 0) sheetCombo.SelectedIndex = 0; }
		}
		public string SheetName { get { return (string)sheetCombo.SelectedItem ?? ""; } }
		public bool IsVarName { get { return varCheck.Checked; } }
		public bool IsCellName { get { return nameCheck.Checked; } }
	}

	/// <summary>繰返しの種類（0 縦、1 横、2 縦横、3 各セル独立）を選ぶダイアログ</summary>
	public class RepeatTypeDialog : Form
	{
		private readonly RadioButton[] radios = new RadioButton[4];

		public RepeatTypeDialog()
		{
			Text = "繰返しの種類";
			ClientSize = new Size(240, 160);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			string[] texts = { "縦に繰返し", "横に繰返し", "縦横に繰返し", "各セルが独立" };
			for (int i = 0; i < radios.Length; i++)
			{
				radios[i] = new RadioButton { Text = texts[i], Left = 12, Top = 12 + i * 26, Width = 200 };
				Controls.Add(radios[i]);
			}
			radios[3].Checked = true;
			Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Left = 72, Top = 124 };
			Button cancel = new Button { Text = "キャンセル", DialogResult = DialogResult.Cancel, Left = 153, Top = 124 };
			Controls.AddRange(new Control[] { ok, cancel });
			AcceptButton = ok;
			CancelButton = cancel;
		}

		public bool VerticalRadioButtonEnabled { set { radios[0].Enabled = value; radios[2].Enabled = value && radios[1].Enabled; } }
		public bool HorizontalRadioButtonEnabled { set { radios[1].Enabled = value; radios[2].Enabled = value && radios[0].Enabled; } }
		public bool EachRadioButtonEnabled { set { radios[3].Enabled = value; } }
		public int RepeatKind { get { return Array.FindIndex(radios, r => r.Checked && r.Enabled); } }
	}
}

namespace JalvoRia.ExcelCreator.Design.Properties
{
	/// <summary>メニュー・ボタンの画像（白紙のプレースホルダー）</summary>
	internal static class Resources
	{
		private static Bitmap Blank() { return new Bitmap(16, 16); }
		internal static Bitmap addchild { get { return Blank(); } }
		internal static Bitmap moveup { get { return Blank(); } }
		internal static Bitmap movedown { get { return Blank(); } }
		internal static Bitmap remove { get { return Blank(); } }
	}
}
