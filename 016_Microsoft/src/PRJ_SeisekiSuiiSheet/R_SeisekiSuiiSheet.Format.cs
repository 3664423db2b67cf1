/*
 * Positions and fills a five-row chart each time the detail section formats. Every row has 24
 * columns: three bar columns followed by one marker column, repeated six times. The first loop
 * sets absolute positions, laying bars left to right and placing each marker on the row's bottom
 * line. The second loop sizes the bars and moves the markers from their numeric text, joins
 * consecutive markers with lines, and shows or hides extra labels for rows 3 and 4. Controls are
 * found by composed names, so every name the loops build must exist in Detail.Controls.
 */
using System;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_SeisekiSuiiSheet
{
    /// <summary>
    /// R_SeisekiSuiiSheet の概要の説明です。
    /// </summary>
	public partial class R_SeisekiSuiiSheet : GrapeCity.ActiveReports.SectionReport
	{
        /// <summary>
        /// ToShortDateString follows the current culture, so the printed date format depends on the
        /// machine's settings.
        /// </summary>
        private void R_SeisekiSuiiSheet_ReportStart(object sender, EventArgs e)
        {
            lblDate.Value = "出力日：" + System.DateTime.Now.ToShortDateString();
        }

        /// <summary>
        /// Format runs for each detail record, and the first loop writes Top and Left absolutely.
        /// This keeps the second loop's relative offsets from piling up across records.
        /// </summary>
        private void Detail_Format(object sender, EventArgs e)
        {
            for (int i = 0; i <= 4; i++)
            {
                float posX = 1.25f;
                Label lblKanten = (Label)(Detail.Controls["lblGKanten" + i]);
                Line lineBottom = (Line)Detail.Controls["Line" + i + "_B"];

                for (int j = 0; j <= 23; j++)
                {
                    if (j % 4 != 3)
                    {
                        Label lblTitle = (Label)Detail.Controls["lblTokuten" + i + "_" + j];
                        Shape shpGraph = (Shape)Detail.Controls["shpGraph" + i + "_" + j];

                        //科目名表示位置調整
                        lblTitle.Left = posX;
                        lblTitle.Top = lblKanten.Top;

                        //棒グラフ表示位置調整
                        shpGraph.Left = posX + (lblTitle.Width - shpGraph.Width) / 2;
                        shpGraph.Top = lblKanten.Top + lblTitle.Height;

                        // posX restarts at 1.25 for each row, and only bar columns advance it.
                        // With every title 0.3 wide, columns 0, 1 and 2 start at 1.25, 1.55 and
                        // 1.85, and column 4 starts at 2.15.
                        posX += lblTitle.Width;
                    }
                    else
                    {
                        // j - 2 is the middle bar of the preceding three (column 1 when j is 3),
                        // so each marker and its value line up horizontally with that bar.
                        Label lblPrevTitle = (Label)Detail.Controls["lblTokuten" + i + "_" + (j - 2)];
                        Label lblTitle = (Label)Detail.Controls["lblTokuten" + i + "_" + j];
                        Label lblValue = (Label)Detail.Controls["lblValue" + i + "_" + j];

                        // The second loop reads the 0.12 height set here as the marker height in
                        // its value mapping.
                        lblTitle.Top = lineBottom.Y1;
                        lblTitle.Left = lblPrevTitle.Left;
                        lblTitle.Height = 0.12f;

                        lblValue.Top = lblTitle.Top + lblTitle.Height;
                        lblValue.Left = lblTitle.Left;
                        lblValue.Height = 0.14f;
                    }
                }
            }    

            // These hold the previous marker's centre, which becomes the start of the next
            // connector line; -1 means there is no previous marker. They sit outside the row loop,
            // but column 3 of every row reassigns them before any line is drawn, so no line joins
            // two rows.
            float tpX = -1;
            float tpY = -1;

            for (int i = 0; i <= 4; i++)
            {
                Label lblKanten = (Label)(Detail.Controls["lblGKanten" + i]);
                Line lineBottom = (Line)Detail.Controls["Line" + i + "_B"];

                // Only rows 3 and 4 tie extra labels to whether the row's lblGKanten text is
                // empty; rows 0 to 2 leave visibility unchanged.
                if (String.IsNullOrEmpty(lblKanten.Text))
                {
                    if (i == 3)
                    {
                        Label10.Visible = false;
                        Label11.Visible = false;
                    }
                    if (i == 4)
                    {
                        lblKantenGaki5.Visible = false; 
                        lblKantenNen5.Visible = false;
                    }
                }
                else
                {
                    if (i == 3)
                    {
                        Label10.Visible = true;
                        Label11.Visible = true;
                    }
                    if (i == 4)
                    {
                        lblKantenGaki5.Visible = true;
                        lblKantenNen5.Visible = true;
                    }
                }

                for (int j = 0; j <= 23; j++)
                {
                    Label lblTitle = (Label)Detail.Controls["lblTokuten" + i + "_" + j];

                    if (j % 4 != 3)
                    {
                        Shape shpGraph = (Shape)Detail.Controls["shpGraph" + i + "_" + j];

                        // Empty text hides the bar; non-numeric text makes Conversions.ToInteger
                        // throw.
                        if (!String.IsNullOrEmpty(lblTitle.Text))
                        {
                            // The bar's height is value × 0.573 / 100, and its top moves down by
                            // the remainder, so the bottom stays 0.573 below the top set in the
                            // first loop. For example, a value of 80 gives a height of 0.4584 and
                            // a shift of 0.1146.
                            shpGraph.Height = (float)((Conversions.ToInteger(lblTitle.Text) * 0.573) / 100);
                            shpGraph.Location = new System.Drawing.PointF(shpGraph.Location.X, shpGraph.Location.Y + (float)(((100 - Conversions.ToInteger(lblTitle.Text)) * 0.573) / 100));
                            shpGraph.Visible = true;
                        }
                        else
                        {
                            shpGraph.Visible = false;
                        }
                        
                    }
                    else
                    {
                        Label lblValue = (Label)Detail.Controls["lblValue" + i + "_" + j];
                        if (!String.IsNullOrEmpty(lblValue.Text))
                        {
                            int value = Conversions.ToInteger(lblValue.Text);
                            // Maps 100 to 0 onto the band between the bottom line and the
                            // viewpoint label's bottom: 100 stays on the line, 0 reaches the
                            // label's bottom minus the marker height.
                            float top = (( (lblKanten.Top + lblKanten.Height) - (lineBottom.Y1) - lblTitle.Height) * ( 100 - Conversions.ToInteger(lblValue.Text)) / 100f) + lineBottom.Y1;
                            // Example: with line Y1 at 0.3, the lblGKanten bottom at 1.0 and a
                            // marker height of 0.12, the span is 0.58, so a value of 75 puts the
                            // marker top at 0.3 + 0.58 × 0.25 = 0.445.
                            lblTitle.Top = top;
                            lblTitle.Visible = true;
                            lblValue.Visible = true;

                            if (value <= 50)
                            {
                                lblValue.Top = lblTitle.Top - lblValue.Height;
                            }
                            else
                            {
                                lblValue.Top = lblTitle.Top + (lblTitle.Height);
                            }

                            if (j > 3)
                            {
                                Line l = (Line)Detail.Controls["Line" + i + "_" + j];
                                // For marker columns 7 to 23, the line runs from the previous
                                // marker's centre to this marker's centre, both lifted 0.01. If
                                // the previous marker column was empty, tpY is -1 and the line
                                // stays hidden.
                                if (tpY != -1)
                                {
                                    l.Visible = true;
                                    l.X1 = tpX;
                                    l.Y1 = tpY;
                                    l.X2 = lblTitle.Left + (lblTitle.Width / 2);
                                    l.Y2 = top + (lblTitle.Height / 2) - 0.01f;
                                }
                                else
                                {
                                    l.Visible = false;
                                }
                            }

                            tpX = lblTitle.Left + (lblTitle.Width / 2);
                            tpY = top + (lblTitle.Height / 2) - 0.01f;
                        }
                        else
                        {
                            if (j > 3)
                            {
                                Line l = (Line)Detail.Controls["Line" + i + "_" + j];
                                l.Visible = false;
                            }
                            lblTitle.Visible = false;
                            lblValue.Visible = false;
                            tpX = -1;
                            tpY = -1;
                        }                        
                    }
                }
            }

        }

        private PageHeader PageHeader
        {
            get
            {
                return _PageHeader;
            }
            set
            {
                _PageHeader = value;
            }
        }

        /// <summary>
        /// Assigning a section moves the Format handler from the old section to the new one.
        /// Detail_Format therefore stays attached exactly once, even when the same section is
        /// assigned again, and assigning null simply detaches it.
        /// </summary>
        private Detail Detail
        {
            get
            {
                return _Detail;
            }
            set
            {
                if (_Detail != null)
                {
                    _Detail.Format -= Detail_Format;
                }
                _Detail = value;
                if (_Detail != null)
                {
                    _Detail.Format += Detail_Format;
                }
            }
        }

        private PageFooter PageFooter
        {
            get
            {
                return _PageFooter;
            }
            set
            {
                _PageFooter = value;
            }
        }
	}
}
