/*
 * Writes a class's per-child record data to a CSV file, and lets the user edit the CSV column
 * settings first. The edit button hides this form and its owner, runs F_CsvEdit on the shared
 * C_TCN column list, then reloads that list from the database. The export button asks for a path
 * and stops on an existing file that is read-only or cannot be opened. It inserts default columns
 * when none are stored, builds an optional header and one line per child from C_CL data, and
 * writes the result in Shift_JIS. C_TCN and C_CL start null, so the caller must assign both before
 * either button is used.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using System.Text;

using ComShare;
using ComShare.GL;
using ComShare.MS;
using ComClass;

namespace PRJ_Sido {
    /// <summary>
    /// 指導要録CSV編集
    /// </summary>
    public partial class F_CsvEdit_Exp : global::ComControl.ComHimaSubFormA {
        
        private bool _LoadFlg;
        
        /// <summary>
        /// 指導要録CSV番号データクラス
        /// </summary>
        public ComTeacher.TCN C_TCN {
            // The column list L_TC_SIDO_CSV in this object is handed to F_CsvEdit by the edit
            // button, reloaded after that dialog closes, and read column by column by the export.
            get;
            set;
        }
        
        /// <summary>
        /// クラス情報共通クラス
        /// </summary>
        public ComClass.CL C_CL {
            // Supplies the grade and class (D_CL_INFO), the children (L_JD_BASE) and the per-child
            // records that the export reads.
            get;
            set;
        }
        
        /// <summary>
        /// 編集クリック
        /// </summary>
        private void btnEdit_Click(
                    object sender, 
                    System.EventArgs e) {
            // This form and its owner stay hidden while F_CsvEdit is open. The finally block shows
            // both again, so they reappear even if the reload fails.
            this.Hide();                                                                // 画面を隠す
            this.Owner.Hide();                                                          // オーナー画面を隠す
            // ShowDialog is modal, so the reload below starts only after the user closes the
            // dialog. The using block disposes the dialog even if ShowDialog throws.
            using (F_CsvEdit f = new F_CsvEdit()) {                                     // 指導課程CSV項目編集画面を開く
                f.C_TCN = C_TCN;
                f.ShowDialog(this);
            }
            try {
                // Connect sits inside the try, so DisConnect runs even when connecting or
                // reloading fails. The exception still reaches the caller after both forms are
                // shown again.
                ComDB.DBGlobal.G_DB.Connect();
                // Reloads the columns for the current teacher and Nen, so the next export sees the
                // changes made in F_CsvEdit.
                C_TCN.L_TC_SIDO_CSV.Reload(ComDB.DBGlobal.G_DB,
                                           ComShare.GL.clsGlobal.G_TeacherId,
                                           ComShare.GL.clsGlobal.G_Nen);
            }
            finally {
                ComDB.DBGlobal.G_DB.DisConnect(true);
                this.Owner.Show();                                                      // オーナー画面を再表示
                this.Show();                                                            // 画面を再表示
            }
        }
        
        /// <summary>
        /// 書き出しクリック
        /// </summary>
        private void btnExp_Click(
                    object sender, 
                    System.EventArgs e) {
            // 保存先ファイルパスを取得する
            string F_NAME = "";
            // The default name joins G_Wareki, the grade and the class. For example, with Nen 3
            // and Kumi "2" it is G_Wareki + "_3年2組指導要録データ連携", and ".csv" is added on the next
            // line.
            string filename = ComShare.GL.clsGlobal.G_Wareki + "_" + C_CL.D_CL_INFO.Nen.ToString() + "年" + C_CL.D_CL_INFO.Kumi + "組指導要録データ連携";
            SaveFileDialog sfDialog = new SaveFileDialog();
            sfDialog.FileName = filename + ".csv";
            sfDialog.Filter = "csv(*.csv)|*.csv";
            sfDialog.Title = "保存先を指定して下さい。";
            // The dialog opens on the desktop. RestoreDirectory puts the current directory back
            // after the dialog closes, and CheckFileExists false lets the user enter a new file
            // name.
            sfDialog.InitialDirectory = ComShare.clsUtil.GetDesktopDir() + @"\";
            sfDialog.RestoreDirectory = true;
            sfDialog.CheckFileExists = false;
            // Cancelling the dialog skips the whole export: nothing is written and no message is
            // shown.
            if(sfDialog.ShowDialog(this) == DialogResult.OK) {
                F_NAME = sfDialog.FileName;
                
                // 出力ファイルパスと同名のファイルが存在する場合は、そのファイルを開けるかをチェックする。
                if(System.IO.File.Exists(F_NAME)) {
                    // The two checks below run only when the chosen path already exists; a new
                    // path goes straight to building the data.
                    FileAttributes attr = System.IO.File.GetAttributes(F_NAME);

                    // 読み取り専用属性かどうか
                    if ((attr & FileAttributes.ReadOnly) == FileAttributes.ReadOnly) {
                        // A read-only target gets the same message as a file that cannot be
                        // opened, and the export stops before any data is built.
                        clsMsg.ShowMessage(this, clsMsg.メッセージID.テキスト出力失敗);
                        return;
                    }
                    
                    bool fileOpen = false;
                    // FreeFile returns an unused VB file number. The file is opened in Append mode
                    // and closed at once, which tests whether it can be opened without changing
                    // its content.
                    int tmp_int = FileSystem.FreeFile();
                    try {
                        FileSystem.FileOpen(tmp_int, F_NAME, OpenMode.Append, OpenAccess.Default, OpenShare.Default, -1);
                        fileOpen = true;
                        FileSystem.FileClose(new int[] { tmp_int });
                    }
                    catch (Exception) {
                    }

                    // Any exception from the open attempt leaves fileOpen false, so a file that
                    // cannot be opened ends the export with the failure message.
                    if (fileOpen == false) {
                        clsMsg.ShowMessage(this, clsMsg.メッセージID.テキスト出力失敗);
                        return;
                    }
                }
                
                // 項目データを取得
                if(C_TCN.L_TC_SIDO_CSV.LIST.Count == 0) {
                    // When no column rows are held, SetDefaultRead inserts default column data
                    // into the database before the columns are enumerated.
                    SetDefaultRead();
                }
                
                // sb collects the whole file text. sbLine holds one line at a time and is replaced
                // with a new builder for each child.
                StringBuilder sb = new StringBuilder();
                StringBuilder sbLine = new StringBuilder();
                // 項目行を作成
                bool writeHeader = false;
                // writeHeader is overwritten on every pass, so after the loop it holds only the
                // result for the last column in RetsuSort order. The header line is written only
                // when that last column's CsvKakidasi is not 1.
                foreach(ComTeacher.TC_SIDO_CSV tmpTC in C_TCN.L_TC_SIDO_CSV.RetsuSort()) {
                    writeHeader = (tmpTC.CsvKakidasi != Conversions.ToDouble("1"));
                }
                if (writeHeader) {
                    // The header has one quoted HenshuNm for each column whose HoryuFlg is 0, in
                    // RetsuSort order. For example, two such columns 年度 and 氏名 give "年度","氏名"
                    // followed by CRLF.
                    foreach (ComTeacher.TC_SIDO_CSV tmpTC in C_TCN.L_TC_SIDO_CSV.RetsuSort()) {
                        if (tmpTC.HoryuFlg == 0) {
                            // A comma goes before every field except the first. Each field adds at
                            // least two quote characters, so sbLine is never empty after the first
                            // field.
                            if (string.IsNullOrEmpty(sbLine.ToString()) == false) {
                                sbLine.Append(",");
                            }
                            sbLine.Append("\"" + tmpTC.HenshuNm + "\"");
                        }
                    }
                    // If no column has HoryuFlg 0, the header line stays empty and is left out.
                    if (string.IsNullOrEmpty(sbLine.ToString()) == false) {
                        sb.Append(sbLine.ToString() + "\r\n");
                    }
                }

                // 児童ごとにデータを作成する
                foreach(JD_BASE tmpJD in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)) {
                    // 授業日データを作成
                    int jnichi = 0;  // 授業日数
                    int teiKib = 0;  // 定期欠席日数
                    int kesseki = 0; // 欠席日数
                    int syuseki = 0; // 出席日数

                    // The four attendance counts are totals over year keys 1 to 3. Checked
                    // addition throws OverflowException instead of wrapping, which ends the export
                    // before the file is written.
                    for (int year = 1; year <= 3; year++) {
                        JD_INFO tmpInfo = C_CL.L_JD_INFO.FindData(year, tmpJD.JidoId);
                        jnichi = checked(jnichi + tmpInfo.Jnichi);
                        teiKib = checked(teiKib + tmpInfo.TeiKib);
                        kesseki = checked(kesseki + tmpInfo.Kesseki);
                        syuseki = checked(syuseki + tmpInfo.Syuseki);
                    }
                    // 行データを作成
                    sbLine = new StringBuilder();
                    // Text fields come from the record looked up with year key 9, not from the
                    // year 1 to 3 records summed above. The 評価 and 評定 lookups also use key 9.
                    JD_INFO jdInfo = C_CL.L_JD_INFO.FindData(9, tmpJD.JidoId);
                    foreach (ComTeacher.TC_SIDO_CSV tmpTC in C_TCN.L_TC_SIDO_CSV.RetsuSort()) {
                        if (tmpTC.HoryuFlg == 0) {
                            if (string.IsNullOrEmpty(sbLine.ToString()) == false) {
                                sbLine.Append(",");
                            }
                            // FindCsvItem maps the column's CsvId to its item definition. Its
                            // DataType chooses the case below, and its SubjectCd and KantenCd
                            // select the evaluation data.
                            ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM item = C_TCN.L_TC_SIDO_CSV.FindCsvItem(tmpTC.CsvId);

                            // 行情報を、データ種別でセット
                            switch (item.DataType) {
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.年度:
                                    // Each case follows one pattern: LSet pads the value with
                                    // spaces or cuts it to the given length, RTrim drops trailing
                                    // spaces, and the result is wrapped in quotes. With length 4,
                                    // "12345" becomes "1234", and "12" is padded to "12  " and
                                    // then trimmed back to "12".
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(clsGlobal.G_Nendo.ToString(), 4)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.学年:
                                    // Length 1 keeps only the first character, so a Nen of 10
                                    // would be written as "1".
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(C_CL.D_CL_INFO.Nen.ToString(), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.組:
                                    // In text fields, embedded quotes are doubled before the
                                    // length cut, and the doubled quotes count toward the limit.
                                    // For example, Kumi a"b is written as "a""b".
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(C_CL.D_CL_INFO.Kumi.Replace("\"", "\"\""), 10)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.番号:
                                    // MeiboNo is cut to 2 characters.
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(Conversions.ToString(tmpJD.MeiboNo), 2)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.氏名:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(tmpJD.Name.Replace("\"", "\"\""), 40)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.評価:
                                    // The evaluation is found by child, year key 9, the item's
                                    // subject, and GetPKanten of its KantenCd.
                                    JD_SIDO_HYOKA jdHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(tmpJD.JidoId, 9, item.SubjectCd, ComShare.clsUtil.GetPKanten(item.KantenCd));
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdHyoka.Hyoka.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.評定:
                                    JD_SIDO_HYOTEI jdHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(tmpJD.JidoId, 9, item.SubjectCd);
                                    // Hyotei passes through gfncEmptyCnvInt and is concatenated
                                    // with "" to make a string; only its first character is kept.
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(""+ComShare.clsUtil.gfncEmptyCnvInt(jdHyotei.Hyotei), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.総合所見:
                                    // Long text fields are cut to these limits: 400 here and for
                                    // 特別活動所見評価, 60 for 特別活動所見観点, 1000 for both 障害 fields, 100 for
                                    // 備考, and 200 for each 総合 field.
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.SGnaiyo.Replace("\"", "\"\""), 400)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.特別活動所見観点:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.SKanten.Replace("\"", "\"\""), 60)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.特別活動所見評価:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.SHyouka.Replace("\"", "\"\""), 400)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.学級活動:
                                    // The activity columns and the ten behaviour columns below
                                    // each keep one character.
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.GkatsuM.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.児童会活動:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.JkatsuM.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.クラブ活動:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.CkatsuM.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.学校行事:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.GyojiM.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点１:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou1.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点２:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou2.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点３:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou3.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点４:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou4.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点５:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou5.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点６:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou6.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点７:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou7.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点８:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou8.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点９:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou9.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.行動所見観点１０:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Koudou10.Replace("\"", "\"\""), 1)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.障害における特別な指導内容:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Syoken.Replace("\"", "\"\""), 1000)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.授業日数:
                                    // The attendance columns write the three-year totals cut to 3
                                    // characters, so a total of 1050 becomes "105".
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jnichi.ToString(), 3)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.定期欠席日数:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(teiKib.ToString(), 3)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.出席停止:
                                    // This column is filled from the summed kesseki total.
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(kesseki.ToString(), 3)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.出席日数:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(syuseki.ToString(), 3)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.備考:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.Biko.Replace("\"", "\"\""), 100)) + "\"");
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.総合観点または特別活動観点:
                                    // GetPKanten of KantenCd chooses the field: 11 gives GKatsudo,
                                    // 12 GKanten, 13 GHyouka and 99 GSyoken. Any other result
                                    // appends nothing, which leaves an empty unquoted field after
                                    // the comma.
                                    int cKanten = ComShare.clsUtil.GetPKanten(item.KantenCd);
                                    if (cKanten == 11) {
                                        sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.GKatsudo.Replace("\"", "\"\""), 200)) + "\"");
                                    }else if(cKanten == 12) {
                                        sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.GKanten.Replace("\"", "\"\""), 200)) + "\"");
                                    }else if(cKanten == 13) {
                                        sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.GHyouka.Replace("\"", "\"\""), 200)) + "\"");
                                    }else if(cKanten == 99) {
                                        sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.GSyoken.Replace("\"", "\"\""), 200)) + "\"");
                                    }
                                    break;
                                case ComTeacher.LIST_TC_SIDO_CSV.SIDO_CSV_ITEM.Enumデータ種別.障害等についての指導と経過:
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet(jdInfo.DotokuSyoken.Replace("\"", "\"\""), 1000)) + "\"");
                                    break;
                                default:
                                    // Data types not listed above produce an empty quoted field,
                                    // so the row still has one field per header column.
                                    sbLine.Append("\"" + Strings.RTrim(Strings.LSet("", 1)) + "\"");
                                    break;
                            }
                        }
                    }
                    // A child's line is added only when at least one column has HoryuFlg 0;
                    // otherwise no data lines are written.
                    if (string.IsNullOrEmpty(sbLine.ToString()) == false) {
                        sb.Append(sbLine.ToString() + "\r\n");
                    }
                }
                // The file is written in Shift_JIS, and append false replaces any existing
                // content.
                System.Text.Encoding enc = System.Text.Encoding.GetEncoding("shift_jis");
                StreamWriter sw = new StreamWriter(F_NAME, false, enc);
                sw.Write(sb.ToString());
                sw.Close();
                // The confirmation message appears only after the writer has been closed.
                clsMsg.ShowMessage(this, clsMsg.メッセージID.書出し確認);
            }
        }
        
        #region ｺﾝｽﾄﾗｸﾀ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public F_CsvEdit_Exp() {
            // Both data properties start null, so the caller must assign them before a button
            // click reaches the handlers.
            this.C_TCN = null;
            this.C_CL = null;
            _LoadFlg = false;
            // InitializeComponent assigns btnEdit and btnExp through the designer properties,
            // whose setters attach the Click handlers.
            this.InitializeComponent();
        }

        #endregion

        /// <summary>
        /// [閉じる]ボタン クリック時
        /// </summary>
        protected override bool OnCloseButton() {
            // Always returns true, with no checks or cleanup before closing.
            return true;
        }
        
        /// <summary>
        /// 指導要録CSV項目の初期データ作成
        /// </summary>
        private void SetDefaultRead() {
            try {
                ComDB.DBGlobal.G_DB.Connect();
                try {
                    // The default column rows for the current teacher and Nen are inserted in a
                    // single transaction.
                    ComDB.DBGlobal.G_DB.BeginTransaction();
                    
                    this.C_TCN.L_TC_SIDO_CSV.InsertDefaultData(ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_Nen);
                    
                    ComDB.DBGlobal.G_DB.Commit();
                }
                catch(Exception) {
                    // On any failure the insert is rolled back and the exception is rethrown,
                    // which stops the export that called this method. The outer finally
                    // disconnects in every case, even when Connect itself fails.
                    ComDB.DBGlobal.G_DB.RollBack();
                    throw;
                }
            }
            finally {
                ComDB.DBGlobal.G_DB.DisConnect(true);
            }
        }
    }
}
