/*
 * Exports the class's guidance records to an Excel workbook, one worksheet per student row.
 * ProcExcel2 first picks a template, switching to an alternate one when the print setting S01 is
 * "0". It asks for a save path and opens the book through XlsCreator1. For each row of
 * GetPrintData2(true) it copies sheet 0 to the end, selects the copy and writes values into cells.
 * The Get...Cell helpers supply those cells by passing a row and a column, derived from a grade or
 * term position, to ExlR1C1ToA1. Sheet 0 is deleted after the loop, then the book is closed and a
 * completion message is shown.
 */
using System;
using System.Data;
using System.Windows.Forms;
using ComDB;

using ComShare.MS;
using PRJ_Ayumi;

using ComTeacher;

namespace PRJ_Sido
{
    public partial class F_Sido : ComControl.ComHimaFormC
    {
        //--------@160811混在対応指導要録Excelフォーム２項目List作成start---------
        private string GetKoudou7Cell1(int Gaki)
        {
            // The row is fixed at 138. The column steps 4 per position from GetGakiPos, so a
            // position of 2 gives column 2*4+58 = 66.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(138, GetGakiPos(Gaki) * 4 + 58);
            return strCell;
        }

        /// <summary>
        /// Uses the same column rule as GetKoudou7Cell1, three rows lower at 141. The 9 and 10
        /// variants continue at rows 144 and 147.
        /// </summary>
        private string GetKoudou8Cell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(141, GetGakiPos(Gaki) * 4 + 58);
            return strCell;
        }

        private string GetKoudou9Cell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(144, GetGakiPos(Gaki) * 4 + 58);
            return strCell;
        }

        private string GetKoudou10Cell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(147, GetGakiPos(Gaki) * 4 + 58);
            return strCell;
        }
        //--------@160811混在対応指導要録Excelフォーム２項目List作成end-----------

        private string GetSyokenCell1(int Gaki)
        {
            // Returns an empty string for any Gaki other than 1, 2, 3 or 9. The four cases form a
            // 2x2 block at rows 153/187 and columns 4/40.
            string strReturn = string.Empty;
            switch (Gaki)
            {
                case 1:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(153, 4);
                    break;
                case 2:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(153, 40);
                    break;
                case 3:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(187, 4);
                    break;
                case 9:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(187, 40);
                    break;
            }
            return strReturn;
        }

        private string GetJnichiCell1(int Gaki)
        {
            // The row advances 3 per term position from 227, so position 1 gives row 230, in
            // column 7. The TeiKib, YouSyuseki, Kesseki, Syuseki and Biko helpers share this row
            // and step the column by 6 (13, 19, 25, 31, 37).
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 3 + 227, 7);
            return strCell;
        }

        private string GetTeiKibCell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 3 + 227, 13);
            return strCell;
        }

        private string GetYouSyusekiCell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 3 + 227, 19);
            return strCell;
        }

        private string GetKessekiCell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 3 + 227, 25);
            return strCell;
        }

        private string GetSyusekiCell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 3 + 227, 31);
            return strCell;
        }

        private string GetBikoCell1(int Gaki)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 3 + 227, 37);
            return strCell;
        }

        /// <summary>
        /// 指導要録ＥＸＣＥＬ出力
        /// </summary>
        private void ProcExcel2()
        {

            string prtFile = string.Empty;

            //テンプレートファイル
            prtFile = EXL_TMP_FILE2;

            //出力ファイル名
            string saveFileclass = "指導要録資料（文科省参考様式）.xlsx";

            //外国語活動形式の場合はテンプレートを外国語活動用に差し替え
            TC_PRINT_DEFAULT oPrintDefault = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式();
            // The same S01 test decides later which grade 3 and 4 foreign-language cells are
            // written, so the chosen template and the cells filled follow one setting value.
            if (oPrintDefault.S01 == "0") {
                prtFile = EXL_TMP_FILE2B;
            }

            // The output name is prefixed with the class grade and group; grade 5 group 2 gives
            // "5年2組_" followed by the fixed file title.
            string simpleFileName = C_CL.D_CL_INFO.Nen + "年" + C_CL.D_CL_INFO.Kumi + "組_";

            string saveFileName = simpleFileName + saveFileclass;

            // The dialog receives the template path as well as the default name. An empty or null
            // result skips all output.
            string saveFilePath = ComShare.clsUtil.ExcelSaveFileDialog(this, prtFile, saveFileName);
            if (!string.IsNullOrEmpty(saveFilePath))
            {
                // Each row of this table becomes one worksheet. Its column names, such as
                // "Hyoka1_0_3", carry the subject code, the index j and the grade index i, and
                // must match the keys built below.
                DataTable dtEntity = GetPrintData2(true);

                //-----------File出力-----------

                XlsCreator1.OpenBook(saveFilePath, string.Empty);

                foreach (DataRow dr in dtEntity.Rows)
                {
                    // Sheet 0 stays the template throughout. Each student gets a copy appended at
                    // the end, named from MeiboNo followed by JidoNm, so the template must stay at
                    // index 0 until the loop ends.
                    XlsCreator1.CopySheet(0, XlsCreator1.SheetCount, dr["MeiboNo"].ToString() + dr["JidoNm"].ToString());
                    // The copy is the last sheet, so selecting SheetCount - 1 makes every
                    // following Cell call write to this student's sheet.
                    XlsCreator1.SheetNo = XlsCreator1.SheetCount - 1;

                    string SyutuRyokuDt = "出力日：";
                    SyutuRyokuDt = SyutuRyokuDt + DateTime.Now.ToString("yyyy/MM/dd");
                    // The same date stamp goes to three cells in column DS (rows 3, 99 and 119).
                    XlsCreator1.Cell("DS3").Value = SyutuRyokuDt;
                    XlsCreator1.Cell("DS99").Value = SyutuRyokuDt;
                    XlsCreator1.Cell("DS119").Value = SyutuRyokuDt;

                    //1ﾍﾟｰｼﾞ
                    XlsCreator1.Cell("D7").Value = dr["JidoNm"].ToString();
                    XlsCreator1.Cell("AC7").Value = dr["Gako"].ToString();
                    XlsCreator1.Cell("D103").Value = dr["JidoNm"].ToString();
                    //--------教科の観点-------
                    foreach (int subject in ComShare.clsUtil.GetTestSubject())
                    {
                        for (int i = 0; i <= 2; i++)
                        {
                            // Page 1 lays the three viewpoints across columns 9, 11 and 13 and
                            // gives each subject a band of 8 rows. For example, subject 2 with i =
                            // 1 writes row 22, column 11 from the column "Kanten2_1".
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(14 + (subject - 1) * 8, 9 + i * 2)).Value = dr["Kanten" + subject.ToString() + "_" + i].ToString();
                        }
                    }

                    //--------ここで２ﾍﾟｰｼﾞ-------
                    for (int i = 1; i <= 6; i++)
                    {
                        // Page 2 holds one column group per grade i from 1 to 6. Each data key
                        // ends in "_" plus the grade.
                        XlsCreator1.Cell(GetKumiCell2(i)).Value = dr["Kumi_" + i].ToString();
                        XlsCreator1.Cell(GetMeiboNoCell2(i)).Value = dr["MeiboNo_" + i].ToString();

                        //-------教科の観点-------
                        foreach (int subject in ComShare.clsUtil.GetTestSubject())
                        {
                            for (int j = 0; j <= 2; j++)
                            {
                                // Here the viewpoints run down rows instead of across columns;
                                // GetHyokaCell2 gives the row and column rule.
                                XlsCreator1.Cell(GetHyokaCell2(i, subject, j)).Value = dr["Hyoka" + subject.ToString() + "_" + j + "_" + i].ToString();
                            }
                            // Ratings (Hyotei) are written only for grades 3 to 6.
                            if (i >= 3)
                            {
                                XlsCreator1.Cell(GetHyoteiCell2(i, subject)).Value = dr["Hyotei" + subject.ToString() + "_" + i].ToString();
                            }
                        }

                        XlsCreator1.Cell(GetDotokuCell2(i)).Value = dr["Dotoku_" + i].ToString();
                        // These three items are written only from grade 3 upward.
                        if (i >= 3)
                        {
                            XlsCreator1.Cell(GetSGnaiyoCell2(i)).Value = dr["SGnaiyo_" + i].ToString();
                            XlsCreator1.Cell(GetSKantenCell2(i)).Value = dr["SKanten_" + i].ToString();
                            XlsCreator1.Cell(GetSHyoukaCell2(i)).Value = dr["SHyouka_" + i].ToString();
                        }

                        // TKanten has no grade suffix and GetTKantenCell2 takes no grade, so the
                        // same cell gets the same value on all six passes.
                        XlsCreator1.Cell(GetTKantenCell2()).Value = dr["TKanten"].ToString();
                        XlsCreator1.Cell(GetGkatsuMCell2(i)).Value = dr["GkatsuM_" + i].ToString();
                        XlsCreator1.Cell(GetJkatsuMCell2(i)).Value = dr["JkatsuM_" + i].ToString();
                        XlsCreator1.Cell(GetCkatsuMCell2(i)).Value = dr["CkatsuM_" + i].ToString();
                        XlsCreator1.Cell(GetGyojiMCell2(i)).Value = dr["GyojiM_" + i].ToString();

                        // Foreign-language items are written only for grades 3 and 4, to rows 42
                        // and 46. GetGKatsudoCell2 would yield the same CC42/CC46 addresses from
                        // (Nen - 3) * 4 + 42.
                        if (i == 3 || i == 4)
                        {
                            // With S01 "0", only the remark (GSyoken) goes into column CC.
                            // Otherwise activity, viewpoint and evaluation go into columns CC, CX
                            // and DS.
                            if (oPrintDefault.S01 == "0")
                            {
                                if (i == 3)
                                {
                                    XlsCreator1.Cell("CC42").Value = dr["GSyoken_" + 3].ToString();
                                }
                                else
                                {
                                    XlsCreator1.Cell("CC46").Value = dr["GSyoken_" + 4].ToString();
                                }
                            }
                            else
                            {
                                if (i == 3)
                                {
                                    XlsCreator1.Cell("CC42").Value = dr["GKatsudo_" + 3].ToString();
                                    XlsCreator1.Cell("CX42").Value = dr["GKanten_" + 3].ToString();
                                    XlsCreator1.Cell("DS42").Value = dr["GHyouka_" + 3].ToString();
                                }
                                else
                                {
                                    XlsCreator1.Cell("CC46").Value = dr["GKatsudo_" + 4].ToString();
                                    XlsCreator1.Cell("CX46").Value = dr["GKanten_" + 4].ToString();
                                    XlsCreator1.Cell("DS46").Value = dr["GHyouka_" + 4].ToString();
                                }
                            }
                        }

                        //--------@160811混在対応指導要録Excelフォーム２項目List作成start---------
                        XlsCreator1.Cell(GetKoudou1Cell2(i)).Value = dr["Koudou1_" + i].ToString();
                        // Koudou1 to Koudou5 and Koudou6 to Koudou10 sit in two column groups at
                        // the same five rows; the Koudou Cell2 helpers give the layout.
                        XlsCreator1.Cell(GetKoudou2Cell2(i)).Value = dr["Koudou2_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou3Cell2(i)).Value = dr["Koudou3_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou4Cell2(i)).Value = dr["Koudou4_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou5Cell2(i)).Value = dr["Koudou5_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou6Cell2(i)).Value = dr["Koudou6_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou7Cell2(i)).Value = dr["Koudou7_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou8Cell2(i)).Value = dr["Koudou8_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou9Cell2(i)).Value = dr["Koudou9_" + i].ToString();
                        XlsCreator1.Cell(GetKoudou10Cell2(i)).Value = dr["Koudou10_" + i].ToString();
                        //--------@160811混在対応指導要録Excelフォーム２項目List作成end-----------

                        XlsCreator1.Cell(GetSyokenCell2(i)).Value = dr["Syoken_" + i].ToString();
                        // GetSyokenCell2 covers exactly grades 1 to 6, which matches this loop's
                        // range. The six attendance cells below share one row per grade.
                        XlsCreator1.Cell(GetJnichiCell2(i)).Value = dr["Jnichi_" + i].ToString();
                        XlsCreator1.Cell(GetTeiKibCell2(i)).Value = dr["TeiKib_" + i].ToString();
                        XlsCreator1.Cell(GetYouSyusekiCell2(i)).Value = dr["YouSyuseki_" + i].ToString();
                        XlsCreator1.Cell(GetKessekiCell2(i)).Value = dr["Kesseki_" + i].ToString();
                        XlsCreator1.Cell(GetSyusekiCell2(i)).Value = dr["Syuseki_" + i].ToString();
                        XlsCreator1.Cell(GetBikoCell2(i)).Value = dr["Biko_" + i].ToString();

                    }//2page for
                }//foreach

                //テンプレートシートを削除
                XlsCreator1.DeleteSheet(0, 1);

                // This call must stay after the loop, since every CopySheet call reads from sheet
                // 0. The only sheets left afterwards are the student copies.
                XlsCreator1.CloseBook(true);

                // The completion message is shown only after the book has been closed.
                ComShare.MS.clsMsg.ShowMessage(this,clsMsg.メッセージID.ﾌｧｲﾙ保存完了 );
            }
        }

        private string GetKumiCell2(int Nen)
        {
            // The column steps 9 per grade position from 90, so position 1 gives column 99. Row 7
            // holds the group, and row 8 holds the roster number in the same column (see
            // GetMeiboNoCell2).
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(7, GetNenPos1(Nen) * 9 + 90);
            return strCell;
        }

        private string GetMeiboNoCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(8, GetNenPos1(Nen) * 9 + 90);
            return strCell;
        }

        private string GetHyokaCell2(int Nen, int SubjectCd, int KantenCd)
        {
            // The row equals 14 + (SubjectCd - 1) * 8 + KantenCd * 2, so each subject gets 8 rows
            // with its viewpoints 2 rows apart. For example, subject 3 with viewpoint 2 gives 30 +
            // 4 = row 34. The column steps 5 per grade position from 46. Subject codes outside 1
            // to 10 return an empty string.
            string strCell = string.Empty;
            switch (SubjectCd)
            {
                case 1:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 14, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 2:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 22, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 3:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 30, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 4:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 38, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 5:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 46, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 6:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 54, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 7:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 62, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 8:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 70, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 9:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 78, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 10:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(KantenCd * 2 + 86, GetNenPos1(Nen) * 5 + 46);
                    break;
            }
            return strCell;
        }

        private string GetHyoteiCell2(int Nen, int SubjectCd)
        {
            // The rating row is the row after a subject's three viewpoint rows: subject 1 has
            // viewpoints at 14, 16 and 18 and its rating at 20, and each later subject adds 8. It
            // uses the same grade columns as GetHyokaCell2. Unknown codes return an empty string.
            string strCell = string.Empty;
            switch (SubjectCd)
            {
                case 1:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(20, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 2:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(28, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 3:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(36, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 4:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(44, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 5:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(52, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 6:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(60, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 7:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(68, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 8:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(76, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 9:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(84, GetNenPos1(Nen) * 5 + 46);
                    break;
                case 10:
                    strCell = ComShare.clsUtil.ExlR1C1ToA1(92, GetNenPos1(Nen) * 5 + 46);
                    break;
            }
            return strCell;
        }

        private string GetDotokuCell2(int Gaki)
        {
            // The row steps 4 per position from GetGakiPos, in column 81 (CC). ProcExcel2 passes
            // the grade loop index as Gaki.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetGakiPos(Gaki) * 4 + 14, 81);
            return strCell;
        }

        private string GetSGnaiyoCell2(int Nen)
        {
            // The row steps 6 per position from GetNenPos3. The content, viewpoint and evaluation
            // helpers share this row and use columns 81, 100 and 119.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos3(Nen) * 6 + 54, 81);
            return strCell;
        }

        private string GetSKantenCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos3(Nen) * 6 + 54, 100);
            return strCell;
        }

        private string GetSHyoukaCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos3(Nen) * 6 + 54, 119);
            return strCell;
        }

        private string GetTKantenCell2()
        {
            // This is a single fixed cell with no grade input.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(82, 90);
            return strCell;
        }

        private string GetGkatsuMCell2(int Nen)
        {
            // Rows 82, 85, 88 and 91 hold the four activity items. The column steps 5 per grade
            // position from 114, the same column grid as GetKoudou6Cell2.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(82, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetJkatsuMCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(85, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetCkatsuMCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(88, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetGyojiMCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(91, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetGKatsudoCell2(int Nen)
        {
            // Uses Nen directly rather than a position helper. Nen 3 gives row 42 and Nen 4 gives
            // row 46, the same addresses written as literals in ProcExcel2.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1((Nen - 3) * 4 + 42, 81);
            return strCell;
        }

        private string GetGKantenCell2(int Nen)
        {
            // The row is 45 here, and GetGHyoukaCell2 uses row 50. The column steps 21 per
            // position from GetNenPos5, starting at 101.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(45, GetNenPos5(Nen) * 21 + 101);
            return strCell;
        }

        private string GetGHyoukaCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(50, GetNenPos5(Nen) * 21 + 101);
            return strCell;
        }

        private string GetKoudou1Cell2(int Nen)
        {
            // Koudou1 to Koudou5 use rows 110 to 118 in steps of 2, with columns from 44 +
            // position * 5. Koudou6 to Koudou10 reuse those rows with columns from 114, so item k
            // and item k + 5 share a row.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(110, GetNenPos1(Nen) * 5 + 44);
            return strCell;
        }

        private string GetKoudou2Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(112, GetNenPos1(Nen) * 5 + 44);
            return strCell;
        }

        private string GetKoudou3Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(114, GetNenPos1(Nen) * 5 + 44);
            return strCell;
        }

        private string GetKoudou4Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(116, GetNenPos1(Nen) * 5 + 44);
            return strCell;
        }

        private string GetKoudou5Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(118, GetNenPos1(Nen) * 5 + 44);
            return strCell;
        }

        private string GetKoudou6Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(110, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetKoudou7Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(112, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetKoudou8Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(114, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetKoudou9Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(116, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetKoudou10Cell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(118, GetNenPos1(Nen) * 5 + 114);
            return strCell;
        }

        private string GetSyokenCell2(int Nen)
        {
            // Grades 1 to 3 stack at rows 124, 133 and 142 in column 9, and grades 4 to 6 use the
            // same rows in column 79. Any other value returns an empty string.
            string strReturn = string.Empty;
            switch (Nen)
            {
                case 1:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(124, 9);
                    break;
                case 2:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(133, 9);
                    break;
                case 3:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(142, 9);
                    break;
                case 4:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(124, 79);
                    break;
                case 5:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(133, 79);
                    break;
                case 6:
                    strReturn = ComShare.clsUtil.ExlR1C1ToA1(142, 79);
                    break;
            }
            return strReturn;
        }

        private string GetJnichiCell2(int Nen)
        {
            // Attendance rows step 2 per grade position from 155, so position 3 gives row 161. The
            // six attendance helpers share this row and step the column by 10, from 14 to 64.
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos1(Nen) * 2 + 155, 14);
            return strCell;
        }

        private string GetTeiKibCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos1(Nen) * 2 + 155, 24);
            return strCell;
        }

        private string GetYouSyusekiCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos1(Nen) * 2 + 155, 34);
            return strCell;
        }

        private string GetKessekiCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos1(Nen) * 2 + 155, 44);
            return strCell;
        }

        private string GetSyusekiCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos1(Nen) * 2 + 155, 54);
            return strCell;
        }

        private string GetBikoCell2(int Nen)
        {
            string strCell = ComShare.clsUtil.ExlR1C1ToA1(GetNenPos1(Nen) * 2 + 155, 64);
            return strCell;
        }
    }
}
