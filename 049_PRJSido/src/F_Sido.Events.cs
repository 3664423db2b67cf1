/*
 * Handles this form's buttons and rebuilds its report preview. Each edit button hides the form,
 * opens one sub-editor for the current student, reads back the student ID, reloads class and
 * teacher data from the database, and calls ProcSearch. Print and Excel open a condition dialog
 * set to the checked format and run ProcPrint or ProcExcel only on OK. ProcSearch picks a report
 * class from the format radio buttons and a stored teacher setting, runs it, keeps its pages in
 * _SidoPage1/_SidoPage2 and shows one page in the viewer. ModuleInitialize sets button visibility,
 * print defaults and the student list.
 */
using Microsoft.VisualBasic.CompilerServices;

namespace PRJ_Sido
{
    public partial class F_Sido : ComControl.ComHimaFormC
    {
        /// <summary>
        /// Shared click handler for the edit buttons; the sender's Name picks the editor. Each
        /// editor gets _JidoId and is shown modally with this form as owner. JidoId is read back
        /// after ShowDialog returns and before the using block disposes the editor. The returned ID
        /// then becomes the list selection during the refresh below. If the sender matches no case,
        /// id stays empty and no editor opens, but the refresh still runs.
        /// </summary>
        private void btnEdit_Click(object sender, global::System.EventArgs e)
        {
            // ** 画面非表示
            this.Hide();

            // ** 反映用変数
            var id = string.Empty;

            // ** 各評定編で登録した対象者・教科免除対象者・学級活動対象者・生活科免除対象者をもらう **
            switch (((global::ComControl.ComHimaButton)sender).Name)
            {
                // Each case binds the switch value to a variable and compares it with one button's
                // Name in its when clause; cases are tested in order and the first match runs.
                case var @case when @case == this.btnEditGak.Name:
                    {
                        // ********** 評定 **********
                        using (var f = new global::PRJ_HyoteiHen.F_HyoteiHen())
                        {
                            // The ID goes in before ShowDialog, and the value read back afterwards
                            // may differ if the editor changed its current student.
                            f.JidoId = this._JidoId; // ** 児童ID引き渡し
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }

                case var case1 when case1 == this.btnEditSou.Name:
                    {
                        // ********** 総合所見 **********
                        using (var f = new global::PRJ_Sougou.F_Sougou())
                        {
                            f.JidoId = this._JidoId;  // ** 児童ID引き渡し
                            // The launch mode has to be set before ShowDialog, because the dialog
                            // runs to completion inside that call.
                            f.KidoModeKbn = global::PRJ_Sougou.F_Sougou.KidoMode.総合所見;
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }

                case var case2 when case2 == this.btnEditGai.Name:
                    {
                        // ********** 外国語活動観点別評価 **********
                        using (var f = new global::PRJ_English.F_English())
                        {
                            f.JidoId = this._JidoId;
                            f.KidoModeKbn = global::PRJ_English.F_English.KidoMode.文;
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }

                // F_Syoken serves two buttons; only ExecMode tells them apart: 道徳 here and 総合所見
                // for btnEditSkn below.
                case var case3 when case3 == this.btnEditDtk.Name:
                    {
                        // ********** 道徳 **********
                        using (var f = new F_Syoken())
                        {
                            f.JidoId = this._JidoId;  // ** 児童ID引き渡し
                            f.ExecMode = F_Syoken.起動モード.道徳;
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }

                case var case4 when case4 == this.btnEditTok.Name:
                    {
                        // ********** 特活 **********
                        using (var f = new global::PRJ_JidouKatsudo.F_JIDOU_KATSUDO())
                        {
                            f.JidoId = this._JidoId;  // ** 児童ID引き渡し
                            f.ExecMode = global::PRJ_JidouKatsudo.F_JIDOU_KATSUDO.起動モード.所見;
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }

                // Same editor class as the 道徳 case, opened in 総合所見 mode.
                case var case5 when case5 == this.btnEditSkn.Name:
                    {
                        // ********** 総合的な学習の時間 **********
                        using (var f = new F_Syoken())
                        {
                            f.JidoId = this._JidoId;  // ** 児童ID引き渡し
                            f.ExecMode = F_Syoken.起動モード.総合所見;
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }
                // This editor also receives the base C_TCN and C_CL objects, so it works on the
                // same instances this form holds rather than loading its own.
                case var case6 when case6 == this.btnKyoka.Name:
                    {
                        // ********** 教科  **********
                        using (var f = new F_KyokaSyoken())
                        {
                            // C_TCN and C_CL are assigned before JidoId and ShowDialog, so the
                            // editor has both when it opens.
                            f.C_TCN = base.C_TCN;
                            f.C_CL = base.C_CL;
                            f.JidoId = this._JidoId;  // ** 児童ID引き渡し
                            f.ShowDialog(this);
                            id = f.JidoId;
                        }

                        break;
                    }
            }

            // ** 各評定編で登録した対象者・教科免除対象者・学級活動対象者・生活科免除対象者～反映 **
            try
            {
                // _LoadFlag stays raised through the combo-box assignments and the reload, and the
                // outer finally clears it even if any of them throws.
                this._LoadFlag = true;
                // The class before syncing is kept so the student list is rebuilt only when the
                // class actually changes.
                string oldCls = this.cmbClass.SelectedValue;
                // Both combos are set from the shared globals rather than from their previous
                // selections.
                this.cmbClass.SelectedValue = ComShare.GL.clsGlobal.G_ClassId;
                this.cmbGaki.SelectedValue = ComShare.GL.clsGlobal.G_Gaki;
                try
                {
                    // Connect and DisConnect are paired through try/finally, so the connection is
                    // closed even when ProcNew or LoadData throws.
                    ComDB.DBGlobal.G_DB.Connect();
                    // Reloads teacher data for this form's menu number with IsLoad true, then
                    // reloads the class master for the global teacher and class.
                    base.C_TCN.ProcNew(this._MenuNo, ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_Nen, DataAccess: false, IsLoad: true);
                    base.C_CL.LoadData(ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_ClassId, this.MenuNo);
                }
                finally
                {
                    ComDB.DBGlobal.G_DB.DisConnect(true);
                }
                // CompareString with false does a binary comparison and returns 0 only for equal
                // strings; the VB runtime treats null and empty as equal here.
                if (Operators.CompareString(this.cmbClass.SelectedValue, oldCls, false) != 0)
                {
                    // Rebuilding the list before the assignment below means the returned ID is
                    // looked up in the new class's students.
                    this.SetListJido();
                }
                // The ID is written to the list first and _JidoId is then read back from the list,
                // so _JidoId holds what the list accepted, not just what the editor returned.
                this.lstJido.SelectedValue = id;
                this._JidoId = this.lstJido.SelectedValue;

                // ** 表示 **
                this.ProcSearch(ComControl.ComHimaFormB.画面表示理由.項数変更, null);
            }
            finally
            {
                // Show runs only after this try/finally completes normally.
                this._LoadFlag = false;
            }

            // ** 画面表示
            this.Show();
        }

        /// <summary>
        /// Opens F_Where in print mode with the class data and this form's print defaults. The
        /// result is captured inside the using block, because f is disposed when it ends. If no
        /// format radio button is checked, PrintMode keeps its default value.
        /// </summary>
        protected override void OnPrintButton()
        {
            // ** OK cancel
            var dialogResult = default(global::System.Windows.Forms.DialogResult);

            // The radio buttons are tested in order 1, 2, 3, 4 and only the first checked one sets
            // PrintMode.
            using (var f = new F_Where())
            {
                f.C_CL = base.C_CL;
                f.TC_PRINT_DEFAULT = this._TC_PRINT_DEFAULT;
                // The form's Name is the same key ModuleInitialize uses to look up
                // _TC_PRINT_DEFAULT.
                f.TC_PRINT_DEFAULT_NAME = this.Name;
                f.ExecMode = F_Where.起動モード.印刷;

                if (this.rdbYousiki1.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.様式１;
                }
                else if (this.rdbYousiki2.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.様式２;
                }
                else if (this.rdbYousiki3.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.抄本;
                }
                else if (this.rdbYousiki4.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.様式４;
                }
                f.JidoId = this._JidoId;

                dialogResult = f.ShowDialog(this);
            }

            // Cancel or any other result skips printing and the preview is left as it was.
            if (dialogResult == global::System.Windows.Forms.DialogResult.OK)
            {
                this.ProcPrint();
                // For 抄本 only, the preview is rebuilt through ProcSearch after printing; other
                // formats keep the current preview.
                if (this.rdbYousiki3.Checked)
                    this.ProcSearch(ComControl.ComHimaFormB.画面表示理由.項数変更, null);
            }
        }

        /// <summary>
        /// Same flow as OnPrintButton, except F_Where opens in Excel mode and ProcExcel runs on OK.
        /// </summary>
        protected override void OnExcelButton()
        {
            // ** OK Cancel
            var dialogResult = default(global::System.Windows.Forms.DialogResult);

            using (var f = new F_Where())
            {
                f.C_CL = base.C_CL;
                f.TC_PRINT_DEFAULT = this._TC_PRINT_DEFAULT;
                f.TC_PRINT_DEFAULT_NAME = this.Name;
                f.ExecMode = F_Where.起動モード.Excel;

                if (this.rdbYousiki1.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.様式１;
                }
                else if (this.rdbYousiki2.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.様式２;
                }
                else if (this.rdbYousiki3.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.抄本;
                }
                else if (this.rdbYousiki4.Checked)
                {
                    f.PrintMode = F_Where.印刷モード.様式４;
                }
                f.JidoId = this._JidoId;
                dialogResult = f.ShowDialog(this);
            }

            if (dialogResult == global::System.Windows.Forms.DialogResult.OK)
            {
                this.ProcExcel();
                // As in printing, only the 抄本 format re-runs ProcSearch after the export.
                if (this.rdbYousiki3.Checked == true)
                    this.ProcSearch(ComControl.ComHimaFormB.画面表示理由.項数変更, null);
            }
        }

        /// <summary>
        /// The result of ProcExecute is returned unchanged.
        /// </summary>
        protected override bool OnCloseButton()
        {
            return this.ProcExecute();
        }
        /// <summary>
        /// Opens the comments-to-Excel dialog with the shared teacher and class objects, in 評定端末
        /// mode with the three-viewpoint foreign language layout switched on. Nothing is read back,
        /// and no refresh follows.
        /// </summary>
        protected override void OnSyokenButton()
        {
            using (var f = new PRJ_Ayumi.F_SyokenExcel())
            {
                f.C_TCN = base.C_TCN;
                f.C_CL = base.C_CL;
                f.起動モード = PRJ_Ayumi.F_SyokenExcel.Enum起動モード.評定端末;
                f.外国語活動３観点形式 = true;
                f.ShowDialog(this);
            }
        }
        /// <summary>
        /// Runs the Excel read/write dialog for subject comments. It first requires ProcExecute to
        /// succeed, then reloads teacher and class data under the 児童情報出力 menu number instead of
        /// this form's own.
        /// </summary>
        private void btnExcelRW_Click()
        {
            // A false result from ProcExecute ends the method before any database access or
            // dialog.
            if (!this.ProcExecute())
                return;

            // 必要なクラスマスターだけ読込
            ComDB.DBGlobal.G_DB.Connect();
            // IsLoad is false here, whereas btnEdit_Click passes true for the same call.
            base.C_TCN.ProcNew(ComShare.CS.clsCst.メニューNO.児童情報出力, ComDB.DBGlobal.G_DB,
                                      ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, ComShare.GL.clsGlobal.G_TeacherId,
                                      ComShare.GL.clsGlobal.G_Nen, DataAccess: false, IsLoad: false);
            // ************ 学級マスター *************
            // ** 先生別
            base.C_CL.LoadData(ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_ClassId, ComShare.CS.clsCst.メニューNO.児童情報出力);
            // Connect and DisConnect run in sequence without try/finally here.
            ComDB.DBGlobal.G_DB.DisConnect(true);

            // ** 画面内容の読込
            using (var f = new PRJ_ExcelReadWrite.F_ReadWriteSelect())
            {
                // 1行枠フラグ
                ComTeacher.TC_PRINT_DEFAULT kyokaSyoken = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");

                // Selects the subject-comment data kind and hands over the freshly loaded teacher
                // and class objects and the current term.
                f.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.指導_教科所見;
                f.P_TCN = base.C_TCN;
                f.P_CL = base.C_CL;
                f.P_Gaki = ComShare.GL.clsGlobal.G_Gaki;
                f.P_HyoteiAuto = false;
                // S01 equal to "0" turns on the single-frame flag; any other value, including
                // empty, turns it off. ProcSearch reads the same SidoKyokaSyoken setting to choose
                // between the A4 landscape and portrait layouts.
                if (Operators.CompareString(kyokaSyoken.S01, "0", false) == 0)
                {
                    f.P_1Waku = true;
                }
                else
                {
                    f.P_1Waku = false;
                }
                // The preview is rebuilt only when the dialog returns OK and P_Result is true;
                // because of short-circuiting, P_Result is read only after OK.
                if (f.ShowDialog(this) == System.Windows.Forms.DialogResult.OK && f.P_Result)
                {
                    // 画面表示
                    this.ProcSearch(ComControl.ComHimaFormB.画面表示理由.項数変更, new object[] { });
                }
            }
        }
        /// <summary>
        /// Runs the form setup steps in order. The teacher category sets button visibility, the
        /// print defaults are loaded, the student list is filled, and the 抄本 option and the active
        /// format are set.
        /// </summary>
        protected override void ModuleInitialize()
        {
            // ********** 先生 **********
            if (Operators.CompareString(ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString(), ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.普通), false) == 0)
            {
                // For a teacher whose category ID matches 普通, the comment-list output flag is
                // cleared and the other editors, CSV export and data creation buttons are hidden.
                // btnEditGak remains visible.
                this.所見一覧出力ボタン = false;
                this.btnEditSou.Visible = false;
                this.btnEditGai.Visible = false;
                this.btnEditDtk.Visible = false;
                this.btnEditTok.Visible = false;
                this.btnEditSkn.Visible = false;
                this.btnCsvExp.Visible = false;
                this.btnDataCreate.Visible = false;
            }
            // btnKyoka is hidden for every teacher category.
            this.btnKyoka.Visible = false;
            // ** 先生設定
            this._TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(this.Name);

            // ** 先生印刷設定
            this.SetTC_PRINT_DEFAULT();

            // ** リストボックスの表示
            this.SetListJido();

            // ** 閲覧不可
            this.rdbYousiki3.Enabled = ComShare.GL.clsGlobal.G_Nen == 6;

            // ** Active要素
            this._ActiveYousiki = this.rdbYousiki1;
        }

        /// <summary>
        /// Rebuilds the preview for the checked format. Each branch builds its data with
        /// GetPrintDataN(false), runs the report, stores its first pages and shows only the page
        /// picked by rdbPage1 or rdbPage2. If a data table has zero rows, the method returns at
        /// once, so the toolbar trimming, zoom, ControlPage and focus steps are skipped as well.
        /// Any exception from the report block is swallowed and the method carries on with the
        /// toolbar.
        /// </summary>
        protected override void ProcSearch(ComControl.ComHimaFormB.画面表示理由 Reason, params object[] @params)
        {
            // ** コントロールの色替え
            ControlSyuseki();

            try
            {
                // The formats are tested in order 1 to 4; if none is checked, no report runs and
                // only the toolbar and page steps execute.
                if (this.rdbYousiki1.Checked)
                {
                    // For format 1, the foreign language setting's S01 equal to "0" selects
                    // R_SidoB; any other value selects the standard R_Sido.
                    var tc = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式();
                    if (Operators.CompareString(tc.S01, "0", false) == 0)
                    {
                        using (var rpt = new R_SidoB())
                        {
                            using (var dataSource = this.GetPrintData1(false))
                            {
                                if (dataSource.Rows.Count == 0)
                                    return;
                                // Term names come from the terms for the teacher's term system.
                                // Term numbers 1 to 3 fill the matching report slot, and any other
                                // number is ignored. For example, a two-term system sets only
                                // SetGakki1 and SetGakki2.
                                foreach (var sygaki in ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei))
                                {
                                    switch (sygaki.Gaki)
                                    {
                                        case 1:
                                            {
                                                rpt.SetGakki1 = sygaki.NmGaki;
                                                break;
                                            }

                                        case 2:
                                            {
                                                rpt.SetGakki2 = sygaki.NmGaki;
                                                break;
                                            }

                                        case 3:
                                            {
                                                rpt.SetGakki3 = sygaki.NmGaki;
                                                break;
                                            }
                                    }
                                }
                                rpt.SetGakisei = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei;
                                rpt.DataSource = dataSource;

                                // ** プレビュー
                                this._PreviewArpt = rpt;
                                // Run renders the report, and the pages are taken from its
                                // Document afterwards, so Run has to come first.
                                this._PreviewArpt.Run();

                                // ** ActiveReportのPageを格納
                                this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                                // Taking Pages[1] requires the report to produce at least two
                                // pages.
                                this._SidoPage2 = this._PreviewArpt.Document.Pages[1];

                                // ** PDF表示
                                this.rvwSido.Document.Pages.Clear();
                                this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                                this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                                if (rdbPage1.Checked)
                                {
                                    // ** ページ1
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                                }
                                else if (rdbPage2.Checked)
                                {
                                    // ** ページ2
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage2);
                                }
                            }
                        }
                    }
                    else
                    {
                        // ** 標準
                        using (var rpt = new R_Sido())
                        {
                            using (var dataSource = this.GetPrintData1(false))
                            {
                                if (dataSource.Rows.Count == 0)
                                    return;
                                // Same term-name mapping as the R_SidoB branch above.
                                foreach (var sygaki in ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei))
                                {
                                    switch (sygaki.Gaki)
                                    {
                                        case 1:
                                            {
                                                rpt.SetGakki1 = sygaki.NmGaki;
                                                break;
                                            }

                                        case 2:
                                            {
                                                rpt.SetGakki2 = sygaki.NmGaki;
                                                break;
                                            }

                                        case 3:
                                            {
                                                rpt.SetGakki3 = sygaki.NmGaki;
                                                break;
                                            }
                                    }
                                }
                                rpt.SetGakisei = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei;
                                rpt.DataSource = dataSource;

                                // ** プレビュー
                                this._PreviewArpt = rpt;
                                this._PreviewArpt.Run();

                                // ** ActiveReportのPageを格納
                                this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                                this._SidoPage2 = this._PreviewArpt.Document.Pages[1];

                                // ** PDF表示
                                this.rvwSido.Document.Pages.Clear();
                                this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                                this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                                if (rdbPage1.Checked)
                                {
                                    // ** ページ1
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                                }
                                else if (rdbPage2.Checked)
                                {
                                    // ** ページ2
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage2);
                                }
                            }
                        }
                    }
                }
                else if (this.rdbYousiki2.Checked)
                {
                    // Format 2 uses the same S01 test, choosing R_Sido2B for "0" and otherwise
                    // R_Sido2. No term names are set for these reports.
                    var tc = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式();
                    if (Operators.CompareString(tc.S01, "0", false) == 0)
                    {
                        using (var rpt = new R_Sido2B())
                        {
                            using (var dataSource = this.GetPrintData2(false))
                            {
                                if (dataSource.Rows.Count == 0)
                                    return;
                                rpt.DataSource = dataSource;

                                // ** プレビュー
                                this._PreviewArpt = rpt;
                                this._PreviewArpt.Run();
                                // ** ActiveReportのPageを格納
                                this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                                this._SidoPage2 = this._PreviewArpt.Document.Pages[1];

                                // ** PDF表示
                                this.rvwSido.Document.Pages.Clear();
                                this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                                this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                                if (rdbPage1.Checked)
                                {
                                    // ** ページ1
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                                }
                                else if (rdbPage2.Checked)
                                {
                                    // ** ページ2
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage2);
                                }
                            }
                        }
                    }
                    else
                    {
                        // ** 標準
                        using (var rpt = new R_Sido2())
                        {
                            using (var dataSource = this.GetPrintData2(false))
                            {
                                if (dataSource.Rows.Count == 0)
                                    return;
                                rpt.DataSource = dataSource;

                                // ** プレビュー
                                this._PreviewArpt = rpt;
                                this._PreviewArpt.Run();
                                // ** ActiveReportのPageを格納
                                this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                                this._SidoPage2 = this._PreviewArpt.Document.Pages[1];

                                // ** PDF表示
                                this.rvwSido.Document.Pages.Clear();
                                this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                                this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                                if (rdbPage1.Checked)
                                {
                                    // ** ページ1
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                                }
                                else if (rdbPage2.Checked)
                                {
                                    // ** ページ2
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage2);
                                }
                            }
                        }
                    }
                }
                else if (this.rdbYousiki3.Checked)
                {
                    // ********** 抄本 **********
                    using (var rpt = new R_Sido3())
                    {
                        // 抄本 keeps a single page. _SidoPage2 is set to null and page 1 is shown
                        // whatever page radio button is checked.
                        using (var dataSource = this.GetPrintData3(false))
                        {
                            if (dataSource.Rows.Count == 0)
                                return;
                            rpt.DataSource = dataSource;

                            // ** プレビュー
                            this._PreviewArpt = rpt;
                            this._PreviewArpt.Run();
                            // ** ActiveReportのPageを格納
                            this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                            // Other code that reads _SidoPage2 gets null after this format.
                            this._SidoPage2 = null;

                            // ** PDF表示
                            this.rvwSido.Document.Pages.Clear();
                            this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                            this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                            // *** 必ずページ1
                            this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                        }
                    }
                }
                else if (this.rdbYousiki4.Checked)
                {
                    // ********** 様式４(教科活動の状況) **********
                    var tc = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
                    // For format 4, S01 equal to "1" or null or empty selects the landscape
                    // R_Sido4B, and any other value, such as "0", selects the portrait R_Sido4.
                    if (Operators.CompareString(tc.S01, "1", false) == 0 || string.IsNullOrEmpty(tc.S01))
                    {
                        // ************ A4横 ************
                        using (var rpt = new R_Sido4B())
                        {
                            using (var dataSource = this.GetPrintData4(false))
                            {
                                if (dataSource.Rows.Count == 0)
                                    return;
                                rpt.DataSource = dataSource;

                                // ** プレビュー
                                this._PreviewArpt = rpt;
                                this._PreviewArpt.Run();
                                // ** ActiveReportのPageを格納
                                this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                                this._SidoPage2 = this._PreviewArpt.Document.Pages[1];

                                // ** PDF表示
                                this.rvwSido.Document.Pages.Clear();
                                this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                                this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                                if (rdbPage1.Checked)
                                {
                                    // ** ページ1
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                                }
                                else if (rdbPage2.Checked)
                                {
                                    // ** ページ2
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage2);
                                }
                            }
                        }
                    }
                    else
                    {
                        // ********** A4縦 **********
                        using (var rpt = new R_Sido4())
                        {
                            using (var dataSource = this.GetPrintData4(false))
                            {
                                if (dataSource.Rows.Count == 0)
                                    return;
                                rpt.DataSource = dataSource;

                                // ** プレビュー
                                this._PreviewArpt = rpt;
                                this._PreviewArpt.Run();
                                // ** ActiveReportのPageを格納
                                this._SidoPage1 = this._PreviewArpt.Document.Pages[0];
                                this._SidoPage2 = this._PreviewArpt.Document.Pages[1];

                                // ** PDF表示
                                this.rvwSido.Document.Pages.Clear();
                                this.rvwSido.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage;
                                this.rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

                                if (rdbPage1.Checked)
                                {
                                    // ** ページ1
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage1);
                                }
                                else if (rdbPage2.Checked)
                                {
                                    // ** ページ2
                                    this.rvwSido.Document.Pages.Insert(0, this._SidoPage2);
                                }
                            }
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                // *** エクセル帳票が存在しないのはエラー回避
                ProjectData.SetProjectError(ex);
                // SetProjectError records the exception in the VB runtime's error state and
                // ClearProjectError resets it at once. The exception is therefore discarded and
                // execution continues with the toolbar handling below.
                ProjectData.ClearProjectError();
            }

            // ****** プレビューの
            if (this.rvwSido.Toolbar.ToolStrip.Items.Count > 3)
            {
                // Trimming runs only while the toolbar has more than three items. After trimming,
                // three items remain, so later calls skip this block. The loop reads indices 39
                // down to 0, so the toolbar must have at least 40 items.
                global::System.Windows.Forms.ToolStripItem itemtest = null;
                global::System.Windows.Forms.ToolStripItem itemshow = null;
                global::System.Windows.Forms.ToolStripItem itemsave = null;
                // Going from high indices to low, each RemoveAt leaves the lower indices,
                // including 8, 9 and 10, still pointing at their original items.
                for (int i = 39; i >= 0; i--)
                {
                    // ** メール送信
                    if (i == 10)
                    {
                        itemtest = this.rvwSido.Toolbar.ToolStrip.Items[10];
                    }
                    // ** 印刷
                    else if (i == 9)
                    {
                        itemshow = this.rvwSido.Toolbar.ToolStrip.Items[9];
                    }
                    // ** 保存
                    else if (i == 8)
                    {
                        itemsave = this.rvwSido.Toolbar.ToolStrip.Items[8];
                    }
                    else
                    {
                        this.rvwSido.Toolbar.ToolStrip.Items.RemoveAt(i);
                    }
                }
                // The three saved items are inserted at positions 2, 1 and 0, in that order.
                this.rvwSido.Toolbar.ToolStrip.Items.Insert(2, itemtest);
                this.rvwSido.Toolbar.ToolStrip.Items.Insert(1, itemshow);
                this.rvwSido.Toolbar.ToolStrip.Items.Insert(0, itemsave);
            }

            // The cast on the following line requires toolbar item 2 to be a ToolStripComboBox,
            // and index 8 must exist in its list.
            this.rvwSido.ReportViewer.Zoom = -1f;
            ((global::System.Windows.Forms.ToolStripComboBox)this.rvwSido.Toolbar.ToolStrip.Items[2]).SelectedIndex = 8;

            // ** 表示ページ用
            this.ControlPage();
            // ** 児童リスト
            this.lstJido.Focus();
        }
    }
}
