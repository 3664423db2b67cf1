/*
 * Exports the current class's guidance-record data when the data-create button is pressed. It asks
 * F_Sido_Exp for an output mode and whether to add the 道徳 column, asks for a target path, and
 * checks that the path can be written. It then writes one record per student, either as a UTF-8
 * CSV file or as rows in a copied Access database. Both branches walk the same student list from
 * C_CL.L_JD_BASE and read the same sources: viewpoint marks from L_JD_SIDO_HYOKA, ratings from
 * L_JD_SIDO_HYOTEI, L_JD_INFO records 1 to 3 summed for attendance, and record 9 for the text
 * fields. Both outputs are positional, so the CSV header and the MDB table layout must stay in
 * step with the order of the appends.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using System.IO;
using Microsoft.VisualBasic.CompilerServices;
using ComShare;
using ComShare.GL;
using ComShare.MS;
using ComShare.CS;
using ComClass;
using ComDB;

namespace PRJ_Sido		
{
	public partial class F_Sido : ComControl.ComHimaFormC
	{
		/// <summary>
		/// Runs the whole export on the UI thread; cancelling either dialog ends the method with
		/// nothing written.
		/// </summary>
		private void btnDataCreate_Click(System.Object sender, System.EventArgs e)
		{
			DialogResult dr = DialogResult.Cancel;
			PRJ_Sido.F_Sido_Exp.出力モード mode = PRJ_Sido.F_Sido_Exp.出力モード.CSV;
			bool isDotoku = false;
			// The options form is disposed at the end of the using block, so its result, mode and
			// checkbox state are copied into locals while it still exists.
			using (F_Sido_Exp f = new F_Sido_Exp()) {
				dr = f.ShowDialog(this);
				mode = f.OutPutMode;
				isDotoku = f.chkDotoku.Checked;
			}
			
			// Any result other than OK returns without asking for a path.
			if (dr == DialogResult.OK) {
				SaveFileDialog sd = new SaveFileDialog();
				// The suggested name is built from G_Wareki, grade and class; with Nen 3 and Kumi
				// "2" it ends in "_3年2組指導要録データ" before the extension is added below.
				string filename = clsGlobal.G_Wareki + "_" + C_CL.D_CL_INFO.Nen.ToString() + "年" + C_CL.D_CL_INFO.Kumi + "組指導要録データ";
				// Only these two modes set a name and filter; any other value leaves both unset
				// and falls through the later switch without writing anything.
				switch (mode) {
					case PRJ_Sido.F_Sido_Exp.出力モード.CSV:
						sd.FileName = filename + ".csv";
						sd.Filter = "csv(*.csv)|*.csv";
						break;
					case PRJ_Sido.F_Sido_Exp.出力モード.MDB:
						sd.FileName = filename + ".mdb";
						sd.Filter = "mdb(*.mdb)|*.mdb";
						break;
				}
				
				sd.Title = "保存先を指定して下さい。";
				
				// RestoreDirectory puts the process's current directory back after the dialog
				// closes, and CheckFileExists false lets the user type a name that does not exist
				// yet.
				sd.InitialDirectory = clsUtil.GetDesktopDir() + "\\";
				sd.RestoreDirectory = true;
				sd.CheckFileExists = false;
				// Holds the chosen target path for both output modes.
				string ExcelFile = string.Empty;
				
				if (sd.ShowDialog(this) == DialogResult.OK) {
					ExcelFile = sd.FileName;
					
					// Both branches overwrite an existing file, so only an existing file is
					// checked; a new name skips straight to the export.
					if (File.Exists(ExcelFile)) {
						FileAttributes attributes = File.GetAttributes(ExcelFile);
						
						if ((attributes & FileAttributes.ReadOnly) == FileAttributes.ReadOnly) {
							clsMsg.ShowMessage(this, clsMsg.メッセージID.同じ名前のファイルがあり読込専用のため保存できない);
							return ;
						}
						
						bool bOk = false;
						
						// Write-access probe: opening in Append mode adds nothing and leaves the
						// existing bytes in place, so a sharing or permission failure surfaces
						// here before any export work, and the handle is closed at once.
						int FileNo = FileSystem.FreeFile();
						
						try {
							FileSystem.FileOpen(FileNo, ExcelFile, OpenMode.Append);
							bOk = true;
							FileSystem.FileClose(FileNo);
						}
						catch (Exception ex) {
							// Records and then clears the Visual Basic error state, so the
							// exception is swallowed and only bOk reports the outcome.
							ProjectData.SetProjectError(ex);
							ProjectData.ClearProjectError();
						}
						
						// A failed probe shows the same message as the read-only case.
						if (!bOk) {
							clsMsg.ShowMessage(this, clsMsg.メッセージID.同じ名前のファイルがあり読込専用のため保存できない);
							return ;
						}
					}
					
					switch (mode) {
						case PRJ_Sido.F_Sido_Exp.出力モード.CSV:
						{
							// The whole file is built in memory and written once at the end, so an
							// exception during a lookup leaves the target file untouched.
							StringBuilder sb = new StringBuilder();
							
							//見出し
							sb.Append("\"年度\",\"年\",\"組\",\"出席番号\",\"名前\"");
							//基本的な教科、道徳、総合的な学習の時間、特別活動、行動の記録、総合所見及び指導上参考となる諸事項、出欠の記録、備考
							sb.Append(",\"国語　関心・意欲・態度\",\"国語　話す・聞く能力\",\"国語　書く能力\",\"国語　読む能力\",\"国語　言語\",\"国語　予備\"" + ",\"社会　関心・意欲・態度\",\"社会　思考・判断・表現\",\"社会　観察・資料活用の技能\",\"社会　知識・理解\",\"社会　予備\"" + ",\"算数　関心・意欲・態度\",\"算数　数学的な考え方\",\"算数　技能\",\"算数　知識・理解\",\"算数　予備\"" + ",\"理科　関心・意欲・態度\",\"理科　科学的な思考・表現\",\"理科　観察・実験の技能\",\"理科　知識・理解\",\"理科　予備\"" + ",\"生活　関心・意欲・態度\",\"生活　思考・表現\",\"生活　気付き\",\"生活　予備\"" + ",\"音楽　関心・意欲・態度\",\"音楽　表現の創意工夫\",\"音楽　表現の技能\",\"音楽　鑑賞の能力\",\"音楽　予備\"" + ",\"図画工作　関心・意欲・態度\",\"図画工作　発想や構想の能力\",\"図画工作　創造的な技能\",\"図画工作　鑑賞の能力\",\"図画工作　予備\"" + ",\"家庭　関心・意欲・態度\",\"家庭　創意工夫する能力\",\"家庭　生活の技能\",\"家庭　知識・理解\",\"家庭　予備\"" + ",\"体育　関心・意欲・態度\",\"体育　思考・判断\",\"体育　運動の技能\",\"体育　知識・理解\",\"体育　予備\"");
							// One rating column per subject, in the same order as the nine-step m
							// loop below.
							sb.Append(",\"国語　評定\",\"社会　評定\",\"算数　評定\",\"理科　評定\",\"生活　評定\",\"音楽　評定\",\"図画工作　評定\",\"家庭　評定\",\"体育　評定\"");
							sb.Append(",\"総合的な学習　学習活動\",\"総合的な学習　観点\",\"総合的な学習　評価\"");
							sb.Append(",\"学級活動評価\",\"児童会活動評価\",\"クラブ活動評価\",\"行事評価\"");
							sb.Append(",\"年間行動1（基本的な生活習慣）\",\"年間行動2（健康・体力の向上）\",\"年間行動3（自主・自立）\",\"年間行動4（責任感）\",\"年間行動5（創意工夫）\",\"年間行動6（思いやり・協力）\",\"年間行動7（生命尊重・自然愛護）\",\"年間行動8（勤労・奉仕）\",\"年間行動9（公正・公平）\",\"年間行動10（公共心・公徳心）\"");
							sb.Append(",\"総合所見年間\"");
							sb.Append(",\"授業日数\",\"忌引\",\"欠席\",\"出席\"");
							sb.Append(",\"備考年間\"");
							// These four headers line up with GKatsudo, GKanten, GHyouka and the
							// empty alignment column appended after 備考 in each row.
							sb.Append(",\"英語　観点1\",\"英語　観点2\",\"英語　観点3\",\"英語　観点99 予備\"");
							// The optional column comes last in both the header and the rows, so
							// enabling it moves no other column.
							if (isDotoku) {
								sb.Append(",\"道徳年間\"");
							}
							sb.Append("\r\n");
							
							//本体
							foreach (ComClass.JD_BASE SidoBaseInfo in C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)) {
								// Totals restart for each student and are summed over L_JD_INFO
								// records 1 to 3; the do-while runs its body exactly three times.
								int 授業日数年間 = 0;
								int 忌引年間 = 0;
								int 要出席年間 = 0;
								int 欠席年間 = 0;
								int 出席年間 = 0;
								int col = 1;
								do {
									JD_INFO SidoInfo = C_CL.L_JD_INFO.FindData(col, SidoBaseInfo.JidoId);
									授業日数年間 += SidoInfo.Jnichi;
									忌引年間 += SidoInfo.TeiKib;
									要出席年間 += SidoInfo.YouSyuseki;
									欠席年間 += SidoInfo.Kesseki;
									出席年間 += SidoInfo.Syuseki;
									col++;
								} while (col <= 3);
								
								// Every field is quoted and cut to a fixed width: LSet pads or
								// truncates to the width and RTrim drops the padding, so
								// LSet("AB", 4) gives "AB  " and then "AB", while a 45-character
								// name at width 40 keeps its first 40.
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(clsGlobal.G_Nendo.ToString(), 4))) + "\",")); //年度
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(C_CL.D_CL_INFO.Nen.ToString(), 1))) + "\",")); //年
								// Text fields double embedded quotes for CSV quoting; fields built
								// from numbers skip this.
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(C_CL.D_CL_INFO.Kumi.Replace("\"", "\"\""), 10))) + "\",")); //組
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(Conversions.ToString( SidoBaseInfo.MeiboNo), 2))) + "\",")); //出席番号
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoBaseInfo.Name.Replace("\"", "\"\""), 40))) + "\",")); //名前

								//基本的な教科、道徳、総合的な学習の時間、特別活動、行動の記録、総合所見及び指導上参考となる諸事項、出欠の記録、備考
								int n = 1;
								// n walks the nine subjects and k the viewpoints 0 to 4 within
								// each subject.
								do {
									int k = 0;
									do {
										// Viewpoint 4 is written only for the subject whose ID
										// matches 国語, and viewpoint 3 is dropped for the subject
										// matching 英語. A subject that is neither therefore writes
										// k = 0..3 plus the blank at the end of the block, giving
										// five columns, as in 社会's header. Changing these rules
										// shifts every later column.
										if (!((k == 3 && n == Conversions.ToDouble(InputCharTypeExtend.ToID(clsCst.教科コード.英語))) || (k == 4 && n != Conversions.ToDouble(InputCharTypeExtend.ToID(clsCst.教科コード.国語))))) {
											//観点の評価
											JD_SIDO_HYOKA SidoHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(SidoBaseInfo.JidoId, 9, n, k);
											sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoHyoka.Hyoka.Replace("\"", "\"\""), 1))) + "\",")); //指導区分
										}
										k++;
									} while (k <= 4);
									// Closes each subject block with an empty column, the one
									// headed 予備.
									sb.Append(("\"" + "" + "\",")); //評定
									n++;
								} while (n <= 9);
								int m = 1;
								do {
									// The gfncEmptyCnvInt result is concatenated into a string and
									// cut to one character.
									JD_SIDO_HYOTEI SidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(SidoBaseInfo.JidoId, 9, m);
									sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(""+clsUtil.gfncEmptyCnvInt(SidoHyotei.Hyotei), 1))) + "\",")); //評定
									m++;
								} while (m <= 9);
								
								//総合的な学習の時間
								JD_INFO SidoInfoCol9 = default(JD_INFO);
								// Record 9 of L_JD_INFO supplies every text field written below;
								// it is fetched once per student.
								SidoInfoCol9 = C_CL.L_JD_INFO.FindData(9, SidoBaseInfo.JidoId);
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.SGnaiyo.Replace("\"", "\"\""), 400))) + "\",")); //学習活動
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.SKanten.Replace("\"", "\"\""), 60))) + "\",")); //観点
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.SHyouka.Replace("\"", "\"\""), 400))) + "\",")); //評価
								
								//特別活動
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.GkatsuM.Replace("\"", "\"\""), 1))) + "\",")); //学級
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.JkatsuM.Replace("\"", "\"\""), 1))) + "\",")); //児童
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.CkatsuM.Replace("\"", "\"\""), 1))) + "\",")); //クラブ
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.GyojiM.Replace("\"", "\"\""), 1))) + "\",")); //行事
								
								//行動の記録
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou1.Replace("\"", "\"\""), 1))) + "\",")); //行動1
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou2.Replace("\"", "\"\""), 1))) + "\",")); //行動2
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou3.Replace("\"", "\"\""), 1))) + "\",")); //行動3
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou4.Replace("\"", "\"\""), 1))) + "\",")); //行動4
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou5.Replace("\"", "\"\""), 1))) + "\",")); //行動5
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou6.Replace("\"", "\"\""), 1))) + "\",")); //行動6
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou7.Replace("\"", "\"\""), 1))) + "\",")); //行動7
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou8.Replace("\"", "\"\""), 1))) + "\",")); //行動8
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou9.Replace("\"", "\"\""), 1))) + "\",")); //行動9
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou10.Replace("\"", "\"\""), 1))) + "\",")); //行動10
								
								//総合所見及び指導上参考となる諸事項
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Syoken.Replace("\"", "\"\""), 1000))) + "\",")); //所見
								
								//出欠の記録
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(授業日数年間.ToString(), 3))) + "\",")); //授業日数
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(忌引年間.ToString(), 3))) + "\",")); //忌引
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(欠席年間.ToString(), 3))) + "\",")); //欠席
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(出席年間.ToString(), 3))) + "\",")); //出席
								
								//備考
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.Biko.Replace("\"", "\"\""), 100))) + "\",")); //備考
								
								//外国語活動記録
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.GKatsudo.Replace("\"", "\"\""), 200))) + "\",")); //活動名
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.GKanten.Replace("\"", "\"\""), 200))) + "\",")); //観点
								sb.Append(("\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.GHyouka.Replace("\"", "\"\""), 200))) + "\",")); //評価
								// This last fixed column has no trailing comma, so the optional 道徳
								// field supplies its own leading comma.
								sb.Append(("\"" + "" + "\"")); //リスト用列合わせ
								
								//道徳年間
								if (isDotoku) {
									sb.Append("," + "\"" + Conversions.ToString(Strings.RTrim(Strings.LSet(SidoInfoCol9.DotokuSyoken.Replace("\"", "\"\""), 1000))) + "\"");
								}
								
								// Each row ends with CRLF, matching the header line.
								sb.Append("\r\n");
							}
							
							//結果をファイルに書き込む
							System.Text.Encoding encoding = new System.Text.UTF8Encoding(false);
							StreamWriter w = new StreamWriter(ExcelFile, false, encoding);
							w.Write(sb.ToString());
							w.Close();
							
							// Shown only after the file has been written and closed.
							clsMsg.ShowMessage(this, clsMsg.メッセージID.作業正常終了);
							break;
						}
						case PRJ_Sido.F_Sido_Exp.出力モード.MDB:
							// Starts from a copy of the file at P_KikanHenkanPass, overwriting the
							// chosen path; the inserts below write into that copy's M_CLASS and
							// D_SIDO_HENKAN tables.
							File.Copy(ComShare.GL.Path.P_KikanHenkanPass, ExcelFile, true);
							
							string connectionString = "provider=microsoft.jet.oledb.4.0;data source=" + ExcelFile + ";persist security info=false;jet oledb:database password=" + MDBPassword;
							System.Data.OleDb.OleDbConnection conn = null;
							System.Data.OleDb.OleDbTransaction trn = null;
							System.Data.OleDb.OleDbCommand comm = null;
							
							try {
								conn = new System.Data.OleDb.OleDbConnection(connectionString);
								conn.Open();
								// All inserts share one transaction, so any failure undoes every
								// row, though the copied file stays on disk.
								trn = conn.BeginTransaction();
								
								//M_CLASSテーブルに書き込む
								System.Text.StringBuilder sb = new System.Text.StringBuilder();
								sb.AppendLine("INSERT INTO M_CLASS (");
								sb.AppendLine("     intNendo ");
								sb.AppendLine("    ,bytNen ");
								sb.AppendLine("    ,strKumi ");
								sb.AppendLine("    ,strTeacher ");
								sb.AppendLine("    ,strPassword ");
								sb.AppendLine(") VALUES (");
								sb.AppendLine("     " + clsUtil.gfncNullCnvInt(clsGlobal.G_Nendo.ToString()));
								sb.AppendLine("    ," + clsUtil.gfncNullCnvInt(C_CL.D_CL_INFO.Nen.ToString()));
								sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(C_CL.D_CL_INFO.Kumi, 10))));
								sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(DBGlobal.G_TC.D_TC_INFO.TeacherNm));
								sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(DBGlobal.G_TC.D_TC_INFO.Password));
								sb.AppendLine(")");
								
								comm = conn.CreateCommand();
								comm.CommandText = sb.ToString();
								// ADO.NET requires a command on a connection with a pending
								// transaction to be enlisted in it, or ExecuteNonQuery throws.
								comm.Transaction = trn;
								comm.ExecuteNonQuery();
								
								//D_SIDO_HENKANテーブルに書き込む
								foreach (ComClass.JD_BASE SidoBaseInfo in C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)) {
									int 授業日数年間 = 0;
									int 忌引年間 = 0;
									int 要出席年間 = 0;
									int 欠席年間 = 0;
									int 出席年間 = 0;
									int col = 1;
									do {
										JD_INFO SidoInfo = C_CL.L_JD_INFO.FindData(col, SidoBaseInfo.JidoId);
										授業日数年間 += SidoInfo.Jnichi;
										忌引年間 += SidoInfo.TeiKib;
										要出席年間 += SidoInfo.YouSyuseki;
										欠席年間 += SidoInfo.Kesseki;
										出席年間 += SidoInfo.Syuseki;
										col++;
									} while (col <= 3);
									
									sb = new System.Text.StringBuilder();
									// No column list is given, so the values must match the
									// table's column order and count exactly.
									sb.AppendLine("INSERT INTO D_SIDO_HENKAN");
									sb.AppendLine("VALUES (");
									sb.AppendLine("     " + clsUtil.gfncNullCnvInt(clsGlobal.G_Nendo.ToString()));
									sb.AppendLine("    ," + clsUtil.gfncNullCnvInt(C_CL.D_CL_INFO.Nen.ToString()));
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(C_CL.D_CL_INFO.Kumi, 10))));
									sb.AppendLine("    ," + clsUtil.gfncNullCnvInt(SidoBaseInfo.MeiboNo.ToString()));
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoBaseInfo.Name, 40))));
									
									//基本的な教科、道徳、総合的な学習の時間、特別活動、行動の記録、総合所見及び指導上参考となる諸事項、出欠の記録、備考
									int n = 1;
									do {
										int k = 0;
										do {
											// Uses the same skip rules as the CSV branch, so each
											// subject contributes the same number of values.
											if (!((k == 3 && n == Conversions.ToDouble(InputCharTypeExtend.ToID(clsCst.教科コード.英語))) || (k == 4 && n != Conversions.ToDouble(InputCharTypeExtend.ToID(clsCst.教科コード.国語))))) {
												//観点の評価
												JD_SIDO_HYOKA SidoHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(SidoBaseInfo.JidoId, 9, n, k);
												sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoHyoka.Hyoka, 1)))); //指導区分
											}
											k++;
										} while (k <= 4);
										sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(string.Empty)); //評定
										n++;
									} while (n <= 9);
									int m = 1;
									do {
										JD_SIDO_HYOTEI SidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(SidoBaseInfo.JidoId, 9, m);
										// Unlike the CSV branch, the rating's own string form is
										// passed to gfncNullCnvInt.
										sb.AppendLine("    ," + clsUtil.gfncNullCnvInt(SidoHyotei.Hyotei.ToString())); //評定
										m++;
									} while (m <= 9);
									
									//総合的な学習の時間
									JD_INFO SidoInfoCol9 = default(JD_INFO);
									SidoInfoCol9 = C_CL.L_JD_INFO.FindData(9, SidoBaseInfo.JidoId);
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.SGnaiyo, 400)))); //学習活動
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.SKanten, 60)))); //観点
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.SHyouka, 400)))); //評価
									
									//特別活動
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.GkatsuM, 1)))); //学級
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.JkatsuM, 1)))); //児童
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.CkatsuM, 1)))); //クラブ
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.GyojiM, 1)))); //行事
									
									//行動の記録
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou1, 1)))); //行動1
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou2, 1)))); //行動2
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou3, 1)))); //行動3
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou4, 1)))); //行動4
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou5, 1)))); //行動5
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou6, 1)))); //行動6
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou7, 1)))); //行動7
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou8, 1)))); //行動8
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou9, 1)))); //行動9
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Koudou10, 1)))); //行動10
									
									//総合所見及び指導上参考となる諸事項
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Syoken, 1000)))); //所見
									
									//出欠の記録
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(授業日数年間.ToString(), 3)))); //授業日数
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(忌引年間.ToString(), 3)))); //忌引
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(欠席年間.ToString(), 3)))); //欠席
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(出席年間.ToString(), 3)))); //出席
									
									//備考
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.Biko, 100)))); //備考
									// These two empty values after 備考 have no CSV counterpart;
									// they hold table positions so the 外国語 values land in their
									// own columns.
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(string.Empty));
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(string.Empty));
									
									//外国語活動記録
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.GKatsudo, 200)))); //活動名
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.GKanten, 200)))); //観点
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(Strings.RTrim(Strings.LSet(SidoInfoCol9.GHyouka, 200)))); //評価
									
									// Alignment column; there is no 道徳 value in this row, so
									// isDotoku has no effect in this branch.
									sb.AppendLine("    ," + clsUtil.gfncNullCnvStr(string.Empty)); //リスト用列合わせ
									
									//道徳年間はない
									
									sb.AppendLine(")");
									
									// Each row gets its own command, enlisted in the same
									// transaction.
									comm = conn.CreateCommand();
									comm.CommandText = sb.ToString();
									comm.Transaction = trn;
									comm.ExecuteNonQuery();
								}
								// Commit runs only after every student's row has been inserted.
								trn.Commit();
							} catch (Exception ex) {
								ProjectData.SetProjectError(ex);
								// Rolls back and rethrows, so the success message is skipped and
								// the exception reaches the caller.
								if (trn != null) {
									trn.Rollback();
								}
								throw;
							} finally {
								// Disposes the command, then the transaction, then the connection,
								// whether or not the inserts succeeded.
								if (comm != null) {
									comm.Dispose();
								}
								
								if (trn != null) {
									trn.Dispose();
								}
								
								if (conn != null) {
									conn.Close();
									conn.Dispose();
								}
							}
							// Reached only after a successful commit.
							clsMsg.ShowMessage(this, clsMsg.メッセージID.作業正常終了);
							break;
					}
				}
			}
		}
		
	}
}
