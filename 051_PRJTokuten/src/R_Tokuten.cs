/*
 * Builds an ActiveReports section report entirely in code. The constructor adds a group header
 * keyed on TangenNm and a detail section, then places captions and data-bound text boxes from left
 * to right. Each column's position comes from a running x, so the number of point columns and the
 * optional attitude column shift everything to their right. Subclasses choose those two settings
 * and override IsSymbol, which decides whether the detail Format handler colours the attitude
 * value. Caption always writes into the header, while Text takes the target section.
 */
using System.Drawing;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Tokuten
{
    /// <summary>
    /// テスト得点表【単元別】(A4縦)。F_Tokuten.GetPrintData の行(児童1人1行、最後にクラス平均)を
    /// 番号・名前・観点1～5・合計の表にする。見出し(教科・学級・学期・単元・観点名・配点)は1行目の値。
    /// </summary>
    public class R_Tokuten : SectionReport
    {
        /// <summary>
        /// Widths and positions share one unit with PrintWidth, so a full row must stay within 7.3.
        /// </summary>
        private const float ROW_H = 0.22f;
        private const float X_NO = 0.1f, W_NO = 0.4f, W_NAME = 1.6f, W_COL = 0.7f;

        /// <summary>
        /// The header repeats each time TangenNm changes between rows.
        /// </summary>
        protected readonly GroupHeader header = new GroupHeader { Name = "groupHeader1", DataField = "TangenNm" };
        protected readonly Detail detail = new Detail { Name = "detail" };
        /// <summary>
        /// Set only when blnTaido is true; otherwise it stays null and FormatTaido returns at once.
        /// </summary>
        private TextBox txtTaido;

        public R_Tokuten() : this(5, false)
        {
        }

        /// <summary>
        /// kantenCols: 観点の列数、blnTaido: 合計の右に態度の列を付ける
        /// </summary>
        protected R_Tokuten(int kantenCols, bool blnTaido)
        {
            PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait;
            PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            PageSettings.Margins = new GrapeCity.ActiveReports.Document.Section.Margins { Top = 0.4f, Bottom = 0.4f, Left = 0.5f, Right = 0.4f };
            // A4 is about 8.27 wide; minus the 0.5 and 0.4 margins that leaves about 7.37, so 7.3
            // fits.
            PrintWidth = 7.3f;
            Sections.Add(header);
            Sections.Add(detail);

            Caption("テスト得点表・単元別", 0.1f, 0f, 3f, 0.3f, "font-size: 14pt; font-weight: bold");
            Text(header, "SubjectNm", 3.1f, 0.05f, 1.2f, 0.25f, "font-size: 11pt");
            Text(header, "ClassNm", 4.4f, 0.05f, 1.2f, 0.25f, "font-size: 11pt");
            Text(header, "GakiNm", 5.7f, 0.05f, 1.4f, 0.25f, "font-size: 11pt");
            Caption("単元", 0.1f, 0.4f, 0.5f, 0.25f, "font-size: 10pt");
            Text(header, "TangenNm", 0.6f, 0.4f, 6.5f, 0.25f, "font-size: 11pt; font-weight: bold");

            // 列見出し(観点名は縦長の枠、その下に配点)
            float y = 0.75f;
            Caption("番号", X_NO, y, W_NO, 1.0f, "font-size: 9pt; text-align: center");
            Caption("名前", X_NO + W_NO, y, W_NAME, 1.0f, "font-size: 9pt; text-align: center");
            // The fixed columns end at 0.1 + 0.4 + 1.6 = 2.1, so point column i starts at 2.1 + (i
            // - 1) * 0.7.
            float x = X_NO + W_NO + W_NAME;
            for (int i = 1; i <= kantenCols; i++, x += W_COL)
            {
                Text(header, "KantenNm" + i, x, y, W_COL, 0.75f, "font-size: 8pt; text-align: center");
                Text(header, "Haiten" + i, x, y + 0.78f, W_COL, 0.22f, "font-size: 9pt; text-align: right");
                Text(detail, "Tokuten" + i, x, 0f, W_COL, ROW_H, "font-size: 10pt; text-align: right");
            }
            // x is now the loop's end; with 5 columns that is 5.6, so the total spans 5.6 to 6.3.
            Caption("合計", x, y, W_COL, 0.75f, "font-size: 9pt; text-align: center");
            Text(header, "HaitenGoukei", x, y + 0.78f, W_COL, 0.22f, "font-size: 9pt; text-align: right");
            Text(detail, "Goukei", x, 0f, W_COL, ROW_H, "font-size: 10pt; text-align: right");
            x += W_COL;
            if (blnTaido)
            {
                Caption("態度", x, y, W_COL, 0.75f, "font-size: 9pt; text-align: center");
                Text(header, "TaidoHaiten", x, y + 0.78f, W_COL, 0.22f, "font-size: 9pt; text-align: right");
                txtTaido = Text(detail, "Taido", x, 0f, W_COL, ROW_H, "font-size: 10pt; text-align: center");
                x += W_COL;
            }
            // The rule runs to the right edge of the last column built, 6.3 for five columns
            // without attitude and 7.0 with it.
            header.Controls.Add(new Line { X1 = X_NO, Y1 = y + 1.02f, X2 = x, Y2 = y + 1.02f });
            header.Height = y + 1.05f;

            Text(detail, "MeiboNo", X_NO, 0f, W_NO, ROW_H, "font-size: 10pt; text-align: right");
            Text(detail, "JidoNm", X_NO + W_NO + 0.05f, 0f, W_NAME - 0.05f, ROW_H, "font-size: 10pt");
            detail.Controls.Add(new Line { X1 = X_NO, Y1 = ROW_H, X2 = x, Y2 = ROW_H });
            // The extra 0.02 keeps the bottom line at ROW_H inside the section.
            detail.Height = ROW_H + 0.02f;
            // Format fires for every detail row, so the attitude colour is recomputed per row.
            detail.Format += (s, e) => FormatTaido();
        }

        /// <summary>記号で入れた態度の色(A・B・それ以外)</summary>
        private void FormatTaido()
        {
            // Nothing to colour when there is no attitude column or attitude is entered as points.
            if (txtTaido == null || !IsSymbol()) return;
            string v = System.Convert.ToString(txtTaido.Value);
            // "A" and "B" get their own colours; anything else, including a null value, which
            // Convert.ToString turns into an empty string, gets the C colour.
            Color c = v == "A" ? ComShare.CS.clsCst.Color_評価A : v == "B" ? ComShare.CS.clsCst.Color_評価B : ComShare.CS.clsCst.Color_評価C;
            // The whole style is rebuilt because one TextBox serves every row, keeping the font
            // size and alignment while replacing the colour.
            txtTaido.Style = "font-size: 10pt; text-align: center; color: " + ColorTranslator.ToHtml(c);
        }

        /// <summary>態度を記号で入れているか(R_Tokuten2/3 が採用の入力方法で決める)</summary>
        protected virtual bool IsSymbol()
        {
            return false;
        }

        private TextBox Text(Section sec, string field, float x, float y, float w, float h, string style)
        {
            var t = new TextBox { Name = "txt" + field, DataField = field, Left = x, Top = y, Width = w, Height = h, Style = style };
            sec.Controls.Add(t);
            return t;
        }

        private void Caption(string text, float x, float y, float w, float h, string style)
        {
            header.Controls.Add(new Label { Text = text, Left = x, Top = y, Width = w, Height = h, Style = style });
        }
    }

    /// <summary>
    /// テスト得点表【単元別】観点1～4・合計・態度(態度を入れる単元)
    /// </summary>
    public class R_Tokuten2 : R_Tokuten
    {
        /// <summary>教科の採用(NyuryokuKbn 1 は態度を点数、ほかは記号)</summary>
        public ComTeacher.TC_SAIYO P_SAIYO { get; set; }

        /// <summary>
        /// Four point columns put the total at 4.9 and attitude at 5.6 to 6.3.
        /// </summary>
        public R_Tokuten2() : base(4, true)
        {
        }

        protected override bool IsSymbol()
        {
            // A missing P_SAIYO counts as symbol entry; only NyuryokuKbn 1 means points.
            return P_SAIYO == null || P_SAIYO.NyuryokuKbn != 1;
        }
    }

    /// <summary>
    /// テスト得点表【単元別】観点1～5・合計・態度(観点5つと態度の単元)
    /// </summary>
    public class R_Tokuten3 : R_Tokuten
    {
        /// <summary>教科の採用(NyuryokuKbn 1 は態度を点数、ほかは記号)</summary>
        public ComTeacher.TC_SAIYO P_SAIYO { get; set; }

        /// <summary>
        /// Five point columns plus attitude end at 7.0, just inside the 7.3 print width.
        /// </summary>
        public R_Tokuten3() : base(5, true)
        {
        }

        protected override bool IsSymbol()
        {
            return P_SAIYO == null || P_SAIYO.NyuryokuKbn != 1;
        }
    }
}
