/*
 * Copies the current teacher's M_SIDO_CSV settings for the current G_Nendo out to a separate
 * database file, or reads such a file back into them, depending on which radio button is checked
 * when OK is pressed. On export, the new file also gets an M_EXPORT_SIDO_CSV table with one row
 * holding G_Nendo, G_Nen and the creation time. On import, CheckImportDB reads that row to reject
 * files from another G_Nendo or G_Nen before any data is replaced. Both paths open the shared
 * DBGlobal.G_DB and a clsDB on the chosen file, do their writes in one transaction that is rolled
 * back and rethrown on error, and disconnect both in finally.
 */
using System;
using System.Windows.Forms;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using ComShare.MS;
using ComShare.GL;

using ComTeacher;
using ComDB;

using ComLib.DB;

namespace PRJ_Sido
{
    public partial class F_SetteiHozon : ComControl.ComHimaSubFormA
    {
        #region 宣言

        /// <summary>
        /// Filled with G_Nen and the teacher's name to give the suggested export file name; with
        /// G_Nen 2 the result starts with "2年", then the name, then "先生指導要録CSV設定データ.db".
        /// </summary>
        private const string NEW_SDF_NAME = "{0}年{1}先生指導要録CSV設定データ.db";

        private TCN _C_TCN = null;

        #endregion

        #region プロパティ

        /// <summary>
        /// Must be assigned by the caller before an import runs, because the constructor leaves it
        /// null and DataImport uses it without a check.
        /// </summary>
        public TCN C_TCN
        {
            get
            {
                return _C_TCN;
            }
            set
            {
                _C_TCN = value;
            }
        }

        #endregion
        #region Init

        public F_SetteiHozon()
        {
            this.C_TCN = null;

            // この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent();
        }

        #endregion

        #region ボタン制御
        /// <summary>
        /// Runs the export or import chosen by the radio buttons. A cancelled or failed step
        /// returns false and leaves the dialog open. On success it sets DialogResult and closes the
        /// form here; every path returns false.
        /// </summary>
        protected override bool OnOkButton()
        {
            if (this.rdbWrite.Checked == true)
            {
                if (!this.DataExport())
                {
                    return false;
                }
                // Export reports Cancel and only a completed import reports OK, so the caller can
                // tell whether local settings were replaced.
                this.DialogResult = DialogResult.Cancel;
            }
            else
            {
                if (!this.DataImport())
                {
                    return false;
                }
                this.DialogResult = DialogResult.OK;
            }
            
            this.Close();
            return false;
        }
        #endregion
        #region 機能

        /// <summary>
        /// データの書き出し
        /// </summary>
        private bool DataExport()
        {
            // 保存場所設定
            string strFilePath = string.Format(NEW_SDF_NAME, clsGlobal.G_Nen.ToString(), DBGlobal.G_TC.D_TC_INFO.TeacherNm);
            strFilePath = ComShare.clsUtil.SDFSaveDialog(this, strFilePath, "保存先を指定してください");
            // An empty path means the save dialog was cancelled, so it returns without a message.
            if (string.IsNullOrEmpty(strFilePath))
            {
                return false;
            }
            // SDF作成・接続
            if (!clsDB.CreateDataBase(strFilePath))
            {
                clsMsg.ShowMessage(this, clsMsg.メッセージID.I0415);
                return false;
            }
            clsDB db = new clsDB();
            try
            {
                // 成績処理連携データのコネクト・作成関係
                DBGlobal.G_DB.Connect();

                // SDFDBにコネクト
                db.Connect(strFilePath, false);
                // The marker table, its row and the copied rows are committed together, so a
                // failure leaves none of them in the file.
                try
                {
                    // トランザクション開始
                    db.BeginTransaction();

                    // ------------------------------------------
                    // データ取得 or 作成
                    // ------------------------------------------
                    this.CreateTableM_EXPORT_SIDO_CSV(db);
                    // Copies only the current G_TeacherId's rows for the current G_Nendo from
                    // M_SIDO_CSV into the new file.
                    DBGlobal.G_DB.CopyTable(db, "M_SIDO_CSV", "TeacherId = " +
                        ComShare.clsUtil.gfncNullCnvStr(clsGlobal.G_TeacherId) +
                        " AND Nendo = " + clsGlobal.G_Nendo.ToString(), true);
                    #region CommitTransaction

                    // トランザクションコミット
                    db.Commit();

                    #endregion
                }
                catch (Exception ex)
                {
                    #region RollBack

                    // トランザクション中断
                    db.RollBack();
                    // エラーをスローする。

                    throw;

                    #endregion
                }
            }

            finally
            {
                // DBコネクト解除
                DBGlobal.G_DB.DisConnect(true);
                // This also runs when connecting or copying throws, so neither connection is left
                // open.
                db.DisConnect(true);
            }

            clsMsg.ShowMessage(this, clsMsg.メッセージID.I0093, "データの書き出し");
            return true;
        }

        private bool DataImport()
        {
            // 読込場所設定
            string strFilePath = ComShare.clsUtil.SDFOpenDialog(this, "読込むファイルを指定してください", false);
            if (string.IsNullOrEmpty(strFilePath))
            {
                return false;
            }

            // テーブルの確認
            clsDB db = new clsDB();
            object rtn = db.CheckDB(strFilePath);
            // A file reported as an older or newer version is refused before any connection is
            // made.
            if (Operators.ConditionalCompareObjectEqual(rtn, clsDB.チェック結果.古いバージョン, false) ||
                Operators.ConditionalCompareObjectEqual(rtn, clsDB.チェック結果.新しいバージョン, false))
            {
                clsMsg.ShowMessage(this, clsMsg.メッセージID.I0401, clsGlobal.G_Nendo.ToString(), clsGlobal.G_Nendo.ToString());
                return false;
            }

            try
            {
                // 読込DBに接続
                db.Connect(strFilePath, false);

                // 読込DBのチェック
                if (!CheckImportDB(db))
                {
                    // Returning here still runs the finally block, which disconnects both
                    // databases.
                    return (false);
                }

                // DBに接続
                DBGlobal.G_DB.Connect();

                // トランザクション開始
                DBGlobal.G_DB.BeginTransaction();

                // 読込データをDBにセット
                this.C_TCN.L_TC_SIDO_CSV.SidoCsvClear();
                // The list held by C_TCN is cleared first, so after import it holds only the rows
                // read from the file for the current G_Nen.
                LIST_TC_SIDO_CSV tcSidoCsvLIST = new LIST_TC_SIDO_CSV(db, string.Empty, clsGlobal.G_Nen);

                foreach (TC_SIDO_CSV tcSidoCsv in tcSidoCsvLIST.LIST)
                {
                    // Each row is rebound to the current teacher and G_Nen, so settings exported
                    // by another teacher become this teacher's own.
                    tcSidoCsv.TeacherId = clsGlobal.G_TeacherId;
                    tcSidoCsv.Nen = clsGlobal.G_Nen;

                    this.C_TCN.L_TC_SIDO_CSV.SetData(tcSidoCsv);
                }

                // Writes the rebuilt list to M_SIDO_CSV inside the open G_DB transaction; any
                // exception rolls it back and is rethrown.
                this.C_TCN.L_TC_SIDO_CSV.updateM_SIDO_CSV();
           
                #region CommitTransaction

                // トランザクションコミット
                DBGlobal.G_DB.Commit();
                #endregion
            }
            catch (Exception ex)
            {
                #region RollBack

                // トランザクション中断
                DBGlobal.G_DB.RollBack();

                // エラーをスローする。
                throw;

                #endregion
            }
            #region Finally

            finally
            {
                // DBコネクト解除
                db.DisConnect(true);
                DBGlobal.G_DB.DisConnect(true);
            }
            #endregion
            clsMsg.ShowMessage(this, clsMsg.メッセージID.I0093, "データの読み込み");
            return (true);
        }

        /// <summary>
        /// CSVエクスポート情報テーブルを作成
        /// </summary>
        /// <param name="DB"></param>
        public void CreateTableM_EXPORT_SIDO_CSV(clsDB DB)
        {
            
            // テーブル作成
            var sb = new StringBuilder();
            // Runs on the newly created export file inside its transaction. The single row
            // inserted below is what CheckImportDB later reads to accept or reject the file.
            sb.AppendLine("CREATE TABLE M_EXPORT_SIDO_CSV (");
            sb.AppendLine("     Nendo          smallint"      );
            sb.AppendLine("    ,Nen            tinyint"       );
            sb.AppendLine("    ,CreateDateTime nvarchar(30)"  );
            sb.AppendLine(")");
            DB.Execute(sb.ToString(), false);

            // 新規データ作成
            var sb2 = new StringBuilder();
            // A time of 14:07 appears as "時刻:14:07", with month and day as two digits each after
            // "日付:". The text is only shown back in the import confirmation.
            var strCreateDateTime = DateAndTime.Now.ToString("日付:MM/dd 時刻:HH:mm");
            sb2.AppendLine("INSERT INTO M_EXPORT_SIDO_CSV (");
            sb2.AppendLine("     Nendo " );
            sb2.AppendLine("    ,Nen " );
            sb2.AppendLine("    ,CreateDateTime " );
            sb2.AppendLine(") VALUES (");
            sb2.AppendLine("     " + ComShare.clsUtil.gfncNullCnvInt(Conversions.ToString(clsGlobal.G_Nendo)));
            sb2.AppendLine("    ," + ComShare.clsUtil.gfncNullCnvInt(Conversions.ToString(clsGlobal.G_Nen)));
            sb2.AppendLine("    ," + ComShare.clsUtil.gfncNullCnvStr(strCreateDateTime));
            sb2.AppendLine(")");
            DB.Execute(sb2.ToString(),false);

        }

        /// <summary>
        /// Accepts an import file only if it has M_EXPORT_SIDO_CSV, its first row matches the
        /// current G_Nendo and G_Nen, and the user confirms after seeing the stored creation time.
        /// Each rejection shows its own message and returns false.
        /// </summary>
        private bool CheckImportDB(clsDB DB)
        {
            // テーブル確認
            if (!DB.IsExist("M_EXPORT_SIDO_CSV"))
            {
                clsMsg.ShowMessage(this, clsMsg.メッセージID.I0111);
                return (false);
            }

           
            // バージョン確認
            var sb = new StringBuilder();
            sb.AppendLine("SELECT ");
            sb.AppendLine("      Nendo ");
            sb.AppendLine("     ,Nen ");
            sb.AppendLine("     ,CreateDateTime ");
            sb.AppendLine("FROM ");
            sb.AppendLine("     M_EXPORT_SIDO_CSV ");
            using (var dt = DB.Fill(sb.ToString())) {
                // Only the first row is read, since export writes exactly one. A file exported for
                // another G_Nendo is refused with a message naming the current one.
                if (Conversions.ToInteger(dt.Rows[0]["Nendo"].ToString()) != clsGlobal.G_Nendo)
                {
                    clsMsg.ShowMessage(this, clsMsg.メッセージID.I0324, "ひまわり先生"+clsGlobal.G_Nendo.ToString());
                    return(false);
                   
                }
                // A file exported at G_Nen 2 is refused when the current G_Nen is 3, because
                // imported rows would be rebound to the current G_Nen.
                if (Conversions.ToInteger(dt.Rows[0]["Nen"].ToString()) != clsGlobal.G_Nen)
                {
                    clsMsg.ShowMessage(this, clsMsg.メッセージID.I0110);
                    return (false);
                }
                // Answering No leaves the local settings untouched, because the caller has not yet
                // cleared or written anything.
                if (clsMsg.ShowMessage(this, clsMsg.メッセージID.Q0411, dt.Rows[0]["CreateDateTime"].ToString()) == DialogResult.No) 
                { 
                    return (false);
                }

            }
            return (true);
        }
#endregion
    }
}
