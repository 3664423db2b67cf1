/*
 * Builds an A4 landscape ActiveReports section report entirely in code, with one detail section
 * that prints a single data row. The constructor first derives the box height from the number of
 * phone lines, then lays out the heading, the school, box 01 and teacher row, a trunk line feeding
 * five lead boxes, two rows of six boxes per lead, and the remarks area. Box, Text, Caption and
 * Line each add one kind of control to the shared detail section. Every TextBox is bound to a
 * field by DataField.
 */
using System.Drawing;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Tel
{
    /// <summary>
    /// 電話連絡網(A4横)。subPrintTel の1行(ClassName, SchoolName, SchoolTel, TeacherName, TeacherTel,
    /// SeitoName1-66, SeitoTel1-66, Biko)を画面と同じ並びで印刷する:
    /// 学校 ― 枠01 ― 担任、枠01 から枠02-06、枠02-06 からそれぞれ12人(6人×2段)。
    /// </summary>
    public class R_Tel : SectionReport
    {
        /// <summary>
        /// All sizes and positions are in inches, the report's unit.
        /// </summary>
        private const float BOX_W = 1.25f;      // 枠の幅
        private const float NAME_H = 0.18f;     // 名前の高さ
        private const float TEL_LINE_H = 0.16f; // 電話番号1行の高さ(8pt の行。0.15 では Noto の行で2行目が枠の下の線に掛かった)
        private const float X_LEAD = 0.5f;      // 枠02-06 の左
        private const float X_ROW = 2.3f;       // 12人の段の左
        private const float X_STEP = 1.4f;      // 12人の段の間隔

        private readonly Detail detail = new Detail { Name = "detail" };
        private readonly float boxH;

        public R_Tel() : this(1)
        {
        }

        /// <summary>
        /// telLines: 枠の電話番号の行数(R_2Tel は2行)
        /// </summary>
        protected R_Tel(int telLines)
        {
            // For one phone line the box height is 0.18 + 0.16 + 0.02 = 0.36; for two lines it is
            // 0.52. Every later position depends on this value, so it must be set before any
            // control is placed.
            boxH = NAME_H + TEL_LINE_H * telLines + 0.02f;
            PageSettings.Orientation = PageOrientation.Landscape;
            PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            // The paper size is given in portrait inches and the Orientation setting turns it
            // landscape, so the printable width is 11.69 - 0.35 - 0.35 = 10.99.
            PageSettings.PaperWidth = 8.27f;
            PageSettings.PaperHeight = 11.69f;
            PageSettings.Margins = new Margins { Top = 0.3f, Bottom = 0.3f, Left = 0.35f, Right = 0.35f };
            PrintWidth = 10.99f;
            Sections.Add(detail);

            // 見出し
            Text("ClassName", 0.1f, 0f, 3f, 0.35f, "font-size: 14pt; font-weight: bold");
            Caption("電話連絡網", 3.5f, 0f, 4f, 0.35f, "font-size: 16pt; font-weight: bold; text-align: center");

            // 学校 ― 枠01 ― 担任
            float y = 0.45f;
            // The line runs from the right edge of the school box (0.1 + 2.5) to the left edge of
            // the teacher box at half the box height, passing through box 01.
            Line(2.6f, y + boxH / 2, 7.2f, y + boxH / 2);
            Box("SchoolName", "SchoolTel", 0.1f, y, 2.5f, "学校");
            Box("SeitoName1", "SeitoTel1", 4.3f, y, BOX_W, "");
            Box("TeacherName", "TeacherTel", 7.2f, y, 2.5f, "担任");

            // 枠01 から枠02-06 へ
            float yGroup = y + boxH + 0.25f;
            // This is two box rows, the 0.04 gap between them and 0.08 spacing to the next group;
            // with one phone line it is 0.72 + 0.12 = 0.84.
            float groupH = boxH * 2 + 0.04f + 0.08f;
            float xTrunk = X_LEAD - 0.25f;
            Line(4.3f + BOX_W / 2, y + boxH, 4.3f + BOX_W / 2, yGroup - 0.1f);
            Line(xTrunk, yGroup - 0.1f, 4.3f + BOX_W / 2, yGroup - 0.1f);
            // The trunk ends at yGroup + groupH * 4 + boxH + 0.02, which is exactly the yMid of
            // the fifth group, so it stops at the last branch.
            Line(xTrunk, yGroup - 0.1f, xTrunk, yGroup + groupH * 4 + boxH + 0.02f);

            for (int g = 0; g < 5; g++)
            {
                float top = yGroup + groupH * g;
                // Row 0 ends at top + boxH and row 1 starts 0.04 lower, so yMid is the middle of
                // that gap, and the lead box is centred on it.
                float yMid = top + boxH + 0.02f;
                string circle = "①②③④⑤".Substring(g, 1);
                Caption(circle, xTrunk - 0.25f, yMid - 0.1f, 0.25f, 0.2f, "font-size: 9pt");
                Line(xTrunk, yMid, X_LEAD, yMid);
                Box("SeitoName" + (g + 2), "SeitoTel" + (g + 2), X_LEAD, yMid - boxH / 2, BOX_W, "");
                // 枠02-06 ― 6人×2段(段の左端をつなぐ)
                float xBracket = X_ROW - 0.15f;
                Line(X_LEAD + BOX_W, yMid, xBracket, yMid);
                // The bracket joins the middle of row 0 (top + boxH / 2) to the middle of row 1
                // (top + boxH + 0.04 + boxH / 2).
                Line(xBracket, top + boxH / 2, xBracket, top + boxH * 1.5f + 0.04f);
                for (int r = 0; r < 2; r++)
                {
                    float yRow = top + (boxH + 0.04f) * r;
                    Line(xBracket, yRow + boxH / 2, X_ROW + X_STEP * 5, yRow + boxH / 2);
                    for (int c = 0; c < 6; c++)
                    {
                        // This numbers the boxes 7 to 66: g = 0, r = 0, c = 0 gives 7, and g = 4,
                        // r = 1, c = 5 gives 7 + 48 + 6 + 5 = 66.
                        int no = 7 + g * 12 + r * 6 + c;
                        Box("SeitoName" + no, "SeitoTel" + no, X_ROW + X_STEP * c, yRow, BOX_W, "");
                    }
                }
            }

            // 備考
            float yBiko = yGroup + groupH * 5 + 0.05f;
            Caption("備考", 0.1f, yBiko, 0.5f, 0.2f, "font-size: 9pt");
            detail.Controls.Add(new Shape { Name = "shpBiko", Left = 0.6f, Top = yBiko, Width = 10.2f, Height = 0.45f, BackColor = Color.White });
            Text("Biko", 0.65f, yBiko + 0.03f, 10.1f, 0.4f, "font-size: 9pt");
            // With two phone lines, yBiko is 1.22 + 1.16 * 5 + 0.05 = 7.07, so the section is 7.57
            // tall, just within the 8.27 - 0.6 = 7.67 printable height.
            detail.Height = yBiko + 0.5f;
        }

        /// <summary>名前と電話番号の枠(見出しがあれば名前の前に付ける)</summary>
        private void Box(string nameField, string telField, float x, float y, float w, string caption)
        {
            detail.Controls.Add(new Shape { Name = "shp" + nameField, Left = x, Top = y, Width = w, Height = boxH, BackColor = Color.White });
            float xText = x;
            if (caption.Length > 0)
            {
                Caption(caption, x + 0.03f, y + 0.02f, 0.45f, NAME_H, "font-size: 9pt; font-weight: bold");
                // A caption takes the first 0.45 of the box, so on a 2.5-wide box the name and
                // phone number get 2.05.
                xText = x + 0.45f;
            }
            Text(nameField, xText, y + 0.02f, w - (xText - x), NAME_H, "font-size: 9pt; text-align: center").ShrinkToFit = true; // 五字と五字の名前は 9pt で枠に入らない
            // The phone number fills the rest of the box below the name: 0.18 high for one line,
            // 0.34 for two.
            Text(telField, xText, y + NAME_H, w - (xText - x), boxH - NAME_H, "font-size: 8pt; text-align: center");
        }

        /// <summary>
        /// The TextBox is returned so that a caller can set further properties, as Box does with
        /// ShrinkToFit.
        /// </summary>
        private TextBox Text(string field, float x, float y, float w, float h, string style)
        {
            var box = new TextBox { Name = "txt" + field, DataField = field, Left = x, Top = y, Width = w, Height = h, Style = style };
            detail.Controls.Add(box);
            return box;
        }

        private void Caption(string text, float x, float y, float w, float h, string style)
        {
            detail.Controls.Add(new Label { Text = text, Left = x, Top = y, Width = w, Height = h, Style = style });
        }

        private void Line(float x1, float y1, float x2, float y2)
        {
            detail.Controls.Add(new Line { X1 = x1, Y1 = y1, X2 = x2, Y2 = y2 });
        }
    }
}
