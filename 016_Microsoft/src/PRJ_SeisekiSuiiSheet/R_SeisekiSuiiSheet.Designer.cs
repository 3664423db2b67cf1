using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_SeisekiSuiiSheet
{
    /// <summary>
    /// R_SeisekiSuiiSheet のレイアウト（A4 縦、1児童1ページ）。単位はインチ。
    /// ページヘッダ：題名・出力日・教科・氏名、グループヘッダ（児童ごとに改ページ）：学年と学期の見出し、
    /// 明細：観点5つ分（各 1.5 インチ。上段に学期の棒、Line{i}_B の下に年間の折れ線）。
    /// 値は GetPrintDataSet の列（strName, strTitle, strGakunen1～6, strGaki1～3, strKanten1～5, intValue{観点}{学年}{学期}）から。
    /// </summary>
    public partial class R_SeisekiSuiiSheet
    {
        /// <summary>1列（学期1つ分）の幅</summary>
        private const float COL_W = 0.34f;
        /// <summary>最初の列の左（Detail_Format の posX と同じ）</summary>
        private const float COL_X = 1.25f;
        /// <summary>観点名の欄の幅</summary>
        private const float KANTEN_W = 0.85f;
        /// <summary>観点1つ分の高さ</summary>
        private const float BLOCK_H = 1.5f;
        /// <summary>学期の段の高さ（この下に Line{i}_B）</summary>
        private const float GAKI_H = 0.75f;
        private const float RIGHT_X = COL_X + COL_W * 18;

        private const string STYLE_CENTER = "font-size: 8pt; text-align: center";

        /// <summary>飾りの罫線（名前の決まった線以外）を上から順に使う</summary>
        private readonly Queue<string> _GridLines = new Queue<string>(new string[] {
            "Line1", "Line2", "Line3", "Line4", "Line5", "Line7", "Line8", "Line9", "Line16", "Line26",
            "Line36", "Line37", "Line38", "Line39", "Line40", "Line41", "Line42", "Line43", "Line44", "Line45", "Line46",
            "Line47", "Line48", "Line49", "Line50", "Line51", "Line52", "Line53", "Line54", "Line55", "Line56", "Line58" });

        private void InitializeComponent()
        {
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageSettings.PaperWidth = 8.27f;
            this.PageSettings.PaperHeight = 11.69f;
            this.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait;
            this.PageSettings.Margins.Top = 0.4f;
            this.PageSettings.Margins.Bottom = 0.4f;
            this.PageSettings.Margins.Left = 0.4f;
            this.PageSettings.Margins.Right = 0.4f;
            this.PrintWidth = 7.4f;

            this.PageHeader = new PageHeader { Name = "PageHeader", Height = 0.75f };
            this.GroupHeader1 = new GroupHeader { Name = "GroupHeader1", Height = 0.5f, DataField = "strName", NewPage = NewPage.Before };
            this.Detail = new Detail { Name = "Detail", Height = BLOCK_H * 5 + 0.05f };
            this.GroupFooter1 = new GroupFooter { Name = "GroupFooter1", Height = 0.1f };
            this.PageFooter = new PageFooter { Name = "PageFooter", Height = 0.3f };
            this.Sections.AddRange(new Section[] { this.PageHeader, this.GroupHeader1, this.Detail, this.GroupFooter1, this.PageFooter });

            // ページヘッダ
            AddLabel(PageHeader, "lblTitle", 0f, 0f, 4f, 0.35f, "個人成績推移シート", null, "font-size: 16pt; font-weight: bold");
            AddLabel(PageHeader, "lblDate", RIGHT_X - 2f, 0.05f, 2f, 0.2f, "", null, "font-size: 9pt; text-align: right");
            AddLabel(PageHeader, "lblSubject", 0f, 0.42f, 1.5f, 0.25f, "", "strTitle", "font-size: 11pt; font-weight: bold");
            AddLabel(PageHeader, "lblName", 1.6f, 0.42f, RIGHT_X - 1.6f, 0.25f, "", "strName", "font-size: 11pt");
            AddGridLine(PageHeader, 0f, 0.37f, RIGHT_X, 0.37f);
            AddGridLine(PageHeader, 0f, 0.7f, RIGHT_X, 0.7f);

            // グループヘッダ：学年・学期の見出し
            AddLabel(GroupHeader1, "Label103", 0f, 0.05f, KANTEN_W, 0.4f, "観点", null, STYLE_CENTER).VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle;
            AddLabel(GroupHeader1, "Label8", KANTEN_W, 0.07f, COL_X - KANTEN_W, 0.18f, "学年", null, STYLE_CENTER);
            AddLabel(GroupHeader1, "Label9", KANTEN_W, 0.27f, COL_X - KANTEN_W, 0.18f, "学期", null, STYLE_CENTER);
            for (int nen = 1; nen <= 6; nen++)
            {
                AddLabel(GroupHeader1, "lblGakunen" + nen, COL_X + (nen - 1) * 3 * COL_W, 0.07f, 3 * COL_W, 0.18f, "", "strGakunen" + nen, STYLE_CENTER);
                for (int gaki = 1; gaki <= 3; gaki++)
                {
                    AddLabel(GroupHeader1, "lblGakkiName" + ((nen - 1) * 4 + gaki), COL_X + ((nen - 1) * 3 + gaki - 1) * COL_W, 0.27f, COL_W, 0.18f, "", "strGaki" + gaki, STYLE_CENTER);
                }
            }
            AddGridLine(GroupHeader1, 0f, 0.05f, RIGHT_X, 0.05f);
            AddGridLine(GroupHeader1, KANTEN_W, 0.25f, RIGHT_X, 0.25f);
            AddGridLine(GroupHeader1, 0f, 0.45f, RIGHT_X, 0.45f);
            AddGridLine(GroupHeader1, 0f, 0.05f, 0f, 0.45f);
            AddGridLine(GroupHeader1, KANTEN_W, 0.05f, KANTEN_W, 0.45f);
            for (int nen = 0; nen <= 6; nen++)
            {
                AddGridLine(GroupHeader1, COL_X + nen * 3 * COL_W, 0.05f, COL_X + nen * 3 * COL_W, 0.45f);
            }

            // 明細：観点ごとの棒（学期）と点・線（年間）
            string[,] captions = new string[,] { { "Label2", "Label3" }, { "Label4", "Label5" }, { "Label6", "Label7" }, { "Label10", "Label11" }, { "lblKantenGaki5", "lblKantenNen5" } };
            for (int i = 0; i <= 4; i++)
            {
                float top = i * BLOCK_H;
                AddLabel(Detail, "lblGKanten" + i, 0.03f, top, KANTEN_W - 0.06f, BLOCK_H, "", "strKanten" + (i + 1), STYLE_CENTER).VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle;
                AddLabel(Detail, captions[i, 0], KANTEN_W, top, COL_X - KANTEN_W, GAKI_H, "学期", null, STYLE_CENTER).VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle;
                AddLabel(Detail, captions[i, 1], KANTEN_W, top + GAKI_H, COL_X - KANTEN_W, BLOCK_H - GAKI_H, "年間", null, STYLE_CENTER).VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle;
                Add(Detail, new Line { Name = "Line" + i + "_B", X1 = KANTEN_W, Y1 = top + GAKI_H, X2 = RIGHT_X, Y2 = top + GAKI_H, LineColor = Color.Gray });
                for (int j = 0; j <= 23; j++)
                {
                    string field = "intValue" + (i + 1) + (j / 4 + 1);
                    if (j % 4 != 3)
                    {
                        AddLabel(Detail, "lblTokuten" + i + "_" + j, 0f, top, COL_W, 0.14f, "", field + (j % 4 + 1), "font-size: 7pt; text-align: center");
                        Add(Detail, new Shape { Name = "shpGraph" + i + "_" + j, Width = 0.2f, Height = 0.573f, BackColor = Color.FromArgb(90, 140, 210), LineColor = Color.FromArgb(60, 100, 170), Visible = false });
                    }
                    else
                    {
                        AddLabel(Detail, "lblTokuten" + i + "_" + j, 0f, top, COL_W, 0.12f, "●", null, "font-size: 6pt; text-align: center; color: #C00000");
                        AddLabel(Detail, "lblValue" + i + "_" + j, 0f, top, COL_W, 0.14f, "", field + "9", "font-size: 7pt; text-align: center");
                        if (j > 3)
                        {
                            Add(Detail, new Line { Name = "Line" + i + "_" + j, LineColor = Color.FromArgb(192, 0, 0), LineWeight = 1.5f, Visible = false });
                        }
                    }
                }
                AddGridLine(Detail, 0f, top, RIGHT_X, top);
            }
            AddGridLine(Detail, 0f, 5 * BLOCK_H, RIGHT_X, 5 * BLOCK_H);
            AddGridLine(Detail, 0f, 0f, 0f, 5 * BLOCK_H);
            AddGridLine(Detail, KANTEN_W, 0f, KANTEN_W, 5 * BLOCK_H);
            for (int nen = 0; nen <= 6; nen++)
            {
                AddGridLine(Detail, COL_X + nen * 3 * COL_W, 0f, COL_X + nen * 3 * COL_W, 5 * BLOCK_H);
            }

            // 残りの罫線：グループフッタとページフッタの区切り
            AddGridLine(GroupFooter1, 0f, 0.05f, RIGHT_X, 0.05f);
            AddGridLine(PageFooter, 0f, 0.05f, RIGHT_X, 0.05f);
            while (_GridLines.Count > 0)
            {
                Add(PageFooter, new Line { Name = _GridLines.Dequeue(), Visible = false });
            }
        }

        /// <summary>ラベルを作ってセクションに置く（dataField があればその列の値を表示）</summary>
        private Label AddLabel(Section section, string name, float left, float top, float width, float height, string text, string dataField, string style)
        {
            Label lbl = new Label { Name = name, Left = left, Top = top, Width = width, Height = height, Text = text, DataField = dataField, Style = style, WordWrap = true };
            Add(section, lbl);
            return lbl;
        }

        /// <summary>飾りの罫線を次の名前で作って置く</summary>
        private void AddGridLine(Section section, float x1, float y1, float x2, float y2)
        {
            Add(section, new Line { Name = _GridLines.Dequeue(), X1 = x1, Y1 = y1, X2 = x2, Y2 = y2 });
        }

        /// <summary>コントロールをセクションに加え、同じ名前のフィールド（_名前 または 名前）に入れる</summary>
        private void Add(Section section, ARControl control)
        {
            section.Controls.Add(control);
            const BindingFlags flags = BindingFlags.Instance | BindingFlags.NonPublic;
            FieldInfo field = typeof(R_SeisekiSuiiSheet).GetField("_" + control.Name, flags) ?? typeof(R_SeisekiSuiiSheet).GetField(control.Name, flags);
            if (field != null)
            {
                field.SetValue(this, control);
            }
        }
    }
}
