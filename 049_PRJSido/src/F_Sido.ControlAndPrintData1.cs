/*
 * Supports the child-record (指導) form: helper methods map a year number 1–6 to fixed cell
 * positions, ProcExecute saves the print defaults, and the Control methods switch buttons and
 * preview pages to match the chosen radio buttons. SetListJido fills the child list and stores the
 * selected child in _JidoId. GetPrintData1 reads _JidoId and _TC_PRINT_DEFAULT to decide which
 * children get rows. GetPrintData1 builds the whole column layout first and then adds one row per
 * child, reading the class data held in C_CL.
 */
#pragma warning disable IDE1006

namespace PRJ_Sido
{
	using System;
	using Microsoft.VisualBasic;
	using Microsoft.VisualBasic.CompilerServices;
	using ComDB;
	using System.Data;
	using ComClass;
	using ComShare;
	using ComShare.CS;
	using ComShare.GL;
	
	public partial class F_Sido : ComControl.ComHimaFormC
	{
		
		/// <summary>
		/// Each year 1–6 stays on row 18, and the second argument to clsUtil.ExlR1C1ToA1 starts at
		/// 9 and steps by 25 (9, 34, 59, 84, 109, 134). Any other Nen, including 0, returns
		/// string.Empty, so callers must handle an empty address.
		/// </summary>
		string GetHyokaCell4(int Nen)
		{
			switch (Nen) {
				case 1:
					return clsUtil.ExlR1C1ToA1(18, 9);
				case 2:
					return clsUtil.ExlR1C1ToA1(18, 34);
				case 3:
					return clsUtil.ExlR1C1ToA1(18, 59);
				case 4:
					return clsUtil.ExlR1C1ToA1(18, 84);
				case 5:
					return clsUtil.ExlR1C1ToA1(18, 109);
				case 6:
					return clsUtil.ExlR1C1ToA1(18, 134);
				default:
					return string.Empty;
			}
		}
		/// <summary>
		/// Years 1–3 use the second argument 9 with rows 90, 93 and 96, three rows apart. Years 4–6
		/// repeat those rows with 85, so year 5 maps to (93, 85). Out-of-range years return
		/// string.Empty.
		/// </summary>
		string GetDotokuCell4(int Nen)
		{
			switch (Nen) {
				case 1:
					return clsUtil.ExlR1C1ToA1(90, 9);
				case 2:
					return clsUtil.ExlR1C1ToA1(93, 9);
				case 3:
					return clsUtil.ExlR1C1ToA1(96, 9);
				case 4:
					return clsUtil.ExlR1C1ToA1(90, 85);
				case 5:
					return clsUtil.ExlR1C1ToA1(93, 85);
				case 6:
					return clsUtil.ExlR1C1ToA1(96, 85);
				default:
					return string.Empty;
			}
		}
		/// <summary>
		/// Same two-block layout as GetDotokuCell4, but the rows are six apart (100, 106, 112) and
		/// the second block uses 75 instead of 85.
		/// </summary>
		string GetKoudou1Cell4(int Nen)
		{
			switch (Nen) {
				case 1:
					return clsUtil.ExlR1C1ToA1(100, 9);
				case 2:
					return clsUtil.ExlR1C1ToA1(106, 9);
				case 3:
					return clsUtil.ExlR1C1ToA1(112, 9);
				case 4:
					return clsUtil.ExlR1C1ToA1(100, 75);
				case 5:
					return clsUtil.ExlR1C1ToA1(106, 75);
				case 6:
					return clsUtil.ExlR1C1ToA1(112, 75);
				default:
					return string.Empty;
			}
		}
		/// <summary>
		/// Rows 119, 125 and 131 are repeated for years 4–6 with 85, so year 6 maps to (131, 85).
		/// Any other value gives string.Empty.
		/// </summary>
		string GetSyokenCell4(int Nen)
		{
			switch (Nen) {
				case 1:
					return clsUtil.ExlR1C1ToA1(119, 9);
				case 2:
					return clsUtil.ExlR1C1ToA1(125, 9);
				case 3:
					return clsUtil.ExlR1C1ToA1(131, 9);
				case 4:
					return clsUtil.ExlR1C1ToA1(119, 85);
				case 5:
					return clsUtil.ExlR1C1ToA1(125, 85);
				case 6:
					return clsUtil.ExlR1C1ToA1(131, 85);
				default:
					return string.Empty;
			}
		}
		/// <summary>
		/// The row is 140 + Nen - 1, so year 1 gives row 140 and year 6 gives row 145. Nothing
		/// checks the range here, so Nen 0 gives row 139 rather than an empty string. The six
		/// attendance helpers share these rows and differ only in the second argument, which steps
		/// by 12 (14 to 74).
		/// </summary>
		string GetJnichiCell4(int Nen)
		{
			return clsUtil.ExlR1C1ToA1(140 + Nen - 1, 14);
		}
		string GetTeiKibCell4(int Nen)
		{
			return clsUtil.ExlR1C1ToA1(140 + Nen - 1, 26);
		}
		string GetYouSyusekiCell4(int Nen)
		{
			return clsUtil.ExlR1C1ToA1(140 + Nen - 1, 38);
		}
		string GetKessekiCell4(int Nen)
		{
			return clsUtil.ExlR1C1ToA1(140 + Nen - 1, 50);
		}
		string GetSyusekiCell4(int Nen)
		{
			return clsUtil.ExlR1C1ToA1(140 + Nen - 1, 62);
		}
		/// <summary>
		/// The last of the six attendance columns; its row formula matches the five helpers above,
		/// so all six stay on one line per year.
		/// </summary>
		string GetBikoCell4(int Nen)
		{
			return clsUtil.ExlR1C1ToA1(140 + Nen - 1, 74);
		}

		/// <summary>
		/// Returns true only after the commit succeeds. On any exception it rolls back and rethrows
		/// the original error, so callers see either true or an exception, never false.
		/// </summary>
		private bool ProcExecute()
		{
			
			try {
				DBGlobal.G_DB.Connect();
				try {
					// The transaction is opened only after Connect, and the update runs inside it,
					// so the commit or rollback covers exactly that one update.
					DBGlobal.G_DB.BeginTransaction();
					DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT();
					DBGlobal.G_DB.Commit();
					return true;
				} catch (Exception) {
					DBGlobal.G_DB.RollBack();
					throw;
				}
			} finally {
				// Runs on every path, including after return true and after the rethrow, so the
				// connection is released either way.
				DBGlobal.G_DB.DisConnect(true);
			}
		}
		
		/// <summary>
		/// Fills lstJido from C_CL.L_JD_BASE, then selects the first child whose TenFlg is not 1.
		/// If every child has TenFlg 1, nothing is selected here and _JidoId takes whatever
		/// SelectedValue the list already holds. With an empty list, _JidoId is left unchanged.
		/// </summary>
		private void SetListJido()
		{
			lstJido.SetListJido(C_CL.L_JD_BASE);
			
			if (C_CL.L_JD_BASE.LIST.Count > 0) {
				//個人情報ではないクラスの先頭を選択する
				foreach (var JD_BASE in C_CL.L_JD_BASE.LIST) {
					if (JD_BASE.TenFlg != 1) {
						this.lstJido.SelectedValue = JD_BASE.JidoId;
						break;
					}
				}
				
				// GetPrintData1 filters on this cached id, so it must be refreshed whenever the
				// list is refilled.
				_JidoId = this.lstJido.SelectedValue;
			}
		}
		
		/// <summary>
		/// The radio buttons are tested in order 1 to 4, and only the first checked one is applied.
		/// Comparing Flg with Checked just tests whether Checked is true. Button positions are
		/// measured from btnKyoka's current Top.
		/// </summary>
		private void ControlYousiki()
		{
			int BaseTop = btnKyoka.Top;
			bool Flg = true;
			
			if (Flg == rdbYousiki1.Checked) {
				pnlPage.Enabled = true;
				
				// For teachers other than 主任 in styles 1–3, the three edit buttons are shown and
				// btnKyoka is hidden. Dtk, Tok and Skn are stacked 43 apart, ending at BaseTop:
				// with BaseTop 300 they land at 214, 257 and 300. For 主任 the buttons keep their
				// current state.
				if (DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString() != clsCst.先生区分.主任.ToID()) {
					// 基本の所見を編集
					btnEditGak.Visible = true;
					btnEditSou.Visible = true;
					btnEditGai.Visible = true;
					btnKyoka.Visible = false;
					
					btnEditDtk.Top = BaseTop - 43 * 2;
					btnEditTok.Top = BaseTop - 43;
					btnEditSkn.Top = BaseTop;
				}
			} else if (Flg == rdbYousiki2.Checked) {
				pnlPage.Enabled = true;
				
				if (DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString() != clsCst.先生区分.主任.ToID()) {
					// 基本の所見を編集
					btnEditGak.Visible = true;
					btnEditSou.Visible = true;
					btnEditGai.Visible = true;
					btnKyoka.Visible = false;
					
					btnEditDtk.Top = BaseTop - 43 * 2;
					btnEditTok.Top = BaseTop - 43;
					btnEditSkn.Top = BaseTop;
				}
			} else if (Flg == rdbYousiki3.Checked) {
				// Style 3 disables page selection and then forces page 1, so the preview cannot
				// stay on page 2.
				pnlPage.Enabled = false;
				
				if (DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString() != clsCst.先生区分.主任.ToID()) {
					// 基本の所見を編集
					btnEditGak.Visible = true;
					btnEditSou.Visible = true;
					btnEditGai.Visible = true;
					btnKyoka.Visible = false;
					
					btnEditDtk.Top = BaseTop - 43 * 2;
					btnEditTok.Top = BaseTop - 43;
					btnEditSkn.Top = BaseTop;
				}
				
				// １ページ目に戻る
				try {
					// _LoadFlag is true only while rdbPage1 is being checked, and the finally
					// resets it even if that assignment throws.
					_LoadFlag = true;
					
					rdbPage1.Checked = true;
				} finally {
					_LoadFlag = false;
				}
			} else if (Flg == rdbYousiki4.Checked) {
				// 基本の所見を編集
				if (DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString() != clsCst.先生区分.主任.ToID()) {
					// Style 4 reverses the visibility and moves the three buttons up one more
					// slot: with BaseTop 300 they land at 171, 214 and 257. This leaves BaseTop
					// for the now-visible btnKyoka.
					btnEditGak.Visible = false;
					btnEditSou.Visible = false;
					btnEditGai.Visible = false;
					btnKyoka.Visible = true;
					
					btnEditDtk.Top = BaseTop - 43 * 3;
					btnEditTok.Top = BaseTop - 43 * 2;
					btnEditSkn.Top = BaseTop - 43;
				}
				
				pnlPage.Enabled = true;
			}
			
			// Repaints the right panel at once so the moved and shown buttons appear together.
			pnlRight.Update();
		}
		
		/// <summary>
		/// ページの表示
		/// </summary>
		/// <remarks></remarks>
		private void ControlPage()
		{
			// 表示用のページを消す
			rvwSido.Document.Pages.Clear();
			// An empty SectionDocument is loaded before the insert. If the cached page for the
			// chosen radio is null, or neither page radio is checked, the viewer shows an empty
			// document.
			rvwSido.LoadDocument(new GrapeCity.ActiveReports.Document.SectionDocument());

			// ページの挿入
			bool Flg = true;
			
			if (Flg == rdbPage1.Checked) {
				if (this._SidoPage1 != null) rvwSido.Document.Pages.Insert(0, this._SidoPage1);
			} else if (Flg == rdbPage2.Checked) {
				if (this._SidoPage2 != null) rvwSido.Document.Pages.Insert(0, this._SidoPage2);
			}
			
			// 表示位置指定
			rvwSido.ReportViewer.Zoom = -1;
		}
		
		/// <summary>
		/// For every child in class G_ClassId, CalcSyusekiVal runs for IdxSysId 1, 2 and 3 in that
		/// order.
		/// </summary>
		private void ControlSyuseki()
		{
			//クラス配下の児童
			foreach (var JD_BASE in C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)) {
				for (int IdxSysId = 1; IdxSysId <= 3; IdxSysId++) {
					//累計欠席日数
					C_CL.L_JD_INFO.CalcSyusekiVal(DBGlobal.G_TC, C_CL, IdxSysId, JD_BASE.JidoId);
				}
			}
		}
		
		//印刷用のデータの取得
		private System.Data.DataTable GetPrintData1(bool PrintFlg)
		{
			// Every column must exist before any row is filled, because the row loop writes to
			// columns by name.
			DataTable DT = new DataTable();
			
			//列項目の定義
			DT.Columns.Add("Nendo", System.Type.GetType("System.String"));
			DT.Columns.Add("MeiboNo", System.Type.GetType("System.String"));
			DT.Columns.Add("JidoNm", System.Type.GetType("System.String"));
			DT.Columns.Add("JidoNm1", System.Type.GetType("System.String"));
			DT.Columns.Add("JidoNm2", System.Type.GetType("System.String"));
			
			// The index i runs 0–2, matching the three KantenKbn values 11, 12 and 13 that the row
			// loop maps to IdxHyoka 0–2.
			for (int i = 0; i <= 2; i++) {
				//各教科の評価観点
				foreach (int TestSubject in clsUtil.GetTestSubject()) {
					DT.Columns.Add("Kanten" + TestSubject + "_" + i, System.Type.GetType("System.String"));
				}
			}
			
			//列項目の定義(学期数分)
			for (int KikanSysId = 1; KikanSysId <= 9; KikanSysId++) {
				//各教科の評価
				if (KikanSysId < 4 || 8 < KikanSysId) {
					// The condition lets through only periods 1, 2, 3 and 9, so periods 4–8 get no
					// columns. The row loop uses the same test, so it never writes to a column
					// that was not created.
					foreach (int TestSubject in clsUtil.GetTestSubject()) {
						for (int j = 0; j <= 2; j++) {
							DT.Columns.Add("Hyoka" + TestSubject + "_" + j + "_" + KikanSysId, System.Type.GetType("System.String"));
						}
						
						//最後は総合評定
						if (KikanSysId == 9) {
							DT.Columns.Add("Hyotei" + TestSubject, System.Type.GetType("System.String"));
						}
					}
					
					DT.Columns.Add("Dotoku_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("SGnaiyo_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("SKanten_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("SHyouka_" + KikanSysId, System.Type.GetType("System.String"));
					
					//最後は特別活動の観点
					if (KikanSysId == 9) {
						// Period 9 gets a single TKanten column in place of the four per-period
						// activity columns. The row loop fills it from JD_BASE rather than
						// JD_INFO.
						DT.Columns.Add("TKanten", System.Type.GetType("System.String"));
					} else {
						DT.Columns.Add("Gkatsu_" + KikanSysId, System.Type.GetType("System.String"));
						DT.Columns.Add("Jkatsu_" + KikanSysId, System.Type.GetType("System.String"));
						DT.Columns.Add("Ckatsu_" + KikanSysId, System.Type.GetType("System.String"));
						DT.Columns.Add("Gyoji_" + KikanSysId, System.Type.GetType("System.String"));
					}
					
					DT.Columns.Add("GkatsuM_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("JkatsuM_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("CkatsuM_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("GyojiM_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("GKatsudo_" + KikanSysId, System.Type.GetType("System.String"));
					
					DT.Columns.Add("GKanten_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("GHyouka_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("GSyoken_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou1_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou2_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou3_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou4_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou5_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou6_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou7_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou8_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou9_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Koudou10_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Syoken_" + KikanSysId, System.Type.GetType("System.String"));
					
					DT.Columns.Add("Jnichi_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("TeiKib_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("YouSyuseki_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Kesseki_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Syuseki_" + KikanSysId, System.Type.GetType("System.String"));
					DT.Columns.Add("Biko_" + KikanSysId, System.Type.GetType("System.String"));
				}
			}
			
			//クラス配下の児童
			foreach (var JD_BASE in C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)) {
				// When printing and S01 is "1", only the selected child is kept. When S01 is "2",
				// MeiboNo must fall within S02 to S03 inclusive, so S02 "5" and S03 "10" keep
				// numbers 5 to 10. Any other S01 keeps every child. Children with TenFlg 1 are
				// then skipped. When not printing, only _JidoId is kept and TenFlg is not checked.
				if (PrintFlg) {
					switch (_TC_PRINT_DEFAULT.S01) {
						case "1":
							if (JD_BASE.JidoId != _JidoId) continue;
							break;
						case "2":
							if (JD_BASE.MeiboNo < Conversions.ToInteger(_TC_PRINT_DEFAULT.S02) || Conversions.ToInteger(_TC_PRINT_DEFAULT.S03) < JD_BASE.MeiboNo) continue;
							break;
					}
					
					//個人情報は印刷NG
					if (JD_BASE.TenFlg == 1) continue;
				} else {
					//総合所見
					if (JD_BASE.JidoId != _JidoId) continue;
				}
				
				
				// These running totals collect periods 1–3. The period loop reaches 9 after 3, so
				// the sums are complete when period 9 writes them: Kesseki of 2, 0 and 1 gives
				// Kesseki_9 "3".
				int Jnichi, TeiKib, YouSyuseki, Kesseki, Syuseki;
				Jnichi = 0;
				TeiKib = 0;
				YouSyuseki = 0;
				Kesseki = 0;
				Syuseki = 0;
				
				//初期化
				DataRow DR = DT.NewRow();
				// JidoNm holds the spaced form with the name, while JidoNm1 and JidoNm2 split the
				// same data into a compact class-and-number part and the bare name.
				DR["Nendo"] = clsGlobal.G_Nendo + "年度";
				DR["MeiboNo"] = clsUtil.gfncEmptyCnvInt(Conversions.ToInteger(JD_BASE.MeiboNo.ToString()));
				DR["JidoNm"] = C_CL.D_CL_INFO.Nen + " 年 " + C_CL.D_CL_INFO.Kumi + " 組 " + clsUtil.gfncEmptyCnvInt(JD_BASE.SyusekiNo) + " 番    " + JD_BASE.Name;
				DR["JidoNm1"] = C_CL.D_CL_INFO.Nen + "年" + C_CL.D_CL_INFO.Kumi + "組" + clsUtil.gfncEmptyCnvInt(JD_BASE.SyusekiNo) + "番" ;
				DR["JidoNm2"] = JD_BASE.Name;
				
				//評定記録
				for (int KikanSysId = 1; KikanSysId <= 9; KikanSysId++) {
					//各教科の評価
					if (KikanSysId < 4 || 8 < KikanSysId) {
						JD_INFO JD_INFO = C_CL.L_JD_INFO.FindData(KikanSysId, JD_BASE.JidoId);
						
						//各教科
						foreach (int TestSubject in clsUtil.GetTestSubject()) {
							//各教科の観点
							int IdxHyoka = 0;
							// The KanTen name lookup does not depend on KikanSysId, so each period
							// rewrites the same Kanten column with the same value.
							foreach (int KantenKbn in new int[] { 11, 12, 13 }) {
								ComSys.SY_KANTEN SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(TestSubject, clsUtil.GetKanten(KantenKbn, 0));
								DR["Kanten" + TestSubject + "_" + IdxHyoka] = SY_KANTEN.KantenSeiNm;
								
								JD_SIDO_HYOKA JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(JD_BASE.JidoId, KikanSysId, TestSubject, KantenKbn);
								DR["Hyoka" + TestSubject + "_" + IdxHyoka + "_" + KikanSysId] = JD_SIDO_HYOKA.Hyoka;
								
								IdxHyoka += 1;
							}
							
							//最後の総合評定
							if (KikanSysId == 9 && 2 < clsGlobal.G_Nen) {
								//総合評定
								JD_SIDO_HYOTEI JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(JD_BASE.JidoId, KikanSysId, TestSubject);
								// Hyotei is filled only in period 9 and only when G_Nen is 3 or
								// more. For grades 1–2 the column stays unset (DBNull).
								DR["Hyotei" + TestSubject] = clsUtil.gfncEmptyCnvInt(JD_SIDO_HYOTEI.Hyotei);
							}
						}
						
						//各教科の評価(最期は生活科評価)
						DR["Dotoku_" + KikanSysId] = JD_INFO.DotokuSyoken;
						DR["SGnaiyo_" + KikanSysId] = JD_INFO.SGnaiyo;
						DR["SKanten_" + KikanSysId] = JD_INFO.SKanten;
						DR["SHyouka_" + KikanSysId] = JD_INFO.SHyouka;
						
						//最後は特別活動評価
						if (KikanSysId == 9) {
							DR["TKanten"] = JD_BASE.TKanten;
						} else {
							DR["Gkatsu_" + KikanSysId] = JD_INFO.Gkatsu;
							DR["Jkatsu_" + KikanSysId] = JD_INFO.Jkatsu;
							DR["Ckatsu_" + KikanSysId] = JD_INFO.Ckatsu;
							DR["Gyoji_" + KikanSysId] = JD_INFO.Gyoji;
						}
						
						DR["GkatsuM_" + KikanSysId] = JD_INFO.GkatsuM;
						DR["JkatsuM_" + KikanSysId] = JD_INFO.JkatsuM;
						DR["CkatsuM_" + KikanSysId] = JD_INFO.CkatsuM;
						DR["GyojiM_" + KikanSysId] = JD_INFO.GyojiM;
						
						DR["GKatsudo_" + KikanSysId] = JD_INFO.GKatsudo;
						DR["GKanten_" + KikanSysId] = JD_INFO.GKanten;
						DR["GHyouka_" + KikanSysId] = JD_INFO.GHyouka;
						DR["GSyoken_" + KikanSysId] = JD_INFO.GSyoken;
						
						//行動の記録
						DR["Koudou1_" + KikanSysId] = JD_INFO.Koudou1;
						DR["Koudou2_" + KikanSysId] = JD_INFO.Koudou2;
						DR["Koudou3_" + KikanSysId] = JD_INFO.Koudou3;
						DR["Koudou4_" + KikanSysId] = JD_INFO.Koudou4;
						DR["Koudou5_" + KikanSysId] = JD_INFO.Koudou5;
						DR["Koudou6_" + KikanSysId] = JD_INFO.Koudou6;
						DR["Koudou7_" + KikanSysId] = JD_INFO.Koudou7;
						DR["Koudou8_" + KikanSysId] = JD_INFO.Koudou8;
						DR["Koudou9_" + KikanSysId] = JD_INFO.Koudou9;
						DR["Koudou10_" + KikanSysId] = JD_INFO.Koudou10;
						
						//所見
						DR["Syoken_" + KikanSysId] = JD_INFO.Syoken;

                        //出欠の記録
                        if (KikanSysId == 9) {
                            // Period 9 prints the summed totals rather than its own counts.
                            // Biko_9, however, comes from the period 9 record itself.
                            DR["Jnichi_" + KikanSysId] = Jnichi.ToString();
                            DR["TeiKib_" + KikanSysId] = TeiKib.ToString();
                            DR["YouSyuseki_" + KikanSysId] = YouSyuseki.ToString();
                            DR["Kesseki_" + KikanSysId] = Kesseki.ToString();
                            DR["Syuseki_" + KikanSysId] = Syuseki.ToString();
                            DR["Biko_" + KikanSysId] = JD_INFO.Biko;
                        }
                        else {
                            // The totals are added before this period's values are written, so
                            // each of periods 1–3 contributes exactly once.
                            Jnichi += JD_INFO.Jnichi;
                            TeiKib += JD_INFO.TeiKib;
                            YouSyuseki += JD_INFO.YouSyuseki;
                            Kesseki += JD_INFO.Kesseki;
                            Syuseki += JD_INFO.Syuseki;
                            DR["Jnichi_" + KikanSysId] = JD_INFO.Jnichi.ToString();
                            DR["TeiKib_" + KikanSysId] = JD_INFO.TeiKib.ToString();
                            DR["YouSyuseki_" + KikanSysId] = JD_INFO.YouSyuseki.ToString();
                            DR["Kesseki_" + KikanSysId] = JD_INFO.Kesseki.ToString();
                            DR["Syuseki_" + KikanSysId] = JD_INFO.Syuseki.ToString();
                            DR["Biko_" + KikanSysId] = JD_INFO.Biko;
                        }
                    }
				}
				
				//追加
				DT.Rows.Add(DR);
			}
			
			// Contains one row per child that passed the filter. If none passed, the table keeps
			// its columns but has no rows.
			return DT;
			
		}
	}
}
