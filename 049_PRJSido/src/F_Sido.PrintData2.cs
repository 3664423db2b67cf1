/*
 * Builds a DataTable of string columns for printing, holding one row per record that
 * C_CL.L_JD_BASE returns for the current class id. The column set is fixed for Nen 1 to 6, but
 * each row fills only the columns for C_CL.D_CL_INFO.Nen and leaves the rest DBNull. PrintFlg
 * picks the row filter: the _TC_PRINT_DEFAULT settings when true, and only the record for _JidoId
 * when false. All class data is read from C_CL, and teacher and subject data from ComDB.DBGlobal.
 */
using System;
using System.Data;
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Sido
{
    public partial class F_Sido : ComControl.ComHimaFormC
    {
        private System.Data.DataTable GetPrintData2(bool PrintFlg)
        {
            System.Data.DataTable dt = new System.Data.DataTable();
            dt.Columns.Add("MeiboNo", Type.GetType("System.String"));
            dt.Columns.Add("JidoNm", Type.GetType("System.String"));
            dt.Columns.Add("Gako", Type.GetType("System.String"));
            // Each subject gets three Kanten columns, suffixed 0 to 2. Each suffix matches the
            // position k of one of the Kantenid values 11, 12 and 13 in the fill loop below.
            for (int i = 0; i <= 2; i++)
            {
                foreach (int intSubject in ComShare.clsUtil.GetTestSubject())
                    dt.Columns.Add("Kanten" + intSubject + "_" + i, Type.GetType("System.String"));
            }

            // Columns are created for every Nen, so the layout does not depend on which Nen the
            // class is in. For example, Kumi_1 to Kumi_6 all exist, but a class in Nen 4 writes
            // only Kumi_4.
            for (int Nen = 1; Nen <= 6; Nen++)
            {
                dt.Columns.Add("Kumi_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("MeiboNo_" + Nen, Type.GetType("System.String"));
                foreach (int intSubject in ComShare.clsUtil.GetTestSubject())
                {
                    for (int i = 0; i <= 2; i++)
                        dt.Columns.Add("Hyoka" + intSubject + "_" + i + "_" + Nen, Type.GetType("System.String"));
                    // Hyotei columns exist only for Nen 3 to 6. The fill loop writes them under
                    // the same Nen >= 3 test, so the two conditions must change together.
                    if (Nen >= 3)
                        dt.Columns.Add("Hyotei" + intSubject + "_" + Nen, Type.GetType("System.String"));
                }

                dt.Columns.Add("Dotoku_" + Nen, Type.GetType("System.String"));
                if (Nen >= 3)
                {
                    dt.Columns.Add("SGnaiyo_" + Nen, Type.GetType("System.String"));
                    dt.Columns.Add("SKanten_" + Nen, Type.GetType("System.String"));
                    dt.Columns.Add("SHyouka_" + Nen, Type.GetType("System.String"));
                }

                // TKanten is added once, during the Nen 6 pass, and has no suffix. The row code
                // writes it for every Nen, which works because the column exists once this loop
                // has finished.
                if (Nen == 6)
                    dt.Columns.Add("TKanten", Type.GetType("System.String"));
                dt.Columns.Add("GkatsuM_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("JkatsuM_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("CkatsuM_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("GyojiM_" + Nen, Type.GetType("System.String"));
                // These columns exist for Nen 1 to 4, but the row code writes them only for Nen 3
                // and 4. In Nen 1 and 2 they stay DBNull.
                if (Nen <= 4)
                {
                    dt.Columns.Add("GKatsudo_" + Nen, Type.GetType("System.String"));
                    dt.Columns.Add("GKanten_" + Nen, Type.GetType("System.String"));
                    dt.Columns.Add("GHyouka_" + Nen, Type.GetType("System.String"));
                    dt.Columns.Add("GSyoken_" + Nen, Type.GetType("System.String"));
                }

                dt.Columns.Add("Koudou1_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou2_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou3_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou4_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou5_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou6_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou7_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou8_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou9_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Koudou10_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Syoken_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Jnichi_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("TeiKib_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("YouSyuseki_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Kesseki_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Syuseki_" + Nen, Type.GetType("System.String"));
                dt.Columns.Add("Biko_" + Nen, Type.GetType("System.String"));
            }

            foreach (ComClass.JD_BASE JD_BASE in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId))
            {
                if (PrintFlg)
                {
                    // S01 "1" keeps only the record whose JidoId equals _JidoId. S01 "2" keeps
                    // MeiboNo from S02 to S03 inclusive. For example, with S02 "5" and S03 "10",
                    // MeiboNo 4 and 11 are skipped, while 5 and 10 are kept. Any other S01 value,
                    // or null, applies no filter here.
                    switch (_TC_PRINT_DEFAULT.S01 ?? "")
                    {
                        case "1":
                            {
                                // The ?? "" on both sides makes a null id and an empty id compare
                                // as equal.
                                if ((JD_BASE.JidoId ?? "") != (_JidoId ?? "") == true)
                                    continue;
                                break;
                            }

                        case "2":
                            {
                                if (Conversions.ToInteger(_TC_PRINT_DEFAULT.S02) > JD_BASE.MeiboNo || Conversions.ToInteger(_TC_PRINT_DEFAULT.S03) < JD_BASE.MeiboNo)
                                    continue;
                                break;
                            }
                    }

                    // TenFlg 1 excludes a record only on the print path; the PrintFlg false path
                    // does not check it.
                    if (JD_BASE.TenFlg == 1)
                        continue;
                }
                else if ((JD_BASE.JidoId ?? "") != (_JidoId ?? ""))
                {
                    continue;
                }

                // These totals are summed over Nen 1 to 3 from L_JD_INFO and then written as
                // strings into the current Nen's columns. For example, Jnichi values of 200, 195
                // and 198 give "593".
                int Jnichi = 0;
                int TeiKib = 0;
                int YouSyuseki = 0;
                int Kesseki = 0;
                int Syuseki = 0;
                for (int Nen = 1; Nen <= 3; Nen++)
                {
                    var JdInfo2 = C_CL.L_JD_INFO.FindData(Nen, JD_BASE.JidoId);
                    Jnichi += JdInfo2.Jnichi;
                    TeiKib += JdInfo2.TeiKib;
                    YouSyuseki += JdInfo2.YouSyuseki;
                    Kesseki += JdInfo2.Kesseki;
                    Syuseki += JdInfo2.Syuseki;
                }

                // dt.NewRow gives a row with the table's full column set. It becomes part of the
                // table only when dt.Rows.Add runs at the end of this iteration.
                DataRow dtr = dt.NewRow();
                dtr["MeiboNo"] = ComShare.clsUtil.gfncEmptyCnvInt(Conversions.ToInteger(JD_BASE.MeiboNo.ToString()));
                dtr["JidoNm"] = JD_BASE.Name;
                dtr["Gako"] = ComDB.DBGlobal.G_TC.D_TC_INFO.Gako;
                // JdInfo is fetched with key 9 rather than a Nen value. The Hyoka and Hyotei
                // lookups below use the same key 9.
                var JdInfo = C_CL.L_JD_INFO.FindData(9, JD_BASE.JidoId);
                // The column name is built from the class's Nen. If that Nen falls outside 1 to 6,
                // no such column exists and the DataRow indexer throws an ArgumentException.
                dtr["Kumi_" + C_CL.D_CL_INFO.Nen] = C_CL.D_CL_INFO.Kumi;
                dtr["MeiboNo_" + C_CL.D_CL_INFO.Nen] = ComShare.clsUtil.gfncEmptyCnvInt(Conversions.ToInteger(JD_BASE.SyusekiNo.ToString()));
                foreach (int intSubject in ComShare.clsUtil.GetTestSubject())
                {
                    int k = 0;
                    // k runs 0, 1, 2 alongside Kantenid 11, 12, 13. This ties each value's Kanten
                    // and Hyoka entries to the matching suffix columns created above.
                    foreach (var Kantenid in new[] { 11, 12, 13 })
                    {
                        // The Kanten columns carry no Nen suffix, so every row repeats the same
                        // subject texts, taken from L_SY_KANTEN via GetKanten(Kantenid, 0).
                        var KData = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(intSubject, ComShare.clsUtil.GetKanten(Kantenid, 0));
                        dtr["Kanten" + intSubject + "_" + k] = KData.KantenSeiNm;
                        var Hyo_Info = C_CL.L_JD_SIDO_HYOKA.FindData(JD_BASE.JidoId, 9, intSubject, Kantenid);
                        dtr["Hyoka" + intSubject + "_" + k + "_" + C_CL.D_CL_INFO.Nen] = Hyo_Info.Hyoka;
                        k = k + 1;
                    }

                    // This uses the same Nen >= 3 test that created the Hyotei columns, so a write
                    // never targets a missing column.
                    if (C_CL.D_CL_INFO.Nen >= 3)
                    {
                        var Hyotei_Info = C_CL.L_JD_SIDO_HYOTEI.FindData(JD_BASE.JidoId, 9, intSubject);
                        dtr["Hyotei" + intSubject + "_" + C_CL.D_CL_INFO.Nen] = ComShare.clsUtil.gfncEmptyCnvInt(Hyotei_Info.Hyotei);
                    }
                }

                dtr["Dotoku_" + C_CL.D_CL_INFO.Nen] = JdInfo.DotokuSyoken;
                if (C_CL.D_CL_INFO.Nen >= 3)
                {
                    dtr["SGnaiyo_" + C_CL.D_CL_INFO.Nen] = JdInfo.SGnaiyo;
                    dtr["SKanten_" + C_CL.D_CL_INFO.Nen] = JdInfo.SKanten;
                    dtr["SHyouka_" + C_CL.D_CL_INFO.Nen] = JdInfo.SHyouka;
                }

                dtr["TKanten"] = JD_BASE.TKanten;
                dtr["GkatsuM_" + C_CL.D_CL_INFO.Nen] = JdInfo.GkatsuM;
                dtr["JkatsuM_" + C_CL.D_CL_INFO.Nen] = JdInfo.JkatsuM;
                dtr["CkatsuM_" + C_CL.D_CL_INFO.Nen] = JdInfo.CkatsuM;
                dtr["GyojiM_" + C_CL.D_CL_INFO.Nen] = JdInfo.GyojiM;
                // The narrower Nen 3 or 4 test means that although the G columns exist for Nen 1
                // to 4, only these two Nen ever receive values.
                if (C_CL.D_CL_INFO.Nen == 3 || C_CL.D_CL_INFO.Nen == 4)
                {
                    dtr["GKatsudo_" + C_CL.D_CL_INFO.Nen] = JdInfo.GKatsudo;
                    dtr["GKanten_" + C_CL.D_CL_INFO.Nen] = JdInfo.GKanten;
                    dtr["GHyouka_" + C_CL.D_CL_INFO.Nen] = JdInfo.GHyouka;
                    dtr["GSyoken_" + C_CL.D_CL_INFO.Nen] = JdInfo.GSyoken;
                }

                dtr["Koudou1_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou1;
                dtr["Koudou2_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou2;
                dtr["Koudou3_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou3;
                dtr["Koudou4_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou4;
                dtr["Koudou5_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou5;
                dtr["Koudou6_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou6;
                dtr["Koudou7_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou7;
                dtr["Koudou8_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou8;
                dtr["Koudou9_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou9;
                dtr["Koudou10_" + C_CL.D_CL_INFO.Nen] = JdInfo.Koudou10;
                dtr["Syoken_" + C_CL.D_CL_INFO.Nen] = JdInfo.Syoken;
                // These five columns take the Nen 1 to 3 sums from above, not values from JdInfo.
                dtr["Jnichi_" + C_CL.D_CL_INFO.Nen] = Jnichi.ToString();
                dtr["TeiKib_" + C_CL.D_CL_INFO.Nen] = TeiKib.ToString();
                dtr["YouSyuseki_" + C_CL.D_CL_INFO.Nen] = YouSyuseki.ToString();
                dtr["Kesseki_" + C_CL.D_CL_INFO.Nen] = Kesseki.ToString();
                dtr["Syuseki_" + C_CL.D_CL_INFO.Nen] = Syuseki.ToString();
                dtr["Biko_" + C_CL.D_CL_INFO.Nen] = JdInfo.Biko;
                dt.Rows.Add(dtr);
            }

            // If no record passes the filters, the table still has all its columns and no rows.
            return dt;
        }
    }
}
