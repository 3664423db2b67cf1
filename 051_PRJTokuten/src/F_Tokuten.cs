/*
 * Imports CLIP scoring-system CSV output into the current unit's per-subquestion score records,
 * and keeps the score grid's derived values in step as cells are edited, pasted or filled. The
 * import runs in stages: header checks, row parsing filtered by sheet code and class roster,
 * validation of the attitude column, marking of existing subquestion records, writing of new
 * scores and grades, recomputing test totals, and one transactional save before the grid is
 * re-searched. GetNyuJun gives each subquestion an input order by drawing down a shared list of
 * viewpoint point budgets. The grid handlers share one recompute chain: absence handling,
 * SetGengo, class averages, row totals, then the class average of totals.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Printing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using ComLib;
using ComTangen;
using ComClass;
using ComShare;
using ComDB;
using ComTeacher;
using ComReport;
using ComDialog;
using GL = ComShare.GL;

namespace PRJ_Tokuten
{
public partial class F_Tokuten : ComControl.ComHimaFormC
{
        #region "クリップ取込み"

        /// <summary>
        /// Returns early, without touching any score record, when the unit has no subquestions,
        /// when no subquestion has a sheet code, when the file dialog is cancelled, when the header
        /// is too short, when no row matches the unit, or when no row's child is in the class.
        /// Every score change before the save is made on the in-memory lists in C_CL and C_TCN, so
        /// these early exits leave the database untouched.
        /// </summary>
        private void btnReadClip_Click(object sender, System.EventArgs e)
        {
            int i, j;
            var lstFxSyosetsumon = new List<FX_SYOSETSUMON>();
            ComTangen.LIST_FX_TANGEN L_FX_TANGEN;
            // This connection is held only while the subquestion and unit lists are loaded; all
            // later lookups on those lists run after it is closed.
            var DB = new ComLib.DB.clsDB();
            try
            {
                DB.Connect(GL.Path.P_FixPass, false);
                _L_FX_SYOSETSUMON = new LIST_FX_SYOSETSUMON(DB);
                L_FX_TANGEN = new ComTangen.LIST_FX_TANGEN(DB, ComShare.GL.clsGlobal.G_Nen);
            }
            finally
            {
                DB.DisConnect(true);
            }

            // Subquestions are looked up with the unit code of _TC_TANGEN here, but later steps
            // filter by _TangenCd.
            lstFxSyosetsumon = _L_FX_SYOSETSUMON.FindList(ComShare.GL.clsGlobal.G_Nendo, _TC_TANGEN.TangenCd);

            if (lstFxSyosetsumon.Count == 0)
            {
                //更新がありません。
                using (var objVersionUp = new F_VersionUp())
                {

                    objVersionUp.P_小設問 = false;
                    objVersionUp.ShowDialog(this);
                }

                return;
            }

            // At least one subquestion must carry a sheet code, because CSV rows are matched to
            // subquestions only through SimenCd.
            var blnFxCntFlg = false;
            foreach (FX_SYOSETSUMON objFxSyosetsumon in lstFxSyosetsumon)
            {
                if (!string.IsNullOrEmpty(objFxSyosetsumon.SimenCd))
                {
                    blnFxCntFlg = true;
                    break;
                }

            }

            if (!blnFxCntFlg)
            {
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_550);
                return;
            }

            // The adoption settings decide how the attitude column is read: NyuryokuKbn 1 means a
            // numeric score capped at Manten, and any other value means a letter grade.
            var tcSaiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);

            // A single flag for the whole file: one invalid attitude value in any row stops the
            // attitude value from being stored for every child, and picks the warning shown at the
            // end.
            var manten_err_flg = false;

            var objOpenFileDialog = new System.Windows.Forms.OpenFileDialog();

            var lstEdlog = new List<EDLOGDATA>();
            var szTmp = new string[0];

            try
            {
                objOpenFileDialog.Title = "CLIP採点システム出力データを選択してください";
                objOpenFileDialog.CheckFileExists = true;

                objOpenFileDialog.Filter = "CLIP採点システム出力ﾃﾞｰﾀ(*.csv)|*.csv";

                objOpenFileDialog.FilterIndex = 1;


                if (objOpenFileDialog.ShowDialog(this) == System.Windows.Forms.DialogResult.Cancel)
                {
                    return;
                }

                // The ten-key pad is closed only after the user has picked a file, so a cancelled
                // dialog leaves it open.
                CloseTenkey();

                // Quoted fields are honoured, so a comma inside quotes does not split a field.
                var objTextFieldParser = new Microsoft.VisualBasic.FileIO.TextFieldParser(objOpenFileDialog.FileName, System.Text.Encoding.GetEncoding("Shift_JIS"));
                objTextFieldParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited;
                objTextFieldParser.SetDelimiters(",");
                objTextFieldParser.HasFieldsEnclosedInQuotes = true;
                szTmp = objTextFieldParser.ReadFields();


                // A data row needs at least 122 fields: columns 22 to 121 hold the 100
                // per-question values read below.
                if (szTmp.Length < 122)
                {
                    ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_552, "CLIP採点システム出力データではありません。");
                    objTextFieldParser.Close();
                    return;
                }

                var blnIdFlg = false;
                // When the first header cell is this school-code label, every data row carries one
                // extra leading column, which is dropped before the fields are indexed.
                if (string.Compare(szTmp[0], "学校コード", false) == 0)
                    blnIdFlg = true;

                var intJt = -1;
                // Searches the 100 question headers for the attitude column. intJt becomes an
                // index into EDLOGDATA.Value, where Value[k] holds row column k+22.
                for (j = 22; j <= 121; j++)
                {
                    if (szTmp[j].IndexOf("主体的態度") != -1 || szTmp[j].IndexOf("主体的に取り組む態度") != -1)
                    {
                        intJt = j - 22;
                        break;
                    }
                }

                // The header still contains the extra leading column, but the data rows lose it.
                // For example, the attitude header at column 30 gives intJt 8, reduced to 7, and
                // Value[7] is row column 29 after removal, which was column 30 in the file.
                if (blnIdFlg && intJt != -1)
                {
                    intJt = intJt - 1;
                }

                // Two more lines after the header are skipped; data starts on the fourth line.
                szTmp = objTextFieldParser.ReadFields();
                szTmp = objTextFieldParser.ReadFields();

                while (!objTextFieldParser.EndOfData)
                {
                    var lstTmp = new List<string>();
                    lstTmp.AddRange(objTextFieldParser.ReadFields());

                    // After this removal, column 0 is the child ID, 1 the grade year, 2 the class
                    // and 12 the sheet code.
                    if (blnIdFlg)
                        lstTmp.RemoveAt(0);

                    var szCols = lstTmp.ToArray();

                    var tmpClass = new EDLOGDATA();
                    tmpClass.JidoId = szCols[0];

                    var intTmp = 0;

                    // A grade year that is not an integer is stored as 0 rather than failing the
                    // row.
                    if (int.TryParse(szCols[1], out intTmp))
                    {
                        tmpClass.Nen = intTmp;
                    }
                    else
                    {
                        tmpClass.Nen = 0;
                    }

                    tmpClass.Kumi = szCols[2];
                    tmpClass.SimenCd = szCols[12];

                    var lstTangenCd = _L_FX_SYOSETSUMON.SimenCdToTangenList(tmpClass.SimenCd);


                    // Rows whose sheet code does not map to the current unit are dropped here, so
                    // lstEdlog holds only this unit's rows.
                    if (!lstTangenCd.Contains(_TangenCd))
                    {
                        continue;
                    }

                    var cnt = 1;

                    // Reads columns 22 to 121, so Tokuten[n-1] and Value[n-1] belong to question
                    // n. A blank or non-integer cell becomes -1 in Tokuten, which later means that
                    // the question was not scored.
                    do
                    {
                        intTmp = 0;
                        if (!string.IsNullOrEmpty(szCols[cnt + 21]) && int.TryParse(szCols[cnt + 21], out intTmp))
                        {
                            tmpClass.Tokuten.Add(intTmp);
                        }
                        else
                        {
                            tmpClass.Tokuten.Add(-1);
                        }

                        // An underscore cell is kept in Value as an empty string, and every other
                        // text is kept as read.
                        if (string.Compare(szCols[cnt + 21], "_") != 0)
                        {
                            tmpClass.Value.Add(szCols[cnt + 21]);
                        }
                        else
                        {
                            tmpClass.Value.Add("");
                        }

                        cnt = cnt + 1;
                    } while (cnt <= 100);


                    lstEdlog.Add(tmpClass);
                }

                objTextFieldParser.Close();


                // Non-matching rows were already skipped, so this check passes exactly when at
                // least one row was kept.
                blnFxCntFlg = false;
                foreach (var objEdlogData in lstEdlog)
                {
                    var lstTangenCd = _L_FX_SYOSETSUMON.SimenCdToTangenList(objEdlogData.SimenCd);

                    if (lstTangenCd.Contains(_TangenCd))
                    {
                        blnFxCntFlg = true;
                        break;
                    }
                }

                if (!blnFxCntFlg)
                {
                    //テスト情報の漢字・語句に登録されていない単元コードが含まれています。
                    ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_554);
                    return;
                }

                // Walks backwards so that RemoveAt does not shift rows that have not yet been
                // checked. Rows whose child ID is not found in the class base data are dropped.
                for (i = lstEdlog.Count - 1; i >= 0; i -= 1)
                {
                    var tmpClass = lstEdlog[i];
                    var Base = C_CL.L_JD_BASE.FindData(tmpClass.JidoId);

                    if (string.IsNullOrEmpty(Base.JidoId))
                    {
                        lstEdlog.RemoveAt(i);
                    }
                }

                if (lstEdlog.Count == 0)
                {
                    ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_552, "現在のクラスの児童が含まれていません。");
                    return;
                }


                // Its keys record which sheet codes appear in the file. Each value is that sheet's
                // highest serial number plus one.
                var dictFxCount = new Dictionary<string, int>();
                foreach (var objEdlogData in lstEdlog)
                {
                    if (!dictFxCount.ContainsKey(objEdlogData.SimenCd))
                    {
                        int intFxCount = (_L_FX_SYOSETSUMON.MaxSimenRenNo(objEdlogData.SimenCd)) + 1;

                        dictFxCount.Add(objEdlogData.SimenCd, intFxCount);
                    }
                }


                // Validation runs only when an attitude column was found. In numeric mode a valid
                // value is rewritten in canonical form (" 05" becomes "5"), which lets the later
                // Conversions.ToInteger call succeed.
                if (intJt != -1)
                {
                    foreach (var objEdlogData in lstEdlog)
                    {
                        var strHyouka = objEdlogData.Value[intJt];

                        // In letter mode only empty, A, B or C are accepted.
                        if (tcSaiyo.NyuryokuKbn != 1)
                        {
                            //記号
                            if (string.IsNullOrEmpty(strHyouka) || string.Compare(strHyouka, "A") == 0 || string.Compare(strHyouka, "B") == 0 || string.Compare(strHyouka, "C") == 0 || string.Compare(strHyouka, "") == 0)
                            {

                            }
                            else
                            {
                                manten_err_flg = true;
                            }
                        }
                        else
                        {
                            //点数
                            var intTmp = 0;
                            if (int.TryParse(strHyouka, out intTmp))
                            {
                                if (intTmp < 0 || intTmp > tcSaiyo.Manten)
                                {
                                    manten_err_flg = true;
                                }
                                else
                                {
                                    objEdlogData.Value[intJt] = intTmp.ToString();
                                }
                            }
                            else
                            {
                                manten_err_flg = true;
                            }
                        }
                    }
                }

                // Nothing has been written to the score lists before this point, so a false result
                // abandons the import with the stored scores unchanged.
                if (!ProcExecute())
                {
                    return;
                }

                // For every imported child, each subquestion of the unit whose sheet appears in
                // the file is marked deleted first. The next loop clears DelFlg only where the
                // file gives a score, so questions left blank in the file stay deleted.
                // Subquestions on other sheets keep their state, with Ketsu cleared.
                foreach (EDLOGDATA objEdlogData in lstEdlog)
                {
                    //テスト情報の小設問情報からの児童採点結果を無効にします。
                    foreach (FX_SYOSETSUMON tmpFx in _L_FX_SYOSETSUMON.FindList(ComShare.GL.clsGlobal.G_Nendo, _TangenCd))
                    {
                        //児童採点結果を取得する（新規データ作成）
                        JD_TOKUTEN_SYO objTokutenSyo = C_CL.L_JD_TOKUTEN_SYO.FindData(objEdlogData.JidoId, 1, GL.clsGlobal.G_SubjectCd, _TangenCd, tmpFx.RenNo);

                        if (dictFxCount.ContainsKey(tmpFx.SimenCd))
                        {
                            objTokutenSyo.DelFlg = 1;
                        }
                        else
                        {
                            objTokutenSyo.Ketsu = 0;
                        }
                    }
                }

                //このクラスの単元を取得
                ComTangen.FX_TANGEN fxTangen = L_FX_TANGEN.FindData(GL.clsGlobal.G_Nendo, _TangenCd);

                TC_TANGEN_HOJO tcTangenHojo = C_TCN.L_TC_TANGEN_HOJO.FindData(GL.clsGlobal.G_SubjectCd, _TangenCd, -1, 1);




                // Holds one remaining point budget per viewpoint row, in FindList order. GetNyuJun
                // draws this list down in place, so it is built once and shared by all
                // subquestions.
                var lstMaxManten = new List<int>();
                //観点テーブルから満点を取得
                foreach (TC_KANTEN objTcKanten in C_TCN.L_TC_KANTEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd))
                {
                    lstMaxManten.Add(objTcKanten.Haiten);
                }

                // The order of this loop matters: earlier subquestions consume viewpoint budget
                // before later ones.
                foreach (FX_SYOSETSUMON tmpFx in _L_FX_SYOSETSUMON.FindList(ComShare.GL.clsGlobal.G_Nendo, _TangenCd))
                {
                    tmpFx.NyuJun = GetNyuJun(lstMaxManten, tmpFx.KantenCd, tmpFx.Haiten);
                }

                // Accumulates across children and is never cleared, so each child's totals call
                // below receives the records of every child processed so far.
                var lstTokutenSyoData = new List<JD_TOKUTEN_SYO>();


                foreach (EDLOGDATA objEdlogData in lstEdlog)
                {
                    //テスト情報の小設問情報からの児童採点結果をセットします。
                    foreach (FX_SYOSETSUMON tmpFx in _L_FX_SYOSETSUMON.FindList(ComShare.GL.clsGlobal.G_Nendo, _TangenCd))
                    {
                        if (string.Compare(tmpFx.SimenCd, objEdlogData.SimenCd) == 0)
                        {
                            // SimenRenNo is the 1-based position of the question on the sheet, so
                            // it indexes the 100 values read from the row.
                            var intManten = objEdlogData.Tokuten[tmpFx.SimenRenNo - 1];

                            //児童採点結果を取得する（新規データ作成）
                            JD_TOKUTEN_SYO objTokutenSyo = C_CL.L_JD_TOKUTEN_SYO.FindData(objEdlogData.JidoId, 1, GL.clsGlobal.G_SubjectCd, _TangenCd, tmpFx.RenNo);

                            // A -1 score (blank in the file) leaves the record as marked in the
                            // previous loop, although the record is still added to the list below.
                            if (intManten != -1)
                            {
                                objTokutenSyo.JidoId = objEdlogData.JidoId;
                                objTokutenSyo.TGKbn = 1;
                                objTokutenSyo.SubjectCd = ComShare.GL.clsGlobal.G_SubjectCd;
                                objTokutenSyo.TangenCd = _TangenCd;
                                objTokutenSyo.RenNo = tmpFx.RenNo;
                                objTokutenSyo.PKantenCd = tmpFx.PKantenCd;
                                objTokutenSyo.CKantenCd = tmpFx.CKantenCd;
                                objTokutenSyo.Tokuten = intManten;
                                objTokutenSyo.Ketsu = 0;
                                objTokutenSyo.NyuJun = tmpFx.NyuJun;
                                objTokutenSyo.DelFlg = 0;

                                // Grades are full marks ○, zero ×, anything else △. Full marks are
                                // checked first, so a subquestion worth 0 points scored 0 is
                                // graded ○; 3 of 5 points gives △.
                                if (tmpFx.Haiten == intManten)
                                {
                                    objTokutenSyo.Hyoka = "○";

                                }
                                else if (intManten == 0)
                                {
                                    objTokutenSyo.Hyoka = "×";
                                }
                                else
                                {
                                    objTokutenSyo.Hyoka = "△";
                                }

                                //主キーがすべて値が定まっているため更新する
                                C_CL.L_JD_TOKUTEN_SYO.SetData(objTokutenSyo);
                            }


                            // Every matching record is added, including unscored ones still
                            // flagged deleted.
                            lstTokutenSyoData.Add(objTokutenSyo);
                        }
                    }


                    //テスト情報より得点集計するのはここから
                    C_CL.L_JD_TEST.FromSyosetsumon_Edlog(C_TCN, C_CL, objEdlogData.JidoId, _TangenCd, 0, lstTokutenSyoData);
                    C_CL.L_JD_TEST.FromSyosetsumon_Edlog(C_TCN, C_CL, objEdlogData.JidoId, _TangenCd, 1, lstTokutenSyoData);

                    // Test totals are rebuilt from the subquestion records with both 0 and 1
                    // passed as the last argument, once for the test totals and once for the kanji
                    // and word figures.
                    C_CL.L_JD_TEST.KanjiKotobaToChigi(C_TCN, objEdlogData.JidoId, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd, 0);
                    C_CL.L_JD_TEST.KanjiKotobaToChigi(C_TCN, objEdlogData.JidoId, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd, 1);

                    // fxTangen is the same for every child, so for a unit without the attitude
                    // flag any attitude validation error is dropped and the import ends with the
                    // success message.
                    if (fxTangen.TaidoFlg != 1)
                    {
                        manten_err_flg = false;
                    }

                    //取り込んだ主体的に取り組む態度の記号は記号に格納する
                    if (fxTangen.TaidoFlg == 1 && intJt != -1 && !manten_err_flg)
                    {

                        int intFxCount = dictFxCount[objEdlogData.SimenCd];

                        // The record is keyed by a fixed viewpoint pair and serial number 1, so
                        // each child has one attitude record per unit.
                        var objTokutenHojo = C_CL.L_JD_TOKUTEN_HOJO.FindData(GL.clsGlobal.G_Gaki, objEdlogData.JidoId, GL.clsGlobal.G_SubjectCd, _TangenCd, 1);
                        objTokutenHojo.JidoId = objEdlogData.JidoId;
                        objTokutenHojo.SubjectCd = GL.clsGlobal.G_SubjectCd;
                        objTokutenHojo.TangenCd = _TangenCd;
                        objTokutenHojo.PKantenCd = 13;
                        objTokutenHojo.CKantenCd = 51;
                        objTokutenHojo.RenNo = 1;

                        // Only the field that matches the input mode is written; the other keeps
                        // whatever FindData returned.
                        if (tcSaiyo.NyuryokuKbn != 1)
                        {
                            objTokutenHojo.Hyoka = objEdlogData.Value[intJt];
                        }
                        else
                        {
                            objTokutenHojo.Tokuten = Conversions.ToInteger(objEdlogData.Value[intJt]);
                        }

                        objTokutenHojo.DelFlg = 0;

                        // An empty letter grade deletes the attitude record instead of storing a
                        // blank.
                        if (tcSaiyo.NyuryokuKbn != 1 && string.IsNullOrEmpty(objTokutenHojo.Hyoka))
                        {
                            objTokutenHojo.DelFlg = 1;
                        }

                        C_CL.L_JD_TOKUTEN_HOJO.SetData(objTokutenHojo);
                    }
                }




                //単元一覧画面のListから再度検索
                TC_TANGEN tcTangen = C_TCN.L_TC_TANGEN.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd);

                // The unit is fetched again and stored back so that its updateM_TANGEN call below
                // runs on the current list entry.
                C_TCN.L_TC_TANGEN.SetData(tcTangen);


                // The unit, the subquestion scores, the test totals and the support data are
                // written in one transaction, and the screen data is reloaded inside it. Any
                // failure rolls back all four writes and rethrows.
                DBGlobal.G_DB.Connect();
                try
                {
                    //単元テーブルの更新
                    tcTangen.updateM_TANGEN(DBGlobal.G_DB);

                    //得点テーブル（小）の更新
                    C_CL.L_JD_TOKUTEN_SYO.updateD_TOKUTEN_SYO();

                    //得点テーブル（漢字）の更新
                    C_CL.L_JD_TEST.updateD_TOKUTEN();

                    //得点テーブル（補助データ）の更新
                    C_CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO();

                    DBGlobal.G_DB.Commit();

                    //画面の再読込み
                    C_CL.LoadData(ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_ClassId, ComShare.CS.clsCst.メニューNO._2得点入力);
                }
                catch (Exception ex)
                {
                    // The exception is rethrown after rollback, so the completion message and the
                    // grid refresh below do not run.
                    DBGlobal.G_DB.RollBack();
                    throw;
                }
                finally
                {
                    DBGlobal.G_DB.DisConnect(true);
                }
            }
            finally
            {
                // This finally also runs on every early return inside the try, so the file dialog
                // is disposed on all paths.
                objOpenFileDialog.Dispose();
            }



            // The warning text depends on the input mode: letter mode reports values other than
            // letters, and numeric mode reports out-of-range scores.
            if (manten_err_flg)
            {
                if (tcSaiyo.NyuryokuKbn != 1)
                {
                    //処理は完了しましたが、記号以外がセットされているものもあります。\nご確認ください。
                    ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_553);
                }
                else
                {
                    //処理は完了しましたが、満点以外の得点がセットされているものもあります。\nご確認ください。
                    ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_656);
                }
            }
            else
            {
                //読取を完了しました。
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.INF_112, "読込み");
            }

            CloseTenkey();

            // Undo history is cleared because the grid contents have been replaced from the
            // database.
            this.ClearUndoRedo();

            // _LoadFlag is true only during the grid re-search and again during the combo rebuild,
            // and is reset after each.
            _LoadFlag = true;
            ProcSearch(画面表示理由._9その他, null);
            _LoadFlag = false;

            _LoadFlag = true;
            // The combo goes through a local variable so it can be passed by ref; it is then
            // assigned back and the current unit is reselected.
            var cmbTangen = cmbTangenCd;
            C_CL.SetTangenCombo(ref cmbTangen, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, ComClass.CL.単元コンボ区分._1表示);
            cmbTangenCd = cmbTangen;
            cmbTangenCd.SelectedValue = _TangenCd;
            _LoadFlag = false;

        }
        #endregion
        /// <summary>
        /// Returns the input order of the first viewpoint row whose code matches and whose
        /// remaining budget is still positive, and takes the subquestion's points off that budget.
        /// Example: two rows with the same code, orders 1 and 2, budgets 10 and 5; subquestions
        /// worth 6, 6 and 5 get 1 (10 to 4), 1 (4 to -2) and 2 (5 to 0).
        /// </summary>
        private int GetNyuJun(List<int> lstManten, int intKantenCd, int intHaiten)
        {
            foreach (ComTeacher.TC_KANTEN objTcKanten in C_TCN.L_TC_KANTEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd))
            {
                // The budget list is filled in FindList order, so indexing it by Nyujun-1 relies
                // on those rows coming back with orders 1, 2, … in sequence. A budget can go
                // negative, and it then stops matching.
                if (objTcKanten.KantenCd == intKantenCd && lstManten[objTcKanten.Nyujun - 1] > 0)
                {
                    lstManten[objTcKanten.Nyujun - 1] = lstManten[objTcKanten.Nyujun - 1] - intHaiten;
                    return objTcKanten.Nyujun;
                }
            }
            // -1 is returned when no matching viewpoint has budget left, and it is stored as the
            // subquestion's NyuJun.
            return -1;
        }

        /// <summary>
        /// The ten-key "all full marks" action does nothing without a loaded unit. It asks for
        /// confirmation only when at least one of the five input check boxes is enabled and
        /// checked.
        /// </summary>
        private void _ComTenkey_OnSetAllMax(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (_TC_TANGEN == null)
            {
                return;
            }


            var blnSetAll = false;

            ComControl.ComCheckBox Ctrl;

            // The check boxes are found by name chkInput1 to chkInput5, searching nested controls.
            for (int i = 1; i <= 5; i++)
            {
                Ctrl = (ComControl.ComCheckBox)this.Controls.Find("chkInput" + i.ToString(), true)[0];

                if (Ctrl.Enabled && Ctrl.Checked)
                {
                    blnSetAll = true;
                    break;
                }
            }

            // When nothing is selected, or when the user declines below, focus goes back to the
            // active grid sheet.
            if (!blnSetAll)
            {
                FpSpread1.ActiveSpread.Focus();
                return;
            }



            //全満点
            if (ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.INF_066, "【" + _TC_TANGEN.TangenNm + "】") == System.Windows.Forms.DialogResult.No)
            {
                FpSpread1.ActiveSpread.Focus();
                return;
            }


            SetAllTokuten(全得点.満点);
            this.ClearUndoRedo(); //ClearUndoRedo
        }



        #region "得点イベント"
        /// <summary>
        /// In the attitude column only numeric mode recalculates the class average, and letter mode
        /// does nothing on leave. Every other column goes through the full recompute chain.
        /// </summary>
        private void FpSpread_LeaveCell(object sender, FarPoint.Win.Spread.LeaveCellEventArgs e)
        {
            var o_Spread = (ComSpread.ComSpread)sender;
            if (e.Column == COL_Taido)
            {
                var tcSaiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);
                if (tcSaiyo.NyuryokuKbn == 1)
                {
                    SetClassAvg();
                    return;
                }
            }
            else
            {
                var strTmp = o_Spread.ActiveSheet.Cells[e.Row, e.Column].Text;
                
                // A typed "欠" marks the cell absent with true, while the absence column forces the
                // false form below.
                if (string.Compare(strTmp, "欠") == 0)
                {
                    SetKetsu(o_Spread, e.Row, e.Column, true);
                }
                else
                {
                    // A numeric entry is stored in canonical integer form, so "007" becomes "7".
                    if (!string.IsNullOrEmpty(strTmp) && Information.IsNumeric(strTmp))
                    {
                        strTmp = Conversions.ToInteger(strTmp).ToString();

                        o_Spread.ActiveSheet.Cells[e.Row, e.Column].Value = strTmp;
                    }

                    // When the row's absence column holds "1", the cell is marked absent even
                    // though a score was typed.
                    string szKessekiCell = o_Spread.ActiveSheet.Cells[e.Row, COL_Ketsu].Text;
                    //欠席のときは、欠にする
                    if (string.Compare(szKessekiCell, "1") == 0)
                    {
                        SetKetsu(o_Spread, e.Row, e.Column, false);
                    }
                }

                // Row totals are recomputed before the class average of totals, which reads them.
                SetGengo(o_Spread, e.Row);
                SetClassAvg();
                SetGoukei(o_Spread, e.Row);
                SetClassAvgGoukei();
            }
        }

        /// <summary>
        /// Cancelling when CheckValue fails keeps focus in the grid until the value is valid.
        /// </summary>
        private void FpSpread_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            var o_Spread = (ComSpread.ComSpread)sender;

            if (!o_Spread.CheckValue())
            {
                e.Cancel = true;
                return;
            }

            if (o_Spread.ActiveSheet.ActiveColumnIndex == COL_Taido)
            {
                var tcSaiyo = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd);
                if (tcSaiyo.NyuryokuKbn != 1)
                {
                    var strTmp = o_Spread.ActiveSheet.Cells[o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex].Text;

                    // Letter-mode attitude cells are coloured by grade; any value other than A or
                    // B, including an empty cell, gets the C colour.
                    switch (strTmp)
                    {
                        case "A":
                            {
                                o_Spread.ActiveSheet.Cells[o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex].ForeColor = ComShare.CS.clsCst.Color_評価A;
                                break;
                            }

                        case "B":
                            {
                                o_Spread.ActiveSheet.Cells[o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex].ForeColor = ComShare.CS.clsCst.Color_評価B;
                                break;
                            }

                        default:
                            {
                                o_Spread.ActiveSheet.Cells[o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex].ForeColor = ComShare.CS.clsCst.Color_評価C;
                                break;
                            }
                    }

                }
                else
                {
                    SetClassAvg();
                }
            }
            else
            {
                var strTmp = o_Spread.ActiveSheet.Cells[o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex].Text;
                if (string.Compare(strTmp, "欠") == 0)
                {
                    SetKetsu(o_Spread, o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex, true);
                }
                else
                {
                    if (!string.IsNullOrEmpty(strTmp) && Information.IsNumeric(strTmp))
                    {
                        strTmp = Conversions.ToInteger(strTmp).ToString();

                        o_Spread.ActiveSheet.ActiveCell.Value = strTmp;
                    }

                    //欠席のときは、欠にする
                    string szKessekiCell = o_Spread.ActiveSheet.Cells[o_Spread.ActiveSheet.ActiveRowIndex, COL_Ketsu].Text;
                    // Unlike the leave handler, this handler skips the absence mark when the cell
                    // already reads "欠".
                    if (string.Compare(szKessekiCell, "1") == 0 && string.Compare(o_Spread.ActiveSheet.ActiveCell.Text, "欠") != 0)
                    {
                        SetKetsu(o_Spread, o_Spread.ActiveSheet.ActiveRowIndex, o_Spread.ActiveSheet.ActiveColumnIndex, false);
                    }
                }




                SetGengo(o_Spread, o_Spread.ActiveSheet.ActiveRowIndex);
                //単元の観点別平均を実施
                SetClassAvg();
                SetGoukei(o_Spread, o_Spread.ActiveSheet.ActiveRowIndex);
                //クラス平均を実施
                SetClassAvgGoukei();
            }

            // The ten-key pad, when open, is refreshed with the viewpoint scores from the edited
            // grid.
            if (_ComTenkey != null)
            {
                _ComTenkey.SetKantenTokuten(o_Spread);
            }
        }

        /// <summary>
        /// Runs after a cell has been filled with full marks. A row flagged absent is turned back
        /// to absent before the totals are recomputed.
        /// </summary>
        private void FpSpread_CustomMantenSet(object sender, ComSpread.CustomCellEventArgs e)
        {
            var o_Spread = (ComSpread.ComSpread)sender;

            string szKessekiCell = o_Spread.ActiveSheet.Cells[e.Row, COL_Ketsu].Text;
            if (string.Compare(szKessekiCell, "1") == 0)
            {
                SetKetsu(o_Spread, e.Row, e.Column, false);
            }

            SetGengo(o_Spread, e.Row);
            //単元の観点別平均を実施
            SetClassAvg();
            SetGoukei(o_Spread, e.Row);
            //クラス平均を実施
            SetClassAvgGoukei();

            if (_ComTenkey != null)
            {
                _ComTenkey.SetKantenTokuten(o_Spread);
            }
        }

        /// <summary>
        /// Runs when a cell is set to absent; it marks the cell and then runs the same recompute
        /// chain as the other handlers.
        /// </summary>
        private void FpSpread_CustomKessekiSet(object sender, ComSpread.CustomCellEventArgs e)
        {
            var o_Spread = (ComSpread.ComSpread)sender;

            //欠席の時は、欠にする
            SetKetsu(o_Spread, e.Row, e.Column, true);

            SetGengo(o_Spread, e.Row);
            //単元の観点別平均を実施
            SetClassAvg();
            SetGoukei(o_Spread, e.Row);
            //クラス平均を実施
            SetClassAvgGoukei();

            if (_ComTenkey != null)
            {
                _ComTenkey.SetKantenTokuten(o_Spread);
            }
        }

        private void FpSpread_PasteCheck(object sender, ComSpread.PasteCheckEventArgs e)
        {
            var o_Spread = (ComSpread.ComSpread)sender;

            // Rejects a paste whose last column would pass COL_JidoNm + 5. For example, pasting 4
            // columns starting at COL_JidoNm + 3 ends at COL_JidoNm + 6, so ERR_018 is shown and
            // the paste is cancelled.
            if (o_Spread.ActiveSheet.ActiveColumnIndex + e.PasteCols - 1 > COL_JidoNm + 5)
            {
                ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.ERR_018);
                e.Cancel = true;
                return;
            }
        }

        //貼り付けが実行されました。
        private void FpSpread_PasteItemExec(object sender, ComSpread.PasteItemExecEventArgs e)
        {
            // Runs for each pasted cell. The attitude cell is coloured by letter whatever the
            // input mode.
            var o_Spread = (ComSpread.ComSpread)sender;

            if (e.PasteCol == COL_Taido)
            {
                string strTmp = o_Spread.ActiveSheet.Cells[e.PasteRow, e.PasteCol].Text;

                switch (strTmp)
                {
                    case "A":
                        {
                            o_Spread.ActiveSheet.Cells[e.PasteRow, e.PasteCol].ForeColor = ComShare.CS.clsCst.Color_評価A;
                            break;
                        }

                    case "B":
                        {
                            o_Spread.ActiveSheet.Cells[e.PasteRow, e.PasteCol].ForeColor = ComShare.CS.clsCst.Color_評価B;
                            break;
                        }

                    default:
                        {
                            o_Spread.ActiveSheet.Cells[e.PasteRow, e.PasteCol].ForeColor = ComShare.CS.clsCst.Color_評価C;
                            break;
                        }
                }
            }
            else
            {
                // Unlike the edit handlers, this branch does not normalise numbers or call
                // SetGengo before recomputing the averages and totals.
                var strTmp = o_Spread.ActiveSheet.Cells[e.PasteRow, e.PasteCol].Text;
                if (string.Compare(strTmp, "欠") == 0)
                {
                    SetKetsu(o_Spread, e.PasteRow, e.PasteCol, true);
                }
                else
                {

                    //欠席のときは、欠にする
                    string szKessekiCell = o_Spread.ActiveSheet.Cells[e.PasteRow, COL_Ketsu].Text;
                    if (string.Compare(szKessekiCell, "1") == 0 && string.Compare(strTmp, "欠") != 0)
                    {
                        SetKetsu(o_Spread, e.PasteRow, e.PasteCol, false);
                    }
                }

                //単元の観点別平均を実施
                SetClassAvg();
                SetGoukei(o_Spread, e.PasteRow);
                //クラス平均を実施
                SetClassAvgGoukei();
            }
        }
        #endregion
    }
}
