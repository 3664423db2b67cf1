/*
 * Runs each report class for the forms over a two-row string DataTable built in memory, then
 * checks the page count, the name bound into the detail section and the printed date. Data builds
 * the table, Run executes one report and reads values back from its Detail controls, and Check
 * asserts them against a per-pupil page count. A separate helper renders a report's first page to
 * a bitmap, so that two runs differing only in the end of one text can be compared byte for byte
 * to see whether that end was printed.
 */
using System;
using System.Data;
using System.Linq;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;
using PRJ_Sido;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// 049 指導要録の帳票：GetPrintData1～4 の列を持つ表（児童 2 人）で流し、児童ごとのページ数（表・裏）、結び付けた値、日付を見る。
    /// </summary>
    public class SidoReportTests
    {
        /// <summary>
        /// Every column is a string whose value is the column name plus a fixed suffix, so each
        /// bound field shows a predictable text; JidoNm is then overwritten per row, so callers
        /// must include a JidoNm column or the assignment throws.
        /// </summary>
        private static DataTable Data(params string[] columns)
        {
            var dt = new DataTable();
            foreach (var c in columns) dt.Columns.Add(c, typeof(string));
            foreach (var name in new[] { "青木 太郎", "井上 花子" })
            {
                var row = dt.NewRow();
                foreach (var c in columns) row[c] = c + "値";
                row["JidoNm"] = name;
                dt.Rows.Add(row);
            }
            return dt;
        }

        /// <summary>流して、ページ数・JidoNm の欄（最後の児童）・lblDate1 を返す</summary>
        private static Tuple<int, string, string> Run(SectionReport rpt, DataTable dt)
        {
            // The using disposes the report after reading it, so each call needs a freshly built
            // report instance.
            using (rpt)
            {
                rpt.DataSource = dt;
                rpt.Run(false);
                // After Run the Detail controls hold the values of the last row processed, which
                // is why Check expects the second pupil's name.
                var detail = rpt.Sections["Detail"].Controls;
                // The first visible control bound to JidoNm is taken, since a report may hold
                // several such controls with some hidden; the cast throws if that control is not a
                // Label.
                var name = (Label)detail.First(c => c.DataField == "JidoNm" && c.Visible);
                return Tuple.Create(rpt.Document.Pages.Count, name.Text, ((Label)detail["lblDate1"]).Text);
            }
        }

        private static void Check(SectionReport rpt, DataTable dt, int pagesPerPupil)
        {
            var r = Run(rpt, dt);
            // With two pupils a front-and-back form must give 2 × 2 = 4 pages and the one-page
            // form 2 × 1 = 2.
            Assert.Equal(2 * pagesPerPupil, r.Item1);
            Assert.Equal("井上 花子", r.Item2);
            // Compared with today's date in the current culture's short format, so a run crossing
            // midnight can fail.
            Assert.Equal(DateTime.Now.ToShortDateString(), r.Item3);
        }

        [Fact]
        public void 様式1_児童ごとに表と裏()
        {
            var dt = Data("Nendo", "MeiboNo", "JidoNm", "JidoNm1", "JidoNm2", "Kanten1_0", "Hyoka1_0_1", "Syoken_1", "Jnichi_9");
            Check(new R_Sido { SetGakki1 = "前期", SetGakisei = 1 }, dt, 2);
            // The same table feeds both variants of the form.
            Check(new R_SidoB(), dt, 2);
        }

        [Fact]
        public void 様式2_児童ごとに表と裏()
        {
            var dt = Data("MeiboNo", "JidoNm", "Gako", "Kumi_4", "Hyoka1_0_4", "Syoken_4", "GSyoken_4");
            Check(new R_Sido2(), dt, 2);
            Check(new R_Sido2B(), dt, 2);
        }

        [Fact]
        public void 抄本_児童ごとに1ページ()
        {
            Check(new R_Sido3(), Data("MeiboNo", "JidoNm", "FName", "Gako", "KochoNm", "Hyoka1_0", "Syoken"), 1);
        }

        [Fact]
        public void 様式4_児童ごとに表と裏()
        {
            var dt = Data("MeiboNo", "JidoNm", "Gako", "Kumi_4", "Hyoka_4", "Hyoka1_4", "Syoken_4", "Biko_4");
            Check(new R_Sido4(), dt, 2);
            Check(new R_Sido4B(), dt, 2);
        }

        /// <summary>表のページの絵（総合・外国語活動の 3 年の欄に text）</summary>
        private static byte[] 表(SectionReport rpt, string field, string text)
        {
            // Only the first row gets the text, and page 0 belongs to that first pupil.
            var dt = Data("MeiboNo", "JidoNm", field);
            dt.Rows[0][field] = text;
            using (rpt)
            using (var ms = new System.IO.MemoryStream())
            {
                rpt.DataSource = dt;
                rpt.Run(false);
                // BMP stores uncompressed pixels, so any difference in the drawn text changes the
                // bytes.
                rpt.Document.Pages[0].Image.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp);
                return ms.ToArray();
            }
        }

        [Fact]
        public void 総合と外国語活動と道徳の欄は長い文も終わりまで印刷する()
        {
            const string text = "地域の川の生き物を調べ、見つけた魚や虫を図鑑にまとめて発表した。";
            // 欄で切れると「た。」を除いた文と同じ絵になる
            foreach (var rpt in new Func<SectionReport>[] { () => new R_Sido2(), () => new R_Sido2B(), () => new R_Sido(), () => new R_SidoB() })
                foreach (var field in new[] { "SGnaiyo_3", "GKatsudo_3", "Dotoku_3" })
                    Assert.True(!表(rpt(), field, text).SequenceEqual(表(rpt(), field, text.Substring(0, text.Length - 2))), field);
        }
    }
}
