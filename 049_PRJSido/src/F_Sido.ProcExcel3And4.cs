/*
 * Fills Excel workbooks for a class from print data tables, with one worksheet per pupil row.
 * ProcExcel3 and ProcExcel4 share one path: they build a default name from the class year and
 * group and let the user pick a save path. They then fetch a DataTable, open the book, copy sheet
 * 0 to the end once per row and write that row's columns into fixed cells. Finally they delete
 * sheet 0 and close the book. Cell addresses are either literal A1 strings or row/column pairs
 * that ExlR1C1ToA1 turns into A1 form, some supplied by helpers such as GetHyokaCell3 and
 * GetKumiCell4.
 */
using ComDB;
using ComShare;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Windows.Forms;
using ComShare.CS;
using ComShare.MS;
using static ComShare.clsUtil;
using JalvoRia.ExcelCreator;

namespace PRJ_Sido
{
    public partial class F_Sido : ComControl.ComHimaFormC
    {
        /// <summary>
        /// Writes one sheet per pupil in the EXL_TMP_FILE3 layout. If the dialog returns an empty
        /// path, nothing is read or written and no message is shown.
        /// </summary>
        private void ProcExcel3()
        {
            string saveFileName;
            string saveFilePath;
            string defFile = string.Empty;
            string defFilename = string.Empty;
            // defFile is only handed to the save dialog, while defFilename becomes the tail of the
            // suggested file name.
            defFile = EXL_TMP_FILE3;
            defFilename = "抄本資料.xlsx";
            string makeFilename;
            // With Nen 3 and Kumi "2", makeFilename is "3年2組_", so the suggested name is
            // "3年2組_抄本資料.xlsx".
            makeFilename = Conversions.ToString(C_CL.D_CL_INFO.Nen) + "年" + C_CL.D_CL_INFO.Kumi + "組_";
            saveFileName = makeFilename + defFilename;
            // OpenBook below opens whatever path this returns, so the dialog result decides which
            // file is filled; an empty string skips all work.
            saveFilePath = ComShare.clsUtil.ExcelSaveFileDialog(this, defFile, saveFileName);
            if (!string.IsNullOrEmpty(saveFilePath))
            {
                DataTable dtPrint;
                DataRow dr;
                int KantenCd;
                // Every column name read in the loop must exist in this table, since the DataRow
                // string indexer throws for an unknown column.
                dtPrint = GetPrintData3(true);
                XlsCreator1.OpenBook(saveFilePath, string.Empty);
                foreach (DataRow currentDr in dtPrint.Rows)
                {
                    dr = currentDr;
                    // Appends a copy of sheet 0, named MeiboNo followed by JidoNm. Every copy is
                    // taken from index 0, so that sheet must stay first until the loop ends.
                    XlsCreator1.CopySheet(0, XlsCreator1.SheetCount, dr["MeiboNo"].ToString() + dr["JidoNm"].ToString());
                    // Selects the newly appended last sheet, so the Cell writes below land on it
                    // rather than on sheet 0.
                    XlsCreator1.SheetNo = XlsCreator1.SheetCount - 1;
                    // Header values go to literal A1 addresses. Every value is written as its
                    // string form, so a DBNull field becomes an empty string.
                    XlsCreator1.Cell("Y6").Value = dr["FName"].ToString();
                    XlsCreator1.Cell("Y7").Value = dr["JidoNm"].ToString();
                    XlsCreator1.Cell("Y8").Value = dr["Adre"].ToString();
                    XlsCreator1.Cell("AY6").Value = dr["SeiYmd"].ToString();
                    XlsCreator1.Cell("BJ7").Value = dr["Sex"].ToString();
                    XlsCreator1.Cell("Y10").Value = dr["Kumi"].ToString();
                    XlsCreator1.Cell("CL6").Value = dr["Gako"].ToString();
                    XlsCreator1.Cell("CL8").Value = dr["GakoAdr"].ToString();
                    XlsCreator1.Cell("Y9").Value = dr["SotsugyoDate"].ToString();
                    XlsCreator1.Cell("CP175").Value = dr["ShohonDate"].ToString();
                    XlsCreator1.Cell("BZ180").Value = dr["KochoNm"].ToString();
                    // For each subject code, writes three viewpoint marks and usually a grade.
                    // Column names are built from the code: code 5, for example, reads Hyoka5_0 to
                    // Hyoka5_2 and Hyotei5.
                    foreach (int TestSubjectCd in ComShare.clsUtil.GetTestSubject())
                    {
                        // KantenCd 0, 1 and 2 map to rows start, start+4 and start+8 of that
                        // subject's block in GetHyokaCell3.
                        for (KantenCd = 0; KantenCd <= 2; KantenCd++)
                            XlsCreator1.Cell(GetHyokaCell3(TestSubjectCd, KantenCd)).Value = dr["Hyoka" + TestSubjectCd + "_" + KantenCd].ToString();
                        // ToID gives the code of clsCst.教科コード.生活, converted to double for
                        // comparison with the int code. That subject gets its marks but no Hyotei
                        // cell.
                        if (TestSubjectCd != Conversions.ToDouble(InputCharTypeExtend.ToID(clsCst.教科コード.生活)))
                            XlsCreator1.Cell(GetHyoteiCell3(TestSubjectCd)).Value = dr["Hyotei" + TestSubjectCd].ToString();
                    }
                    // These free-text fields go to column 88 at rows 11, 35, 49 and 63, given as
                    // row/column pairs and converted to A1 form.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(11, 88)).Value = dr["Dotoku"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(35, 88)).Value = dr["SGnaiyo"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(49, 88)).Value = dr["SKanten"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(63, 88)).Value = dr["SHyouka"].ToString();
                    // Column 124 takes four texts at rows 77 to 89, then Koudou1 to Koudou10 at
                    // rows 93 to 129, each four rows below the last; Koudou5 is row 93 + 4×4 =
                    // 109.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(77, 124)).Value = dr["GkatsuM"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(81, 124)).Value = dr["JkatsuM"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(85, 124)).Value = dr["CkatsuM"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(89, 124)).Value = dr["GyojiM"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(93, 124)).Value = dr["Koudou1"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(97, 124)).Value = dr["Koudou2"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(101, 124)).Value = dr["Koudou3"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(105, 124)).Value = dr["Koudou4"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(109, 124)).Value = dr["Koudou5"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(113, 124)).Value = dr["Koudou6"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(117, 124)).Value = dr["Koudou7"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(121, 124)).Value = dr["Koudou8"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(125, 124)).Value = dr["Koudou9"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(129, 124)).Value = dr["Koudou10"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(137, 88)).Value = dr["Syoken"].ToString();
                    // All five attendance figures share row 186, in columns 5, 20, 34, 48 and 63.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(186, 5)).Value = dr["Jnichi"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(186, 20)).Value = dr["TeiKib"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(186, 34)).Value = dr["YouSyuseki"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(186, 48)).Value = dr["Kesseki"].ToString();
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(186, 63)).Value = dr["Syuseki"].ToString();
                }
                // Deletes sheet 0, leaving only the pupil sheets. With an empty table the loop
                // writes nothing, and this call still runs.
                XlsCreator1.DeleteSheet(0, 1);
                // The finish message follows only once the book has been closed, so it is not
                // shown if any earlier step throws.
                XlsCreator1.CloseBook(true);
                clsMsg.ShowMessage(this, clsMsg.メッセージID.処理終了メッセージ);
            }
        }

        /// <summary>
        /// Maps a subject code and a viewpoint index to the A1 address of its mark cell in column
        /// 57. Each listed subject owns a block starting at rows 15, 31, 47 and so on up to 159, 16
        /// rows apart, with viewpoints four rows apart; 国語 with KantenCd 2 gives row 15 + 2×4 = 23.
        /// KantenCd is not range-checked, and ProcExcel3 passes only 0 to 2.
        /// </summary>
        private string GetHyokaCell3(int SubjectCd, int KantenCd)
        {
            switch (SubjectCd)
            {
                case (int)clsCst.教科コード.国語:
                    {
                        return clsUtil.ExlR1C1ToA1(15 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.図画工作:
                    {
                        return clsUtil.ExlR1C1ToA1(31 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.音楽:
                    {
                        return clsUtil.ExlR1C1ToA1(47 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.生活:
                    {
                        return clsUtil.ExlR1C1ToA1(63 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.体育:
                    {
                        return clsUtil.ExlR1C1ToA1(79 + KantenCd *4, 57);
                    }

                // 道徳 and 特別の教科道徳 are separate codes, so each has its own block, at rows 95 and
                // 127.
                case (int)clsCst.教科コード.道徳:
                    {
                        return clsUtil.ExlR1C1ToA1(95 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.外国語活動:
                    {
                        return clsUtil.ExlR1C1ToA1(111 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.特別の教科道徳:
                    {
                        return clsUtil.ExlR1C1ToA1(127 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.自立活動:
                    {
                        return clsUtil.ExlR1C1ToA1(143 + KantenCd * 4, 57);
                    }

                case (int)clsCst.教科コード.生活単元学習:
                    {
                        return clsUtil.ExlR1C1ToA1(159 + KantenCd * 4, 57);
                    }

                // Codes not listed here give an empty string instead of an address.
                default:
                    {
                        return string.Empty;
                    }
            }
        }

        /// <summary>
        /// Returns a subject's grade cell. It uses the same start rows as GetHyokaCell3 but column
        /// 67, so the grade sits on the first viewpoint's row; 音楽 gives row 47, column 67.
        /// </summary>
        private string GetHyoteiCell3(int SubjectCd)
        {
            switch (SubjectCd)
            {
                case (int)clsCst.教科コード.国語:
                    {
                        return clsUtil.ExlR1C1ToA1(15, 67);
                    }

                case (int)clsCst.教科コード.図画工作:
                    {
                        return clsUtil.ExlR1C1ToA1(31, 67);
                    }

                case (int)clsCst.教科コード.音楽:
                    {
                        return clsUtil.ExlR1C1ToA1(47, 67);
                    }

                case (int)clsCst.教科コード.生活:
                    {
                        return clsUtil.ExlR1C1ToA1(63, 67);
                    }

                case (int)clsCst.教科コード.体育:
                    {
                        return clsUtil.ExlR1C1ToA1(79, 67);
                    }

                case (int)clsCst.教科コード.道徳:
                    {
                        return clsUtil.ExlR1C1ToA1(95, 67);
                    }

                case (int)clsCst.教科コード.外国語活動:
                    {
                        return clsUtil.ExlR1C1ToA1(111, 67);
                    }

                case (int)clsCst.教科コード.特別の教科道徳:
                    {
                        return clsUtil.ExlR1C1ToA1(127, 67);
                    }

                case (int)clsCst.教科コード.自立活動:
                    {
                        return clsUtil.ExlR1C1ToA1(143, 67);
                    }

                case (int)clsCst.教科コード.生活単元学習:
                    {
                        return clsUtil.ExlR1C1ToA1(159, 67);
                    }

                // As in GetHyokaCell3, an unlisted code gives an empty string.
                default:
                    {
                        return string.Empty;
                    }
            }
        }


        /// <summary>
        /// Same flow as ProcExcel3, but each row holds up to six years of one pupil's data in
        /// columns suffixed _1 to _6, and each sheet receives all six years. Which template and
        /// which cell layout are used depends on the stored setting read first.
        /// </summary>
        private void ProcExcel4()
        {
            ComTeacher.TC_PRINT_DEFAULT tcDef;

            string defFile = string.Empty;
            string defFilename = string.Empty;
            defFile = EXL_TMP_FILE4;
            defFilename = "指導要録資料（文科省参考様式特別支援）.xlsx";

            // The print setting keyed SidoKyokaSyoken decides the layout. An S01 of "1" selects
            // EXL_TMP_FILE4B and the literal-address branches below; any other value keeps
            // EXL_TMP_FILE4 and the address helper methods.
            tcDef = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
            // A null or empty S01 is treated as "1", so the EXL_TMP_FILE4B layout is the default.
            if (string.IsNullOrEmpty(tcDef.S01))
            {
                tcDef.S01 = "1";
            }

            // Operators.CompareString with false does an exact binary comparison, and it treats a
            // null string as empty.
            if (Operators.CompareString(tcDef.S01, "1", false) == 0)
            {
                defFile = EXL_TMP_FILE4B;
            }

            string makeFilename;
            makeFilename = Conversions.ToString(C_CL.D_CL_INFO.Nen) + "年" + C_CL.D_CL_INFO.Kumi + "組_";
            string saveFileName;
            saveFileName = makeFilename + defFilename;
            string saveFilePath;

            // tcDef.S01 is settled before the dialog and not changed afterwards, so the template
            // offered here and the cell layout used in the loop always agree.
            saveFilePath = ComShare.clsUtil.ExcelSaveFileDialog(this, defFile, saveFileName);
            if (!string.IsNullOrEmpty(saveFilePath))
            {
                DataTable dtPrint;
                // Each row holds every year for one pupil, in columns named with the suffix _1 to
                // _6, for example Kumi_3 or Syoken_6.
                dtPrint = GetPrintData4(true);
                XlsCreator1.OpenBook(saveFilePath, string.Empty);
                foreach (DataRow dr in dtPrint.Rows)
                {
                    // Copies sheet 0 for each pupil and selects the copy, as in ProcExcel3; sheet
                    // 0 must stay first until DeleteSheet below removes it.
                    XlsCreator1.CopySheet(0, XlsCreator1.SheetCount, dr["MeiboNo"].ToString() + dr["JidoNm"].ToString());
                    XlsCreator1.SheetNo = XlsCreator1.SheetCount - 1;
                    string Nitiji;
                    // The output date is taken per sheet, so a run that crosses midnight can stamp
                    // different dates on different pupils. It is written to both FB4 and FB80 (the
                    // head of the second page), each right-aligned.
                    Nitiji = "出力日：" + DateTime.Now.ToString("yyyy/MM/dd");
                    XlsCreator1.Cell("FB4").Value = Nitiji;
                    XlsCreator1.Cell("FB4").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right;
                    XlsCreator1.Cell("FB80").Value = Nitiji;
                    XlsCreator1.Cell("FB80").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right;
                    // The EXL_TMP_FILE4B layout takes the name and school on row 7, with the name
                    // again at B86. The other layout uses row 9 and B85.
                    if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                    {
                        XlsCreator1.Cell("B7").Value = dr["JidoNm"].ToString();
                        XlsCreator1.Cell("AK7").Value = dr["Gako"].ToString();
                        XlsCreator1.Cell("B86").Value = dr["JidoNm"].ToString();
                    }
                    else
                    {
                        XlsCreator1.Cell("B9").Value = dr["JidoNm"].ToString();
                        XlsCreator1.Cell("AK9").Value = dr["Gako"].ToString();
                        XlsCreator1.Cell("B85").Value = dr["JidoNm"].ToString();
                    }

                    // i is the year, from 1 to 6. Each block below repeats the layout test for
                    // that year and reads the columns ending in _i.
                    for (int i = 1; i <= 6; i++)
                    {
                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            // Writes the group for year i on row 7. Each year is ten columns to
                            // the right of the last, from CU (column 99) to ES (column 149); the
                            // other layout gets the same columns on row 9 from GetKumiCell4.
                            switch (i)
                            {
                                case 1:
                                    {
                                        XlsCreator1.Cell("CU7").Value = dr["Kumi_" + i].ToString();
                                        break;
                                    }

                                case 2:
                                    {
                                        XlsCreator1.Cell("DE7").Value = dr["Kumi_" + i].ToString();
                                        break;
                                    }

                                case 3:
                                    {
                                        XlsCreator1.Cell("DO7").Value = dr["Kumi_" + i].ToString();
                                        break;
                                    }

                                case 4:
                                    {
                                        XlsCreator1.Cell("DY7").Value = dr["Kumi_" + i].ToString();
                                        break;
                                    }

                                case 5:
                                    {
                                        XlsCreator1.Cell("EI7").Value = dr["Kumi_" + i].ToString();
                                        break;
                                    }

                                case 6:
                                    {
                                        XlsCreator1.Cell("ES7").Value = dr["Kumi_" + i].ToString();
                                        break;
                                    }
                            }
                        }
                        else
                        {
                            XlsCreator1.Cell(GetKumiCell4(i)).Value = dr["Kumi_" + i].ToString();
                        }
                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            // The roll number uses the same year columns, one row lower on row 8.
                            switch (i)
                            {
                                case 1:
                                    {
                                        XlsCreator1.Cell("CU8").Value = dr["MeiboNo_" + i].ToString();
                                        break;
                                    }

                                case 2:
                                    {
                                        XlsCreator1.Cell("DE8").Value = dr["MeiboNo_" + i].ToString();
                                        break;
                                    }

                                case 3:
                                    {
                                        XlsCreator1.Cell("DO8").Value = dr["MeiboNo_" + i].ToString();
                                        break;
                                    }

                                case 4:
                                    {
                                        XlsCreator1.Cell("DY8").Value = dr["MeiboNo_" + i].ToString();
                                        break;
                                    }

                                case 5:
                                    {
                                        XlsCreator1.Cell("EI8").Value = dr["MeiboNo_" + i].ToString();
                                        break;
                                    }

                                case 6:
                                    {
                                        XlsCreator1.Cell("ES8").Value = dr["MeiboNo_" + i].ToString();
                                        break;
                                    }
                            }
                        }
                        else
                        {
                            XlsCreator1.Cell(GetMeiboNoCell4(i)).Value = dr["MeiboNo_" + i].ToString();
                        }

                        // Eight mark items per year, Hyoka1_i to Hyoka8_i, go in rows 13 to 69 in
                        // steps of 8, at column 9 + 25×(i−1); for i = 3 that is column 59. The
                        // other layout writes a single Hyoka_i value through its helper.
                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, (i - 1) * 25 + 9)).Value = dr["Hyoka1_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(21, (i - 1) * 25 + 9)).Value = dr["Hyoka2_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(29, (i - 1) * 25 + 9)).Value = dr["Hyoka3_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(37, (i - 1) * 25 + 9)).Value = dr["Hyoka4_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(45, (i - 1) * 25 + 9)).Value = dr["Hyoka5_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(53, (i - 1) * 25 + 9)).Value = dr["Hyoka6_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(61, (i - 1) * 25 + 9)).Value = dr["Hyoka7_" + i].ToString();
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(69, (i - 1) * 25 + 9)).Value = dr["Hyoka8_" + i].ToString();
                        }
                        else
                        {
                            XlsCreator1.Cell(GetHyokaCell4(i)).Value = dr["Hyoka_" + i].ToString();
                        }

                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            switch (i)
                            {
                                case 1:
                                    {
                                        XlsCreator1.Cell("I91").Value = dr["Dotoku_" + i].ToString();
                                        break;
                                    }

                                case 2:
                                    {
                                        XlsCreator1.Cell("I94").Value = dr["Dotoku_" + i].ToString();
                                        break;
                                    }

                                case 3:
                                    {
                                        XlsCreator1.Cell("I97").Value = dr["Dotoku_" + i].ToString();
                                        break;
                                    }

                                case 4:
                                    {
                                        XlsCreator1.Cell("CG91").Value = dr["Dotoku_" + i].ToString();
                                        break;
                                    }

                                case 5:
                                    {
                                        XlsCreator1.Cell("CG94").Value = dr["Dotoku_" + i].ToString();
                                        break;
                                    }

                                case 6:
                                    {
                                        XlsCreator1.Cell("CG97").Value = dr["Dotoku_" + i].ToString();
                                        break;
                                    }
                            }
                        }
                        else
                        {
                            XlsCreator1.Cell(GetDotokuCell4(i)).Value = dr["Dotoku_" + i].ToString();
                        }

                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            switch (i)
                            {
                                case 1:
                                    {
                                        XlsCreator1.Cell("I101").Value = dr["Koudou_" + i].ToString();
                                        break;
                                    }

                                case 2:
                                    {
                                        XlsCreator1.Cell("I107").Value = dr["Koudou_" + i].ToString();
                                        break;
                                    }

                                case 3:
                                    {
                                        XlsCreator1.Cell("I113").Value = dr["Koudou_" + i].ToString();
                                        break;
                                    }

                                case 4:
                                    {
                                        XlsCreator1.Cell("BW101").Value = dr["Koudou_" + i].ToString();
                                        break;
                                    }

                                case 5:
                                    {
                                        XlsCreator1.Cell("BW107").Value = dr["Koudou_" + i].ToString();
                                        break;
                                    }

                                case 6:
                                    {
                                        XlsCreator1.Cell("BW113").Value = dr["Koudou_" + i].ToString();
                                        break;
                                    }
                            }
                        }
                        else
                        {
                            XlsCreator1.Cell(GetKoudou1Cell4(i)).Value = dr["Koudou_" + i].ToString();
                        }
                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            switch (i)
                            {
                                case 1:
                                    {
                                        XlsCreator1.Cell("I120").Value = dr["Syoken_" + i].ToString();
                                        break;
                                    }

                                case 2:
                                    {
                                        XlsCreator1.Cell("I126").Value = dr["Syoken_" + i].ToString();
                                        break;
                                    }

                                case 3:
                                    {
                                        XlsCreator1.Cell("I132").Value = dr["Syoken_" + i].ToString();
                                        break;
                                    }

                                case 4:
                                    {
                                        XlsCreator1.Cell("CG120").Value = dr["Syoken_" + i].ToString();
                                        break;
                                    }

                                case 5:
                                    {
                                        XlsCreator1.Cell("CG126").Value = dr["Syoken_" + i].ToString();
                                        break;
                                    }

                                case 6:
                                    {
                                        XlsCreator1.Cell("CG132").Value = dr["Syoken_" + i].ToString();
                                        break;
                                    }
                            }
                        }
                        else
                        {
                            XlsCreator1.Cell(GetSyokenCell4(i)).Value = dr["Syoken_" + i].ToString();
                        }

                        // Each year gets its own attendance row, 140 + i, so year 1 is row 141 and
                        // year 6 is row 146. The six figures run across columns N to BV.
                        if (Operators.CompareString(tcDef.S01, "1", false) == 0)
                        {
                            XlsCreator1.Cell("N" + (i + 140).ToString()).Value = dr["Jnichi_" + i].ToString();
                            XlsCreator1.Cell("Z" + (i + 140).ToString()).Value = dr["TeiKib_" + i].ToString();
                            XlsCreator1.Cell("AL" + (i + 140).ToString()).Value = dr["YouSyuseki_" + i].ToString();
                            XlsCreator1.Cell("AX" + (i + 140).ToString()).Value = dr["Kesseki_" + i].ToString();
                            XlsCreator1.Cell("BJ" + (i + 140).ToString()).Value = dr["Syuseki_" + i].ToString();
                            XlsCreator1.Cell("BV" + (i + 140).ToString()).Value = dr["Biko_" + i].ToString();
                        }
                        else
                        {
                            // The other layout gets each attendance address from its own helper,
                            // keyed by the year.
                            XlsCreator1.Cell(GetJnichiCell4(i)).Value = dr["Jnichi_" + i].ToString();
                            XlsCreator1.Cell(GetTeiKibCell4(i)).Value = dr["TeiKib_" + i].ToString();
                            XlsCreator1.Cell(GetYouSyusekiCell4(i)).Value = dr["YouSyuseki_" + i].ToString();
                            XlsCreator1.Cell(GetKessekiCell4(i)).Value = dr["Kesseki_" + i].ToString();
                            XlsCreator1.Cell(GetSyusekiCell4(i)).Value = dr["Syuseki_" + i].ToString();
                            XlsCreator1.Cell(GetBikoCell4(i)).Value = dr["Biko_" + i].ToString();
                        }
                    }
                }
                // Deletes sheet 0 once every pupil sheet has been copied from it.
                XlsCreator1.DeleteSheet(0, 1);
                XlsCreator1.CloseBook(true);
                clsMsg.ShowMessage(this, clsMsg.メッセージID.処理終了メッセージ);
            }
        }
        /// <summary>
        /// Returns row 9 at column 99 + 10×(Nen−1). Year 1 gives column 99 (CU) and year 4 column
        /// 129 (DY), the same column steps the EXL_TMP_FILE4B branch writes as literals; Nen is not
        /// range-checked.
        /// </summary>
        private string GetKumiCell4(int Nen)
        {
            return clsUtil.ExlR1C1ToA1(9, 99 + (Nen - 1) * 10);
        }

        /// <summary>
        /// Returns the same year columns as GetKumiCell4, one row lower on row 10; year 6 gives row
        /// 10, column 149 (ES).
        /// </summary>
        private string GetMeiboNoCell4(int Nen)
        {
            return clsUtil.ExlR1C1ToA1(10, 99 + (Nen - 1) * 10);
        }
    }
}
