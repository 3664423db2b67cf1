/*
 * Shows one pupil's achievement rates for the chosen subject over six grade years, and prints or
 * exports the same figures for a range of pupils. Changing the year, grade or class rebuilds the
 * pupil list through SetJidoList. Choosing a pupil runs ProcSearch, which fills up to five
 * GraphPanel rows: one per evaluation item, plus an appended total item with codes 0/99. Each row
 * holds three term values and one yearly value (term code 9) per grade. MakeupSeisekiSuii writes
 * those figures into C_ZN.L_ZN_JIDO_SEISEKI, and GetHyoka reads them back. FirstNendo starts at -1
 * and is set only by ProcSearch, so printing and Excel use the year range of the last search.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using ComClass;
using ComControl;
using ComDB;
using ComReport;
using ComShare;
using ComShare.CS;
using ComShare.GL;
using ComShare.MS;
using ComSys;
using ComTeacher;
using ComZenkou;
using GrapeCity.ActiveReports;

namespace PRJ_SeisekiSuiiSheet
{
    public partial class F_SeisekiSuiiSheet : ComControl.ComHimaFormB
    {

        //学年
        private int FirstNendo = -1;
        private const int ROW_Gakunen = 0;
        private const int ROW_Gaki = 1;
        private const int COL_Kanten = 0;
        private const int COL_Data = 2;
        private const int FIXED_ROWS = 2;

        /// <summary>
        /// Template name passed to clsUtil.ExcelSaveFileDialog; the sheet named 雛形 that
        /// MakeExcelFile copies and later deletes lives in this workbook.
        /// </summary>
        private readonly string EXL_TMP_FILE = "個人別成績推移シート.xlsx";
        /// <summary>
        /// Suffix of the proposed save name, which ProcExcel prefixes with grade and class; with
        /// _Nen 3 and class text "2" the name is "3年2_成績推移シート【個人別】.xlsx".
        /// </summary>
        private string EXL_SAVE_FILE = "成績推移シート【個人別】.xlsx";
        /// <summary>
        /// Overrides the base button so that whichever button object is assigned gets
        /// btnClose_Click attached, and the previous one gets it detached.
        /// </summary>
        public override ComControl.ComHimaButton btnClose
        {
            [System.Diagnostics.DebuggerNonUserCode()]

            //コントロールイベント
            get
            {
                return base.btnClose;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]

            //終了　ボタン
            set
            {
                // A fresh delegate works for removal because delegate equality compares the target
                // and method, not the instance.
                var evHandler = new System.EventHandler(this.btnClose_Click);
                if ((base.btnClose != null))
                {
                    base.btnClose.Click -= evHandler;
                }
                base.btnClose = value;
                if ((base.btnClose != null))
                {
                    base.btnClose.Click += evHandler;
                }
            }
        }

        //コンストラクタ
        public F_SeisekiSuiiSheet()
        {
            //この呼び出しはデザイナー側で必要です。
            InitializeComponent();
        }

        /// <summary>
        /// A new school year changes which pupils exist, so the list is reloaded from C_ZN for the
        /// new year/grade/class.
        /// </summary>
        protected override void OnPostNendoChanged()
        {
            SetJidoList();
        }

        protected override bool OnPreNenChanged()
        {
            // Foreign language is shown only from year 2020 and only for grade 5 or above; for
            // example year 2019 grade 6, or year 2021 grade 4, both hide it.
            if (cmbNendo.SelectedValue < 2020 || cmbNen.SelectedValue < 5)
            {
                this.外国語表示 = false;
            }
            else
            {
                this.外国語表示 = true;
            }

            // The result does not depend on the check above; it always returns true.
            return true;
        }

        protected override void OnPostNenChanged()
        {
            SetJidoList();
        }
        /// <summary>
        /// Class changes also reload the pupil list, since the list is filtered by year, grade and
        /// class together.
        /// </summary>
        protected override void OnPostKumiChanged()
        {
            SetJidoList();
        }

        //受持名簿
        private void lstJido_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // While _LoadFlag is set, selection changes made by filling the list do not start a
            // search.
            if (_LoadFlag)
            {
                return;
            }
            // The pupil list is wired to this handler in the designer's lstJido setter, so setting
            // SelectedIndex from code lands here too.
            this.ProcSearch(ComControl.ComHimaFormB.画面表示理由.教科変更等, new object[] { });
        }

        //評価　ラジオボタン
        private void rdbHyouka_CheckedChanged(object sender, System.EventArgs e)
        {
            if (_LoadFlag)
            {
                return;
            }
            this.ProcSearch(ComControl.ComHimaFormB.画面表示理由.教科変更等, new object[] { });
        }

        //印刷
        protected override void OnPrintButton()
        {
            ProcPrint();
        }
        //Excel
        protected override void OnExcelButton()
        {
            ProcExcel();
        }

        //終了　ボタン
        private void btnClose_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        //=========================================================================================
        // <summary>
        //     モジュール初期化処理</summary>
        // <remarks>
        //     Moduleに移行不可能</remarks>
        //=========================================================================================
        protected override void ModuleInitialize()
        {
            // Fills the pupil list first and then the 18 term header labels; ProcSearch later
            // reads those labels indirectly through print and export.
            SetJidoList();
            SetGakiName();
        }

        /// <summary>
        /// Rebuilds the stored figures for the current year and grade. For each of the teacher's
        /// classes it creates or refreshes class and pupil records. For each pupil, subject, term
        /// and item it stores the rate, score and maximum, and it flags pupils no longer on the
        /// roll.
        /// </summary>
        protected override void MakeupSeisekiSuii()
        {
            // C_ZN is created on first use and then reused, so records found below are updated in
            // place rather than duplicated.
            if ((C_ZN == null))
            {
                C_ZN = new ZN();
            }

            // Grades below 5 get four subjects; grade 5 and up get a fifth slot filled with
            // foreign language at index 4.
            int[] intSubjectList = new int[(clsGlobal.G_Nen < 5) ? 4 : 5];

            intSubjectList[0] = Conversions.ToInteger(clsCst.教科コード.国語.ToID());
            intSubjectList[1] = Conversions.ToInteger(clsCst.教科コード.算数.ToID());
            intSubjectList[2] = Conversions.ToInteger(clsCst.教科コード.生科.ToID());
            intSubjectList[3] = Conversions.ToInteger(clsCst.教科コード.社会.ToID());
            if (clsGlobal.G_Nen >= 5)
            {
                intSubjectList[4] = Conversions.ToInteger(clsCst.教科コード.外国語.ToID());
            }

            // One TCN is built for the whole grade and shared by every class's CL below.
            TCN lcl_TCN = new TCN(clsCst.メニューNO._49_教科成績推移シート, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, DBGlobal.G_TC.D_TC_INFO.TeacherId, clsGlobal.G_Nen, false, true);

            foreach (TC_CLASS lcl_TC_CLASS in DBGlobal.G_TC.L_TC_CLASS.FindList(-1, -1, clsGlobal.G_Nen))
            {
                ZN_CLASS lcl_ZN_CLASS = C_ZN.L_ZN_CLASS.FindData(clsGlobal.G_Nendo, clsGlobal.G_Nen, lcl_TC_CLASS.Kumi);

                // A Nendo of -1 marks a record that FindData did not find, so the class is filled
                // in and added to the list.
                if (lcl_ZN_CLASS.Nendo == -1)
                {
                    lcl_ZN_CLASS.Nendo = clsGlobal.G_Nendo;
                    lcl_ZN_CLASS.Nen = clsGlobal.G_Nen;
                    lcl_ZN_CLASS.Kumi = lcl_TC_CLASS.Kumi;
                    lcl_ZN_CLASS.GakiSei = DBGlobal.G_TC.D_TC_INFO.Gakisei;

                    C_ZN.L_ZN_CLASS.LIST.Add(lcl_ZN_CLASS);
                }

                CL lcl_CL = new CL(DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, lcl_TCN, DBGlobal.G_TC.D_TC_INFO.TeacherId, lcl_TC_CLASS.ClassId, clsCst.メニューNO._49_教科成績推移シート);
                // Starts as every stored pupil of this class; each pupil matched from the roll is
                // removed, and whoever is left over is flagged DelFlg = 1 after the loop.
                List<ZN_JIDO> lcl_objZN_JIDOs = new List<ZN_JIDO>();

                foreach (ZN_JIDO lcl_objZN_JIDO in C_ZN.L_ZN_JIDO.FindList(clsGlobal.G_Nendo, clsGlobal.G_Nen, lcl_TC_CLASS.Kumi))
                {
                    lcl_objZN_JIDOs.Add(lcl_objZN_JIDO);
                }

                foreach (JD_BASE lcl_JidoRecord in lcl_CL.L_JD_BASE.LIST)
                {
                    // Pupils are matched on ManagementNo, so a pupil whose number changed is
                    // treated as new.
                    ZN_JIDO lcl_ZN_JIDO = C_ZN.L_ZN_JIDO.FindData(clsGlobal.G_Nendo, clsGlobal.G_Nen, lcl_JidoRecord.ManagementNo);

                    if (lcl_ZN_JIDO.Nendo == -1)
                    {
                        lcl_ZN_JIDO.Nendo = clsGlobal.G_Nendo;
                        lcl_ZN_JIDO.Nen = clsGlobal.G_Nen;
                        lcl_ZN_JIDO.Kumi = lcl_TC_CLASS.Kumi;
                        lcl_ZN_JIDO.MeiboNo = lcl_JidoRecord.MeiboNo;
                        lcl_ZN_JIDO.Syuseki = lcl_JidoRecord.SyusekiNo;
                        lcl_ZN_JIDO.Name = lcl_JidoRecord.Name;
                        lcl_ZN_JIDO.FName = lcl_JidoRecord.FName;
                        lcl_ZN_JIDO.Sex = lcl_JidoRecord.Sex;
                        if (string.IsNullOrEmpty(lcl_JidoRecord.ManagementNo))
                        {
                            // A new pupil without a ManagementNo falls back to JidoId as its key.
                            lcl_ZN_JIDO.ManagementNo = lcl_JidoRecord.JidoId;
                        }
                        else
                        {
                            lcl_ZN_JIDO.ManagementNo = lcl_JidoRecord.ManagementNo;
                        }
                        C_ZN.L_ZN_JIDO.AddData(lcl_ZN_JIDO);
                    }
                    else
                    {
                        lcl_objZN_JIDOs.Remove(lcl_ZN_JIDO);
                        lcl_ZN_JIDO.MeiboNo = lcl_JidoRecord.MeiboNo;
                        lcl_ZN_JIDO.Syuseki = lcl_JidoRecord.SyusekiNo;
                        lcl_ZN_JIDO.Name = lcl_JidoRecord.Name;
                        lcl_ZN_JIDO.FName = lcl_JidoRecord.FName;
                        lcl_ZN_JIDO.Sex = lcl_JidoRecord.Sex;
                        lcl_ZN_JIDO.ManagementNo = lcl_JidoRecord.ManagementNo;
                        // An existing pupil whose ManagementNo comes back empty gets a key from
                        // year, grade, class and two-digit roll number; year 2021, grade 3, class
                        // "1", roll 7 gives "20213107".
                        if (string.IsNullOrEmpty(lcl_JidoRecord.ManagementNo))
                        {
                            lcl_ZN_JIDO.ManagementNo = $"{clsGlobal.G_Nendo}{clsGlobal.G_Nen}{lcl_TC_CLASS.Kumi}{lcl_JidoRecord.MeiboNo.ToString().PadLeft(2, '0')}";
                        }
                    }

                    foreach (int lcl_Subject in intSubjectList)
                    {
                        JD_RESULT lcl_JD_RESULT;
                        // Item list for this subject, fetched once per subject and reused for
                        // every term and the yearly pass below.
                        List<SY_KANTEN> lcl_objSY_KANTENs = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(lcl_Subject, true, true);
                        // Only the terms of the teacher's term system are stored, so a two-term
                        // system yields records for two terms plus the yearly code 9.
                        foreach (SY_GAKI lcl_SY_GAKI in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
                        {
                            foreach (SY_KANTEN lcl_SY_KANTEN in lcl_objSY_KANTENs)
                            {
                                // One record per term and item; SetData receives a fully keyed
                                // record (year, grade, class, roll number, term, subject, item
                                // codes).
                                lcl_JD_RESULT = lcl_CL.L_JD_TANGEN_KANTEN.PickupKanten(lcl_CL, lcl_JidoRecord, lcl_SY_GAKI.Gaki, lcl_Subject, lcl_SY_KANTEN.KantenCd);
                                ZN_JIDO_SEISEKI lcl_ZN_JIDO_SEISEKI = new ZN_JIDO_SEISEKI();
                                lcl_ZN_JIDO_SEISEKI.Nendo = clsGlobal.G_Nendo;
                                lcl_ZN_JIDO_SEISEKI.Nen = lcl_JidoRecord.Nen;
                                lcl_ZN_JIDO_SEISEKI.Kumi = lcl_JidoRecord.Kumi;
                                lcl_ZN_JIDO_SEISEKI.MeiboNo = lcl_JidoRecord.MeiboNo;
                                lcl_ZN_JIDO_SEISEKI.Gaki = lcl_SY_GAKI.Gaki;
                                lcl_ZN_JIDO_SEISEKI.SubjectCd = lcl_Subject;
                                lcl_ZN_JIDO_SEISEKI.PKantenCd = lcl_SY_KANTEN.PKantenCd;
                                lcl_ZN_JIDO_SEISEKI.CKantenCd = lcl_SY_KANTEN.CKantenCd;
                                lcl_ZN_JIDO_SEISEKI.Totatsu = lcl_JD_RESULT.BaseTotatuRituEx;
                                lcl_ZN_JIDO_SEISEKI.Tokuten = lcl_JD_RESULT.Tokuten;
                                lcl_ZN_JIDO_SEISEKI.Haiten = lcl_JD_RESULT.Haiten;

                                C_ZN.L_ZN_JIDO_SEISEKI.SetData(lcl_ZN_JIDO_SEISEKI);
                            }
                            // Item code 99 asks for the subject total; it is stored as PKantenCd 0
                            // / CKantenCd 99, which matches the total item that ProcSearch
                            // appends.
                            lcl_JD_RESULT = lcl_CL.L_JD_TANGEN_KANTEN.PickupKanten(lcl_CL, lcl_JidoRecord, lcl_SY_GAKI.Gaki, lcl_Subject, 99);
                            {
                                ZN_JIDO_SEISEKI lcl_ZN_JIDO_SEISEKI = new ZN_JIDO_SEISEKI();
                                lcl_ZN_JIDO_SEISEKI.Nendo = clsGlobal.G_Nendo;
                                lcl_ZN_JIDO_SEISEKI.Nen = lcl_JidoRecord.Nen;
                                lcl_ZN_JIDO_SEISEKI.Kumi = lcl_JidoRecord.Kumi;
                                lcl_ZN_JIDO_SEISEKI.MeiboNo = lcl_JidoRecord.MeiboNo;
                                lcl_ZN_JIDO_SEISEKI.Gaki = lcl_SY_GAKI.Gaki;
                                lcl_ZN_JIDO_SEISEKI.SubjectCd = lcl_Subject;
                                lcl_ZN_JIDO_SEISEKI.PKantenCd = 0;
                                lcl_ZN_JIDO_SEISEKI.CKantenCd = 99;
                                lcl_ZN_JIDO_SEISEKI.Totatsu = lcl_JD_RESULT.BaseTotatuRituEx;
                                lcl_ZN_JIDO_SEISEKI.Tokuten = lcl_JD_RESULT.Tokuten;
                                lcl_ZN_JIDO_SEISEKI.Haiten = lcl_JD_RESULT.Haiten;

                                C_ZN.L_ZN_JIDO_SEISEKI.SetData(lcl_ZN_JIDO_SEISEKI);
                            }
                        }
                        foreach (SY_KANTEN lcl_SY_KANTEN in lcl_objSY_KANTENs)
                        {
                            // Term code 9 is the yearly figure; the same items and the 99 total
                            // are stored again under it.
                            lcl_JD_RESULT = lcl_CL.L_JD_TANGEN_KANTEN.PickupKanten(lcl_CL, lcl_JidoRecord, 9, lcl_Subject, lcl_SY_KANTEN.KantenCd);
                            ZN_JIDO_SEISEKI lcl_ZN_JIDO_SEISEKI = new ZN_JIDO_SEISEKI();
                            lcl_ZN_JIDO_SEISEKI.Nendo = clsGlobal.G_Nendo;
                            lcl_ZN_JIDO_SEISEKI.Nen = lcl_JidoRecord.Nen;
                            lcl_ZN_JIDO_SEISEKI.Kumi = lcl_JidoRecord.Kumi;
                            lcl_ZN_JIDO_SEISEKI.MeiboNo = lcl_JidoRecord.MeiboNo;
                            lcl_ZN_JIDO_SEISEKI.Gaki = 9;
                            lcl_ZN_JIDO_SEISEKI.SubjectCd = lcl_Subject;
                            lcl_ZN_JIDO_SEISEKI.PKantenCd = lcl_SY_KANTEN.PKantenCd;
                            lcl_ZN_JIDO_SEISEKI.CKantenCd = lcl_SY_KANTEN.CKantenCd;
                            lcl_ZN_JIDO_SEISEKI.Totatsu = lcl_JD_RESULT.BaseTotatuRituEx;
                            lcl_ZN_JIDO_SEISEKI.Tokuten = lcl_JD_RESULT.Tokuten;
                            lcl_ZN_JIDO_SEISEKI.Haiten = lcl_JD_RESULT.Haiten;

                            C_ZN.L_ZN_JIDO_SEISEKI.SetData(lcl_ZN_JIDO_SEISEKI);
                        }
                        lcl_JD_RESULT = lcl_CL.L_JD_TANGEN_KANTEN.PickupKanten(lcl_CL, lcl_JidoRecord, 9, lcl_Subject, 99);
                        {
                            ZN_JIDO_SEISEKI lcl_ZN_JIDO_SEISEKI = new ZN_JIDO_SEISEKI();
                            lcl_ZN_JIDO_SEISEKI.Nendo = clsGlobal.G_Nendo;
                            lcl_ZN_JIDO_SEISEKI.Nen = lcl_JidoRecord.Nen;
                            lcl_ZN_JIDO_SEISEKI.Kumi = lcl_JidoRecord.Kumi;
                            lcl_ZN_JIDO_SEISEKI.MeiboNo = lcl_JidoRecord.MeiboNo;
                            lcl_ZN_JIDO_SEISEKI.Gaki = 9;
                            lcl_ZN_JIDO_SEISEKI.SubjectCd = lcl_Subject;
                            lcl_ZN_JIDO_SEISEKI.PKantenCd = 0;
                            lcl_ZN_JIDO_SEISEKI.CKantenCd = 99;
                            lcl_ZN_JIDO_SEISEKI.Totatsu = lcl_JD_RESULT.BaseTotatuRituEx;
                            lcl_ZN_JIDO_SEISEKI.Tokuten = lcl_JD_RESULT.Tokuten;
                            lcl_ZN_JIDO_SEISEKI.Haiten = lcl_JD_RESULT.Haiten;

                            C_ZN.L_ZN_JIDO_SEISEKI.SetData(lcl_ZN_JIDO_SEISEKI);
                        }
                    }
                }
                // Pupils still in this list were not on the current roll; they are flagged rather
                // than removed, and SetJidoList hides flagged pupils.
                foreach (ZN_JIDO lcl_objZN_JIDO in lcl_objZN_JIDOs)
                {
                    lcl_objZN_JIDO.DelFlg = 1;
                }
            }
            // Sorted after all additions so lookups and lists see the new pupils in order.
            C_ZN.L_ZN_JIDO.Sort();

            // Walks backwards because RemoveAt shifts later indexes; walking forwards would skip
            // the element after each removal.
            for (int i = C_ZN.L_ZN_CLASS.LIST.Count - 1; i >= 0; i += -1)
            {
                ZN_CLASS lcl_ZN_CLASS = C_ZN.L_ZN_CLASS.LIST[i];
                bool blnExsistClass = false;
                // Classes from other years never set blnExsistClass, so they are removed along
                // with current-year classes the teacher no longer holds for this grade.
                if (lcl_ZN_CLASS.Nendo == clsGlobal.G_Nendo)
                {
                    foreach (TC_CLASS lcl_TC_CLASS in DBGlobal.G_TC.L_TC_CLASS.FindList(-1, -1, clsGlobal.G_Nen))
                    {
                        if (lcl_ZN_CLASS.Nen == lcl_TC_CLASS.Nen && lcl_ZN_CLASS.Kumi == lcl_TC_CLASS.Kumi)
                        {
                            blnExsistClass = true;
                            break;
                        }
                    }
                }
                if (!blnExsistClass)
                {
                    C_ZN.L_ZN_CLASS.LIST.RemoveAt(i);
                }
            }
            C_ZN.L_ZN_CLASS.Sort();
        }

        /// <summary>
        /// Fills the graphs for the selected pupil; with an empty list every graph value is set to
        /// -1. Graph and label controls are found by name, and their indexes 1 to 5 match the
        /// designer.
        /// </summary>
        protected override void ProcSearch(ComHimaFormB.画面表示理由 Reason, params object[] @params)
        {
            string[] strGakunen = new string[] { "１年", "２年", "３年", "４年", "５年", "６年" };
            ZN_JIDO ztmpZN_JIDO = null;
            if (lstJido.Items.Count > 0)
            {
                // The pupil is taken from the list's selected item, so this runs after SetJidoList
                // has set SelectedIndex.
                ztmpZN_JIDO = (ZN_JIDO)lstJido.Items[lstJido.SelectedIndex];
            }
            // Year in which the pupil was in grade 1; for year 2022 and grade 4 this is 2019, and
            // column r then covers year 2019 + r - 1.
            FirstNendo = (int)cmbNendo.SelectedValue - (int)cmbNen.SelectedValue + 1;
            List<SY_KANTEN> lstKanten = null;

            // Years before 2020 use the older item set, so the same pupil's graph layout can
            // differ by the chosen year.
            if (cmbNendo.SelectedValue < 2020)
            {
                lstKanten = DBGlobal.G_SY.L_SY_KANTEN.FindOldKanten(clsGlobal.G_SubjectCd);
            }
            else
            {
                lstKanten = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(clsGlobal.G_SubjectCd, true, true);
            }

            // A synthetic total item is appended, keyed 0/99 to match the records
            // MakeupSeisekiSuii stores under item code 99.
            SY_KANTEN objSySobaKanten = new SY_KANTEN();
            objSySobaKanten.KantenNm = "総合";
            objSySobaKanten.PKantenCd = 0;
            objSySobaKanten.CKantenCd = 99;
            lstKanten.Add(objSySobaKanten);

            // Counts only the items actually shown, so the graph rows stay contiguous from row 1
            // when items are skipped.
            int intKantenCnt = 1;
            foreach (SY_KANTEN lstKantenrecord in lstKanten)
            {
                // Items whose two codes are both 0 are never drawn.
                if (lstKantenrecord.PKantenCd != 0 || lstKantenrecord.CKantenCd != 0)
                {
                    // For the Japanese-language subject, items with CKantenCd 5 or 6 are left out;
                    // other subjects keep them.
                    if (Operators.CompareString(clsGlobal.G_SubjectCd.ToString(), clsCst.教科コード.国語.ToID(), false) != 0 || (lstKantenrecord.CKantenCd != 5 && lstKantenrecord.CKantenCd != 6))
                    {
                        this.Controls.Find("lblKanten" + intKantenCnt.ToString(), true)[0].Visible = true;
                        this.Controls.Find("lblGaki" + intKantenCnt.ToString(), true)[0].Visible = true;
                        this.Controls.Find("lblNenkan" + intKantenCnt.ToString(), true)[0].Visible = true;
                        GraphPanel pnlGraph = (GraphPanel)this.Controls.Find("pnlGraph" + intKantenCnt.ToString(), true)[0];
                        pnlGraph.Visible = true;
                        this.Controls.Find("lblKanten" + intKantenCnt.ToString(), true)[0].Text = lstKantenrecord.KantenNm;
                        for (int intRow = 1; intRow <= 6; intRow++)
                        {
                            //学年
                            int intKenni = FirstNendo + intRow - 1;
                            // The grade headers are the same for every item, so they are written
                            // only during the first shown item; for example 2019 as first year
                            // gives "２年(2020年)" in column 2.
                            if (intKantenCnt == 1)
                            {
                                this.Controls.Find("lblNen" + intRow.ToString(), true)[0].Text = strGakunen[intRow - 1] + "(" + intKenni.ToString() + "年)";
                            }
                            foreach (SY_GAKI objSY_GAKIrecord in DBGlobal.G_SY.L_SY_GAKI.FindList(_MyGakiSei))
                            {
                                if (ztmpZN_JIDO != null)
                                {
                                    JD_RESULT objJD_RESULT = C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(intKenni, intRow, ztmpZN_JIDO.ManagementNo, objSY_GAKIrecord.Gaki, clsGlobal.G_SubjectCd, lstKantenrecord.KantenCd);
                                    // The panel indexer takes grade column and term number; -1 is
                                    // used for "no value" when no pupil is selected.
                                    pnlGraph[intRow, objSY_GAKIrecord.Gaki] = objJD_RESULT.TotatuRitu;
                                }
                                else
                                {
                                    pnlGraph[intRow, objSY_GAKIrecord.Gaki] = -1;
                                }
                            }
                            //年間
                            if (ztmpZN_JIDO != null)
                            {
                                JD_RESULT objJD_RESULT = C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(intKenni, intRow, ztmpZN_JIDO.ManagementNo, 9, clsGlobal.G_SubjectCd, lstKantenrecord.KantenCd);
                                // The yearly value (term code 9) goes through set_Nenkan rather
                                // than the term indexer.
                                pnlGraph.set_Nenkan(intRow, objJD_RESULT.TotatuRitu);
                            }
                            else
                            {
                                pnlGraph.set_Nenkan(intRow, -1);
                            }

                        }
                        // The image is built only after all 6 × (terms + yearly) values are set,
                        // then the panel is refreshed to show it.
                        pnlGraph.CreateImage();
                        pnlGraph.Visible = true;
                        pnlGraph.Refresh();
                        intKantenCnt += 1;
                    }
                }
            }
            // Hides the rows left unused; with three shown items the counter ends at 4, so rows 4
            // and 5 are hidden.
            for (int intBlankCnt = intKantenCnt; intBlankCnt <= 5; intBlankCnt++)
            {
                this.Controls.Find("lblKanten" + intBlankCnt.ToString(), true)[0].Visible = false;
                this.Controls.Find("lblGaki" + intBlankCnt.ToString(), true)[0].Visible = false;
                this.Controls.Find("lblNenkan" + intBlankCnt.ToString(), true)[0].Visible = false;
                this.Controls.Find("pnlGraph" + intBlankCnt.ToString(), true)[0].Visible = false;
            }

            // Focus returns to the pupil list so the user can keep moving through pupils with the
            // keyboard.
            lstJido.Focus();
        }

        //============================================================================================================
        //機　　能： 受持名簿リストボックス部をセットする
        //
        //引　　数：  なし
        //
        //戻 り 値：  なし
        //
        //============================================================================================================
        private void SetJidoList()
        {
            // The class is read from the combo item's Kumi property by late binding, because
            // SelectedItem is typed as object here.
            List<ZN_JIDO> lstJido = C_ZN.L_ZN_JIDO.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue, Conversions.ToString(NewLateBinding.LateGet(cmbKumi.SelectedItem, null, "Kumi", new object[0], null, null, null)));

            // An in-place exchange sort by roll number, ascending; for each position, later pupils
            // with a smaller MeiboNo are swapped forward.
            for (int intIndex = 0; intIndex <= lstJido.Count - 1; intIndex++)
            {
                for (int intIndex2 = intIndex + 1; intIndex2 <= lstJido.Count - 1; intIndex2++)
                {
                    ZN_JIDO objZN_JIDO_Index = lstJido[intIndex];
                    ZN_JIDO objZN_JIDO_Index2 = lstJido[intIndex2];
                    if (objZN_JIDO_Index.MeiboNo > objZN_JIDO_Index2.MeiboNo)
                    {
                        lstJido[intIndex] = objZN_JIDO_Index2;
                        lstJido[intIndex2] = objZN_JIDO_Index;
                    }
                }
            }
            this.lstJido.Items.Clear();
            foreach (ZN_JIDO objZN_JIDO in lstJido)
            {
                // Pupils flagged DelFlg = 1 by MakeupSeisekiSuii are kept in data but not listed.
                if (objZN_JIDO.DelFlg != 1)
                {
                    this.lstJido.Items.Add(objZN_JIDO); 
                }
            }
            if (this.lstJido.Items.Count > 0)
            {
                // Selecting the first pupil raises SelectedIndexChanged, which runs ProcSearch
                // unless _LoadFlag is set; an empty list leaves the graphs as they are.
                this.lstJido.SelectedIndex = 0;
            }
        }

        //============================================================================================================
        //機　　能： 学期名セットする
        //
        //引　　数：  なし
        //
        //戻 り 値：  なし
        //
        //============================================================================================================
        private void SetGakiName()
        {
            // Each of the six grade columns has three term labels named lblGaki{grade}{term}, such
            // as lblGaki23 for grade 2, term 3.
            for (int intRow = 1; intRow <= 6; intRow++)
            {
                //学期のUIパーツ
                Label lblGaki1_1 = (Label)this.Controls.Find("lblGaki" + intRow.ToString() + "1", true)[0];
                Label lblGaki1_2 = (Label)this.Controls.Find("lblGaki" + intRow.ToString() + "2", true)[0];
                Label lblGaki1_3 = (Label)this.Controls.Find("lblGaki" + intRow.ToString() + "3", true)[0];
                // Cleared first so that a term system with fewer than three terms leaves the spare
                // labels blank.
                lblGaki1_1.Text = string.Empty;
                lblGaki1_2.Text = string.Empty;
                lblGaki1_3.Text = string.Empty;
                List<SY_GAKI> lstSY_GAKI = DBGlobal.G_SY.L_SY_GAKI.FindList(_MyGakiSei);
                for (int intIdx = 0; intIdx <= lstSY_GAKI.Count - 1; intIdx++)
                {
                    switch (intIdx)
                    {
                        case 0:
                            // Only the first character of the term name fits the 44-pixel header
                            // cell.
                            lblGaki1_1.Text = lstSY_GAKI[intIdx].NmGaki.Substring(0, 1);
                            break;
                        case 1:
                            lblGaki1_2.Text = lstSY_GAKI[intIdx].NmGaki.Substring(0, 1);
                            break;
                        case 2:
                            lblGaki1_3.Text = lstSY_GAKI[intIdx].NmGaki.Substring(0, 1);
                            break;
                        // Terms beyond the third have no header label and are ignored.
                        default:
                            break;
                    }
                }
            }
        }

        //============================================================================================================
        //機　　能： 印刷処理
        //               
        //引　　数： なし
        //
        //戻 り 値： なし
        //
        //
        //============================================================================================================
        private void ProcPrint()
        {
            using (F_WhereSuiiSheet objFrm = new F_WhereSuiiSheet())
            {
                // The selection dialog receives every stored pupil of the year/grade/class; it
                // returns either "selected pupil only" or a roll number range.
                objFrm.L_ZN_JIDO = C_ZN.L_ZN_JIDO.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue, Conversions.ToString(NewLateBinding.LateGet(cmbKumi.SelectedItem, null, "Kumi", new object[0], null, null, null)));
                objFrm.PrintMode = true;
                // With no pupils the dialog is not shown at all.
                if (objFrm.L_ZN_JIDO.Count == 0)
                {
                    return;
                }
                if (objFrm.ShowDialog() == DialogResult.Cancel)
                {
                    return;
                }

                // The table is disposed when the viewer closes, since ShowDialog blocks until
                // then.
                using (DataTable objRptDt = GetPrintDataSet(objFrm))
                {
                    R_SeisekiSuiiSheet objRpt = new R_SeisekiSuiiSheet();
                    objRpt.DataSource = objRptDt;
                    using (ComViewer objViewer = new ComViewer())
                    {
                        objViewer.Title = this.Title + this.SubTitle;
                        objViewer.Report = objRpt;
                        objViewer.ShowDialog();
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Builds one report row per chosen pupil. Columns: name, title, six grade headers and
        /// three term headers. Then, for each of 5 item slots, a name plus strHyoka/intValue
        /// columns for every grade and term code 1, 2, 3 and 9. That totals 11 + 5 × 49 = 256
        /// columns. "intValue239" is slot 2, grade 3, yearly.
        /// </summary>
        private DataTable GetPrintDataSet(F_WhereSuiiSheet objFrm)
        {
            DataTable tblHeader = new DataTable();
            tblHeader.Columns.Add("strName", typeof(string));
            tblHeader.Columns.Add("strTitle", typeof(string));
            tblHeader.Columns.Add("strGakunen1", typeof(string));
            tblHeader.Columns.Add("strGakunen2", typeof(string));
            tblHeader.Columns.Add("strGakunen3", typeof(string));
            tblHeader.Columns.Add("strGakunen4", typeof(string));
            tblHeader.Columns.Add("strGakunen5", typeof(string));
            tblHeader.Columns.Add("strGakunen6", typeof(string));
            tblHeader.Columns.Add("strGaki1", typeof(string));
            tblHeader.Columns.Add("strGaki2", typeof(string));
            tblHeader.Columns.Add("strGaki3", typeof(string));

            for (int intKantenCnt = 1; intKantenCnt <= 5; intKantenCnt++)
            {
                tblHeader.Columns.Add("strKanten" + intKantenCnt.ToString(), typeof(string));

                for (int intRow = 1; intRow <= 6; intRow++)
                {
                    foreach (int intGaki in new int[] { 1, 2, 3, 9 })
                    {
                        tblHeader.Columns.Add("strHyoka" + intKantenCnt.ToString() + intRow.ToString() + intGaki.ToString(), typeof(string));
                        tblHeader.Columns.Add("intValue" + intKantenCnt.ToString() + intRow.ToString() + intGaki.ToString(), typeof(string));
                    }
                }
            }
            int[] GakiArray = new int[] { 1, 2, 3, 9 };
            foreach (ZN_JIDO objZN_JIDO in objFrm.L_ZN_JIDO)
            {
                if (objFrm.SelectedJidoOnly)
                {
                    // Compares by reference with the list's selected item, which works because the
                    // list holds the same ZN_JIDO objects that the dialog received.
                    if (objZN_JIDO != lstJido.Items[lstJido.SelectedIndex])
                    {
                        continue;
                    }
                }
                else
                {
                    // The range is inclusive; MinMeiboNo 3 and MaxMeiboNo 5 keep roll numbers 3, 4
                    // and 5.
                    if (objZN_JIDO.MeiboNo < objFrm.MinMeiboNo || objZN_JIDO.MeiboNo > objFrm.MaxMeiboNo)
                    {
                        continue;
                    }
                }
                {
                    DataRow dr = tblHeader.NewRow();

                    for (int intRow = 1; intRow <= 6; intRow++)
                    {
                        Label lblNen = (Label)this.Controls.Find("lblNen" + intRow.ToString(), true)[0];
                        // Grade headers are copied from the screen labels, so they show the years
                        // set by the last ProcSearch.
                        dr["strGakunen" + intRow.ToString()] = lblNen.Text;
                    }
                    for (int intIdx = 1; intIdx <= 3; intIdx++)
                    {
                        // Term headers are taken from the first grade column; all six columns
                        // carry the same names from SetGakiName.
                        Label lblGaki = (Label)this.Controls.Find("lblGaki1" + intIdx.ToString(), true)[0];
                        dr["strGaki" + intIdx.ToString()] = lblGaki.Text;
                    }
                    {
                        SY_SUBJECT objSY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(clsGlobal.G_SubjectCd);
                        dr["strTitle"] = "【" + objSY_SUBJECT.SubjectNm + "】";
                    }
                    // Reads like the year text, a full-width space, then "3 年 2 組 12 番" and the
                    // name, using the attendance number Syuseki rather than MeiboNo.
                    dr["strName"] = ((ComHimaCombobox)cmbNendo).Text + "　" + string.Format("{0} 年 {1} 組 {2} 番 {3}", cmbNen.SelectedValue.ToString(), NewLateBinding.LateGet(cmbKumi.SelectedItem, null, "Kumi", new object[0], null, null, null), objZN_JIDO.Syuseki.ToString(), objZN_JIDO.Name);
                    List<SY_KANTEN> lstKanten = null;
                    if (cmbNendo.SelectedValue < 2020)
                    {
                        lstKanten = DBGlobal.G_SY.L_SY_KANTEN.FindOldKanten(clsGlobal.G_SubjectCd);
                    }
                    else
                    {
                        lstKanten = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(clsGlobal.G_SubjectCd, true, true);
                    }

                    SY_KANTEN objSySobaKanten = new SY_KANTEN();
                    objSySobaKanten.KantenNm = "総合";
                    objSySobaKanten.PKantenCd = 0;
                    objSySobaKanten.CKantenCd = 99;
                    lstKanten.Add(objSySobaKanten);

                    int intKantenCnt = 1;
                    // The slot numbering repeats ProcSearch's filter, so report slot n shows the
                    // same item as screen row n.
                    foreach (SY_KANTEN lstKantenrecord in lstKanten)
                    {
                        if (lstKantenrecord.PKantenCd != 0 || lstKantenrecord.CKantenCd != 0)
                        {
                            if (Operators.CompareString(clsGlobal.G_SubjectCd.ToString(), clsCst.教科コード.国語.ToID(), false) != 0 || (lstKantenrecord.CKantenCd != 5 && lstKantenrecord.CKantenCd != 6))
                            {
                                dr["strKanten" + intKantenCnt.ToString()] = lstKantenrecord.KantenNm;
                                for (int intRow = 1; intRow <= 6; intRow++)
                                {
                                    //学年
                                    int intKenni = FirstNendo + intRow - 1;
                                    for (int intIdx = 1; intIdx <= 3; intIdx++)
                                    {
                                        if (GakiArray[intIdx - 1] != 9)
                                        {
                                            SY_GAKI objSY_GAKIrecord = DBGlobal.G_SY.L_SY_GAKI.FindData(_MyGakiSei, GakiArray[intIdx - 1]);
                                            // A term code that the term system does not have
                                            // (FindData returns Gaki -1) is skipped, leaving its
                                            // columns empty.
                                            if (objSY_GAKIrecord.Gaki == -1)
                                            {
                                                continue;
                                            }
                                        }
                                        //学期
                                        JD_RESULT objJD_RESULT = C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(intKenni, intRow, objZN_JIDO.ManagementNo, GakiArray[intIdx - 1], clsGlobal.G_SubjectCd, lstKantenrecord.KantenCd);
                                        // Missing figures (-1) are not written, so the cell stays
                                        // DBNull and prints blank rather than as -1.
                                        if (objJD_RESULT.TotatuRitu != -1)
                                        {
                                            dr["intValue" + intKantenCnt.ToString() + intRow.ToString() + GakiArray[intIdx - 1].ToString()] = objJD_RESULT.TotatuRitu;
                                        }
                                    }
                                    //年間
                                    {
                                        JD_RESULT objJD_RESULT = C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(intKenni, intRow, objZN_JIDO.ManagementNo, 9, clsGlobal.G_SubjectCd, lstKantenrecord.KantenCd);
                                        if (objJD_RESULT.TotatuRitu != -1)
                                        {
                                            dr["intValue" + intKantenCnt.ToString() + intRow.ToString() + "9"] = objJD_RESULT.TotatuRitu;
                                        }
                                    }
                                }
                                // Advanced only for items that passed both filters, which keeps
                                // columns from skipping slots.
                                intKantenCnt += 1;
                            }
                        }
                    }
                    tblHeader.Rows.Add(dr);
                }
            }
            return tblHeader;
        }

        //============================================================================================================
        //機　　能： Excel処理
        //               
        //引　　数： なし
        //
        //戻 り 値： なし
        //
        //
        //============================================================================================================
        private void ProcExcel()
        {
            using (F_WhereSuiiSheet objFrm = new F_WhereSuiiSheet())
            {
                objFrm.L_ZN_JIDO = C_ZN.L_ZN_JIDO.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue, Conversions.ToString(NewLateBinding.LateGet(cmbKumi.SelectedItem, null, "Kumi", new object[0], null, null, null)));
                objFrm.PrintMode = false;
                if (objFrm.L_ZN_JIDO.Count == 0)
                {
                    return;
                }
                if (objFrm.ShowDialog() == DialogResult.Cancel)
                {
                    return;
                }

                // Default file name starts with the grade, "年", the class text and an underscore,
                // then EXL_SAVE_FILE.
                string strTmpDir = Conversions.ToString(_Nen) + "年" + ((ComHimaCombobox)cmbKumi).Text + @"_";

                string strFileName = string.Empty;

                string initName = strTmpDir + EXL_SAVE_FILE;

                // An empty result is treated as the user cancelling; nothing is written and no
                // message is shown.
                strFileName = clsUtil.ExcelSaveFileDialog(this, EXL_TMP_FILE, initName);
                if (!string.IsNullOrEmpty(strFileName))
                {
                    MakeExcelFile(strFileName, objFrm);
                    clsMsg.ShowMessage(this, clsMsg.メッセージID.M116_ファイル保存完了);
                }
            }
        }


        /// <summary>
        /// Writes one sheet per chosen pupil by copying sheet 0, filling headers and values, then
        /// deleting the template sheet. MoveDataLabel is attached to UpdateWorkbook only for the
        /// duration of this method.
        /// </summary>
        private void MakeExcelFile(string strExcelName, F_WhereSuiiSheet objFrm)
        {
            XlsCreator1.UpdateWorkbook += MoveDataLabel;
            int intKantenRow = 0;
            int intHyokaRow = 0;
            string Title = "出力日:";
            string strInputDate = string.Empty;
            string strTitle = string.Empty;

            DateTime Now = DateTime.Now;
            // Shown in V1 as "出力日:" followed by the date in yyyy/MM/dd form.
            strInputDate = Title + Now.ToString("yyyy/MM/dd");

            SY_SUBJECT objMySy = DBGlobal.G_SY.L_SY_SUBJECT.FindData(clsGlobal.G_SubjectCd);

            List<SY_KANTEN> lstKanten = null;

            // Must match the item choice in ProcSearch and GetPrintDataSet, or sheet blocks would
            // not line up with the screen.
            if (cmbNendo.SelectedValue < 2020)
            {
                lstKanten = DBGlobal.G_SY.L_SY_KANTEN.FindOldKanten(clsGlobal.G_SubjectCd);
            }
            else
            {
                lstKanten = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(clsGlobal.G_SubjectCd, true, true);
            }


            SY_KANTEN objSySobaKanten = new SY_KANTEN();
            objSySobaKanten.KantenNm = "総合";
            objSySobaKanten.PKantenCd = 0;
            objSySobaKanten.CKantenCd = 99;
            lstKanten.Add(objSySobaKanten);

            int[] GakiArray = new int[] { 1, 2, 3, 9 };

            var lclXlsCreator = XlsCreator1;
            lclXlsCreator.OpenBook(strExcelName);

            foreach (ZN_JIDO objZN_JIDO in objFrm.L_ZN_JIDO)
            {
                if (objFrm.SelectedJidoOnly)
                {
                    if (objZN_JIDO != lstJido.Items[lstJido.SelectedIndex])
                    {
                        continue;
                    }
                }
                else
                {
                    if (objZN_JIDO.MeiboNo < objFrm.MinMeiboNo || objZN_JIDO.MeiboNo > objFrm.MaxMeiboNo)
                    {
                        continue;
                    }
                }

                strTitle = ((ComHimaCombobox)cmbNendo).Text + "　" + string.Format("{0} 年 {1} 組 {2} 番 {3}", cmbNen.SelectedValue.ToString(), NewLateBinding.LateGet(cmbKumi.SelectedItem, null, "Kumi", new object[0], null, null, null), objZN_JIDO.Syuseki.ToString(), objZN_JIDO.Name);
                string strTmpName = Conversions.ToString(objZN_JIDO.MeiboNo) + objZN_JIDO.Name;
                {
                    // Copies sheet 0 to the end under roll number plus name, for example "12"
                    // followed by the pupil's name. The new sheet is then selected by that name,
                    // so two pupils with the same roll number and name would clash.
                    lclXlsCreator.CopySheet(0, lclXlsCreator.SheetCount, strTmpName);
                    lclXlsCreator.SheetNo = lclXlsCreator.SheetNo2(strTmpName);

                    lclXlsCreator.Cell("L1").Value = strTitle;
                    lclXlsCreator.Cell("F1").Value = "【" + objMySy.SubjectNm + "】";
                    lclXlsCreator.Cell("V1").Value = strInputDate;
                    lclXlsCreator.Cell("V1").Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right;

                    for (int intRow = 1; intRow <= 6; intRow++)
                    {
                        Label lblNen = (Label)this.Controls.Find("lblNen" + intRow.ToString(), true)[0];
                        // Grade header columns step by three starting at D: grade 1 goes to row 3
                        // column 4, grade 6 to column 19.
                        int intNen_colCnt = (intRow - 1) * 3 + 4;
                        lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(3, intNen_colCnt)).Value = lblNen.Text;

                        for (int intIdx = 1; intIdx <= 3; intIdx++)
                        {
                            Label lblGaki = (Label)this.Controls.Find("lblGaki" + intRow.ToString() + intIdx.ToString(), true)[0];
                            // Term headers sit in row 4 beneath their grade; grade 2 term 1 lands
                            // in column 7.
                            int intGaki_colCnt = (intRow - 1) * 3 + intIdx + 3;
                            lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(4, intGaki_colCnt)).Value = lblGaki.Text;
                        }
                    }
                    // First item block starts at row 6, with its yearly row at 13; each further
                    // item moves both down 11 rows.
                    intKantenRow = 6;
                    intHyokaRow = 13;
                    foreach (SY_KANTEN lstKantenrecord in lstKanten)
                    {
                        if (lstKantenrecord.PKantenCd != 0 || lstKantenrecord.CKantenCd != 0)
                        {
                            if (Operators.CompareString(clsGlobal.G_SubjectCd.ToString(), clsCst.教科コード.国語.ToID(), false) != 0 || (lstKantenrecord.CKantenCd != 5 && lstKantenrecord.CKantenCd != 6))
                            {
                                // Term values run along the item row from column 4, three per
                                // grade; yearly values run along the yearly row from column 4, one
                                // per grade, covering columns 4 to 9.
                                int intnenkan_colcnt = 4;
                                int intnenkanRow = 4;
                                lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(intKantenRow, 2)).Value = lstKantenrecord.KantenNm;
                                for (int intRow = 1; intRow <= 6; intRow++)
                                {
                                    int intKenni = FirstNendo + intRow - 1;

                                    foreach (int intGaki in GakiArray)
                                    {
                                        if (intGaki != 9)
                                        {
                                            SY_GAKI objSY_GAKIrecord = DBGlobal.G_SY.L_SY_GAKI.FindData(_MyGakiSei, intGaki);
                                            if (objSY_GAKIrecord.Gaki == -1)
                                            {
                                                // The column still advances for a term the term
                                                // system lacks, so later values stay under their
                                                // grade headers.
                                                intnenkan_colcnt += 1;
                                                continue;
                                            }
                                        }
                                        JD_RESULT objJD_RESULT = C_ZN.L_ZN_JIDO_SEISEKI.GetHyoka(intKenni, intRow, objZN_JIDO.ManagementNo, intGaki, clsGlobal.G_SubjectCd, lstKantenrecord.KantenCd);
                                        if (intGaki != 9)
                                        {
                                            // Missing figures (-1) are skipped but the column
                                            // still advances, leaving an empty cell in place.
                                            if (objJD_RESULT.TotatuRitu != -1)
                                            {
                                                lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(intKantenRow, intnenkan_colcnt)).Value = objJD_RESULT.TotatuRitu;
                                                lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(intKantenRow, intnenkan_colcnt)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center;
                                            }
                                            intnenkan_colcnt += 1;
                                        }
                                        else
                                        {
                                            if (objJD_RESULT.TotatuRitu != -1)
                                            {
                                                lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(intHyokaRow, intnenkanRow)).Value = objJD_RESULT.TotatuRitu;
                                                lclXlsCreator.Cell(clsUtil.ExlR1C1ToA1(intHyokaRow, intnenkanRow)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center;
                                            }
                                            intnenkanRow += 1;
                                        }
                                    }
                                }
                                intKantenRow = intKantenRow + 11;
                                intHyokaRow = intHyokaRow + 11;
                            }
                        }
                    }
                }
            }

            // The template sheet named 雛形 is deleted after all copies are made; ActiveSheet 0 then
            // points at the first pupil sheet.
            lclXlsCreator.DeleteSheet(lclXlsCreator.SheetNo2("雛形"));
            lclXlsCreator.ActiveSheet = 0;

            lclXlsCreator.CloseBook(true);
            lclXlsCreator = null;
            // Detached here so that later Excel work by this component does not run MoveDataLabel
            // again.
            XlsCreator1.UpdateWorkbook -= MoveDataLabel;
        }

        /// <summary>
        /// Works on the Excel workbook through interop. On every sheet it unprotects the sheet and
        /// looks up charts Graph1 to Graph5. It moves each data label of the first series up when
        /// the value is 50 or below and down otherwise, then saves the workbook.
        /// </summary>
        private void MoveDataLabel(Microsoft.Office.Interop.Excel.Workbook xlsBook, object[] AppParams)
        {
            Microsoft.Office.Interop.Excel.Sheets xlsSheets = null;
            Microsoft.Office.Interop.Excel.ChartObject xlsChart = null;
            xlsSheets = xlsBook.Worksheets;

            for (int intSheet = 1; intSheet <= xlsSheets.Count; intSheet++)
            {
                var xlsSheet = (Microsoft.Office.Interop.Excel.Worksheet)xlsSheets.get_Item(intSheet);
                xlsSheet.Activate();
                // Sheets are unprotected before their charts are changed; protection is not
                // restored afterwards.
                xlsSheet.Unprotect();
                xlsChart = null;
                for (int intCnt = 1; intCnt <= 5; intCnt++)
                {
                    xlsChart = (Microsoft.Office.Interop.Excel.ChartObject)xlsSheet.ChartObjects("Graph" + intCnt);
                    xlsChart.Activate();
                    Microsoft.Office.Interop.Excel.SeriesCollection xlsSeriesColl = (Microsoft.Office.Interop.Excel.SeriesCollection)xlsChart.Chart.SeriesCollection();
                    Microsoft.Office.Interop.Excel.Points xlsPoints = (Microsoft.Office.Interop.Excel.Points)xlsSeriesColl.Item(1).Points();
                    for (int intCnt2 = 1; intCnt2 <= xlsPoints.Count; intCnt2++)
                    {
                        // Empty labels are skipped because Conversions.ToInteger cannot convert an
                        // empty string; a label "45" gets Top -2, a label "80" gets Top 11.
                        if (!string.IsNullOrEmpty(xlsPoints.Item(intCnt2).DataLabel.Text))
                        {
                            if (Conversions.ToInteger(xlsPoints.Item(intCnt2).DataLabel.Text) <= 50)
                            {
                                xlsPoints.Item(intCnt2).DataLabel.Top = -2;
                            }
                            else
                            {
                                xlsPoints.Item(intCnt2).DataLabel.Top = 11;
                            }
                        }

                    }
                    // Each COM wrapper is released in the loop so Excel objects are not held until
                    // garbage collection.
                    if (System.Runtime.InteropServices.Marshal.IsComObject(xlsPoints)) System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsPoints);
                    if (System.Runtime.InteropServices.Marshal.IsComObject(xlsSeriesColl)) System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSeriesColl);
                    if (System.Runtime.InteropServices.Marshal.IsComObject(xlsChart)) System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsChart);
                }
                if (System.Runtime.InteropServices.Marshal.IsComObject(xlsSheet)) System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheet);
            }

            // The first sheet is activated before saving so the file opens on it; Sheets is
            // indexed from 1.
            NewLateBinding.LateCall(xlsSheets[1], null, "Activate", new object[0], null, null, null, true);
            xlsBook.Save();
            if (System.Runtime.InteropServices.Marshal.IsComObject(xlsSheets)) System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheets);
        }
        //被参照タイプの宣言
        private struct NENDO_NEN
        {
            public int Nendo;
            public int Nen;
        }
    }
}
