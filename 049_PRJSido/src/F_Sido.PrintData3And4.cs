/*
 * Builds the data tables behind two printed student-record layouts for the current class, and sets
 * first-time print defaults. GetPrintData3 and GetPrintData4 each add a fixed set of string
 * columns, walk the class's JD_BASE list, and choose students by the same filter on PrintFlg and
 * the shared _TC_PRINT_DEFAULT settings. They then add one row per chosen student, drawn from
 * JD_INFO, evaluation and school-info records. SetTC_PRINT_DEFAULT fills _TC_PRINT_DEFAULT when it
 * has no TeacherId, and its S01 to S03 are what both builders read when PrintFlg is true. The
 * GetGakiPos and GetNenPos helpers map a term or grade number to a zero-based position by a fixed
 * offset.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using ComVB = Microsoft.VisualBasic;
using GrapeCity.Win.Editors;

namespace PRJ_Sido
{
	public partial class F_Sido : ComControl.ComHimaFormC
	{
		
		/// <summary>
		/// Returns one row per selected student, holding profile and school fields, per-subject
		/// viewpoint names and evaluations, text fields from the JD_INFO record keyed 9, and
		/// attendance totals; every column is typed as string.
		/// </summary>
		private DataTable GetPrintData3(bool PrintFlg)
		{
			DataTable ret = new DataTable();
			
			ComClass.JD_BASE JD_BASE;
			ComClass.JD_INFO JD_INFO;
			ComClass.JD_SIDO_HYOTEI JD_SIDO_HYOTEI;
			ComClass.JD_SIDO_HYOKA JD_SIDO_HYOKA;
			ComSys.SY_KANTEN SY_KANTEN;
			int iNum;
			int jNum;
			int mNum;
			int kNum;
			int nNum;
			int colNum;
			
			int i;
			
			ret.Columns.Add("MeiboNo", Type.GetType("System.String"));
			ret.Columns.Add("JidoNm", Type.GetType("System.String"));
			ret.Columns.Add("FName", Type.GetType("System.String"));
			
			ret.Columns.Add("SeiYmd", Type.GetType("System.String"));
			ret.Columns.Add("Sex", Type.GetType("System.String"));
			ret.Columns.Add("Adre", Type.GetType("System.String"));
			
			ret.Columns.Add("Kumi", Type.GetType("System.String"));
			ret.Columns.Add("Gako", Type.GetType("System.String"));
			ret.Columns.Add("GakoAdr", Type.GetType("System.String"));
			ret.Columns.Add("SotsugyoDate", Type.GetType("System.String"));
			ret.Columns.Add("ShohonDate", Type.GetType("System.String"));
			ret.Columns.Add("KochoNm", Type.GetType("System.String"));
			
			// Viewpoint-name columns are named Kanten{subject}_{0..2}. The fill loop below builds
			// names the same way, so both loops must get the same subjects from GetTestSubject, or
			// the DataRow indexer throws on a missing column.
			for (i = 0; i <= 2; i++)
			{
				//試験科目名
				foreach (int l in ComShare.clsUtil.GetTestSubject()) {
					ret.Columns.Add("Kanten" + l.ToString() + "_" + i.ToString(), Type.GetType("System.String"));
				}
			}
			//評定
			foreach (int l in ComShare.clsUtil.GetTestSubject()) {
				for (i = 0; i <= 2; i++)
				{
					ret.Columns.Add("Hyoka" + l.ToString() + "_" + i.ToString(), Type.GetType("System.String"));
				}
				ret.Columns.Add("Hyotei" + l.ToString(), Type.GetType("System.String"));
				
			}
			
			ret.Columns.Add("Dotoku", Type.GetType("System.String"));
			
			ret.Columns.Add("SGnaiyo", Type.GetType("System.String"));
			ret.Columns.Add("SKanten", Type.GetType("System.String"));
			ret.Columns.Add("SHyouka", Type.GetType("System.String"));
			ret.Columns.Add("GKatsudo", Type.GetType("System.String"));
			ret.Columns.Add("GKanten", Type.GetType("System.String"));
			ret.Columns.Add("GHyouka", Type.GetType("System.String"));
			
			ret.Columns.Add("GkatsuM", Type.GetType("System.String"));
			ret.Columns.Add("JkatsuM", Type.GetType("System.String"));
			ret.Columns.Add("CkatsuM", Type.GetType("System.String"));
			ret.Columns.Add("GyojiM", Type.GetType("System.String"));
			
			ret.Columns.Add("Koudou1", Type.GetType("System.String"));
			ret.Columns.Add("Koudou2", Type.GetType("System.String"));
			ret.Columns.Add("Koudou3", Type.GetType("System.String"));
			ret.Columns.Add("Koudou4", Type.GetType("System.String"));
			ret.Columns.Add("Koudou5", Type.GetType("System.String"));
			ret.Columns.Add("Koudou6", Type.GetType("System.String"));
			ret.Columns.Add("Koudou7", Type.GetType("System.String"));
			ret.Columns.Add("Koudou8", Type.GetType("System.String"));
			ret.Columns.Add("Koudou9", Type.GetType("System.String"));
			ret.Columns.Add("Koudou10", Type.GetType("System.String"));
			
			ret.Columns.Add("Syoken", Type.GetType("System.String"));
			
			ret.Columns.Add("Jnichi", Type.GetType("System.String"));
			ret.Columns.Add("TeiKib", Type.GetType("System.String"));
			ret.Columns.Add("YouSyuseki", Type.GetType("System.String"));
			ret.Columns.Add("Kesseki", Type.GetType("System.String"));
			ret.Columns.Add("Syuseki", Type.GetType("System.String"));
			
			foreach (ComClass.JD_BASE JD_BASE2 in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId))
			{
				JD_BASE = JD_BASE2;
				// With PrintFlg, S01 picks the scope. "1" keeps only the student in _JidoId, "2"
				// keeps MeiboNo within S02..S03 inclusive (S02 "5" and S03 "8" keep 5 to 8), and
				// any other value keeps everyone; TenFlg 1 rows are then dropped. Without PrintFlg
				// only _JidoId is kept, and TenFlg is not checked.
				if (PrintFlg) {
					switch (_TC_PRINT_DEFAULT.S01) {
						case "1":
							if (JD_BASE.JidoId != _JidoId) {
								continue;
							}
							break;
						case "2":
							if (JD_BASE.MeiboNo < ComVB.CompilerServices.Conversions.ToInteger(_TC_PRINT_DEFAULT.S02) || ComVB.CompilerServices.Conversions.ToInteger(_TC_PRINT_DEFAULT.S03) < JD_BASE.MeiboNo) {
								continue;
							}
							break;
					}
					if (JD_BASE.TenFlg == 1) {
						continue;
					}
				} else if (JD_BASE.JidoId != _JidoId) {
					continue;
				}
				
				iNum = 0;
				kNum = 0;
				jNum = 0;
				mNum = 0;
				nNum = 0;
				
				// Attendance is totalled over the JD_INFO records keyed 1, 2 and 3 for this
				// student; the counters are reset for each student just above.
				for (i = 1; i <= 3; i++)
				{
					JD_INFO = C_CL.L_JD_INFO.FindData(i, JD_BASE.JidoId);
					iNum += JD_INFO.Jnichi;
					kNum += JD_INFO.TeiKib;
					jNum += JD_INFO.YouSyuseki;
					mNum += JD_INFO.Kesseki;
					nNum += JD_INFO.Syuseki;
				}
				
				var row = ret.NewRow();
				row["MeiboNo"] = ComShare.clsUtil.gfncEmptyCnvInt(ComVB.CompilerServices.Conversions.ToInteger(JD_BASE.MeiboNo.ToString()));
				row["JidoNm"] = JD_BASE.Name;
				row["FName"] = JD_BASE.FName;
				// A valid birth year below 1000 is printed as a Heisei year exactly as stored. A
				// larger year is converted through G_Gengo, with month and day passed as a
				// four-digit string, e.g. month 7 and day 5 give "0705".
				if (ComShare.clsUtil.IsDateCheck(ComShare.clsUtil.gfncNullZeroInt(JD_BASE.Seinen), ComShare.clsUtil.gfncNullZeroInt(JD_BASE.Seituki), ComShare.clsUtil.gfncNullZeroInt(JD_BASE.Seihi)))
				{
					if (JD_BASE.Seinen < 1000) {
						row["SeiYmd"] = "平成" + JD_BASE.Seinen + "年" + JD_BASE.Seituki + "月" + JD_BASE.Seihi + "日";
					} else {
						ComShare.GengoData GengoData = ComShare.GL.clsGlobal.G_Gengo.GetGengoData(JD_BASE.Seinen, string.Format("{0:D2}{1:D2}", JD_BASE.Seituki, JD_BASE.Seihi));
						row["SeiYmd"] = GengoData.GengoName + GengoData.Wareki1 + "年" + JD_BASE.Seituki + "月" + JD_BASE.Seihi + "日";
					}
				}
				else
				{
					// When the birth date fails the check, only an era name is printed, looked up
					// from G_Nendo minus 12 at "0401", followed by blank space for year, month and
					// day.
					ComShare.GengoData GengoData = ComShare.GL.clsGlobal.G_Gengo.GetGengoData(ComShare.GL.clsGlobal.G_Nendo - 12, "0401");
					row["SeiYmd"] = GengoData.GengoName + ComVB.Strings.Space(2) + "年" + ComVB.Strings.Space(2) + "月" + ComVB.Strings.Space(2) + "日";
				}
				row["Sex"] = ComShare.clsUtil.GetSexName(JD_BASE.Sex);
				row["Adre"] = JD_BASE.Adre;
				row["Kumi"] = C_CL.D_CL_INFO.Kumi;
				row["Gako"] = ComDB.DBGlobal.G_TC.D_TC_INFO.Gako;
				row["GakoAdr"] = ComDB.DBGlobal.G_TC.D_TC_INFO.GakoAdr;

				//卒業日付
				if (string.IsNullOrEmpty(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate)) {
					ComShare.GengoData GengoData = ComShare.GL.clsGlobal.G_Gengo.GetGengoData(ComShare.GL.clsGlobal.G_Nendo + 1, "0301");
					row["SotsugyoDate"] = GengoData.GengoName + "　　　年　　　月　　　日";
				} else {
					ComShare.GengoData GengoData = ComShare.GL.clsGlobal.G_Gengo.GetGengoData(int.Parse(ComShare.clsUtil.LeftB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 4)), ComShare.clsUtil.RightB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 4));
					row["SotsugyoDate"] = GengoData.GengoName + "　" + GengoData.Wareki1 + "　年　" + int.Parse(ComShare.clsUtil.MidB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 5, 2)).ToString() + "　月　" + int.Parse(ComShare.clsUtil.RightB(ComDB.DBGlobal.G_TC.D_TC_INFO.SotsugyoDate, 2)).ToString() + "　日";
				}
				//証書交付日付
				if (string.IsNullOrEmpty(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate)) {
					ComShare.GengoData GengoData = ComShare.GL.clsGlobal.G_Gengo.GetGengoData(ComShare.GL.clsGlobal.G_Nendo + 1, "0301");
					row["ShohonDate"] = GengoData.GengoName + "　　年　　月　　日";
				} else {
					ComShare.GengoData GengoData = ComShare.GL.clsGlobal.G_Gengo.GetGengoData(int.Parse(ComShare.clsUtil.LeftB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 4)), ComShare.clsUtil.RightB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 4));
					row["ShohonDate"] = GengoData.GengoName + " " + GengoData.Wareki1 + " 年 " + int.Parse(ComShare.clsUtil.MidB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 5, 2)).ToString() + " 月 " + int.Parse(ComShare.clsUtil.RightB(ComDB.DBGlobal.G_TC.D_TC_INFO.ShohonDate, 2)).ToString() + " 日";
				}
				//校長名
				row["KochoNm"] = ComDB.DBGlobal.G_TC.D_TC_INFO.KochoNm;

				// Per-subject evaluations and the text fields below use key 9, unlike the
				// attendance records 1 to 3.
				JD_INFO = C_CL.L_JD_INFO.FindData(9, JD_BASE.JidoId);
				foreach (int l in ComShare.clsUtil.GetTestSubject()) {
					colNum = 0;
					// k values 11, 12 and 13 land in column positions 0, 1 and 2 through colNum.
					// Each k picks the viewpoint name through GetKanten(k, 0) and the evaluation
					// by the key (student, 9, subject, k).
					foreach (int k in new System.Collections.Generic.List<int>() {11,12,13}) {
						SY_KANTEN = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(l, ComShare.clsUtil.GetKanten(k, 0));
						row["Kanten" + l.ToString() + "_" + colNum.ToString()] = SY_KANTEN.KantenSeiNm;
						//評定
						JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(JD_BASE.JidoId, 9, l, k);
						row["Hyoka" + l.ToString() + "_" + colNum.ToString()] = JD_SIDO_HYOKA.Hyoka;
						
						colNum = colNum + 1;
					}
					JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(JD_BASE.JidoId, 9, l);
					// Hyotei goes through gfncEmptyCnvInt before it is stored, as MeiboNo does.
					row["Hyotei" + l.ToString()] = ComShare.clsUtil.gfncEmptyCnvInt(JD_SIDO_HYOTEI.Hyotei);
				}
				
				row["Dotoku"] = JD_INFO.DotokuSyoken;
				row["SGnaiyo"] = JD_INFO.SGnaiyo;
				row["SKanten"] = JD_INFO.SKanten;
				row["SHyouka"] = JD_INFO.SHyouka;
				row["GKatsudo"] = JD_INFO.GKatsudo;
				row["GKanten"] = JD_INFO.GKanten;
				row["GHyouka"] = JD_INFO.GHyouka;
				
				row["GkatsuM"] = JD_INFO.GkatsuM;
				row["JkatsuM"] = JD_INFO.JkatsuM;
				row["CkatsuM"] = JD_INFO.CkatsuM;
				row["GyojiM"] = JD_INFO.GyojiM;
				
				row["Koudou1"] = JD_INFO.Koudou1;
				row["Koudou2"] = JD_INFO.Koudou2;
				row["Koudou3"] = JD_INFO.Koudou3;
				row["Koudou4"] = JD_INFO.Koudou4;
				row["Koudou5"] = JD_INFO.Koudou5;
				row["Koudou6"] = JD_INFO.Koudou6;
				row["Koudou7"] = JD_INFO.Koudou7;
				row["Koudou8"] = JD_INFO.Koudou8;
				row["Koudou9"] = JD_INFO.Koudou9;
				row["Koudou10"] = JD_INFO.Koudou10;
				
				row["Syoken"] = JD_INFO.Syoken;
				
				row["Jnichi"] = iNum.ToString();
				row["TeiKib"] = kNum.ToString();
				row["YouSyuseki"] = jNum.ToString();
				row["Kesseki"] = mNum.ToString();
				row["Syuseki"] = nNum.ToString();
				
				ret.Rows.Add(row);
			}
			
			return ret;
			
		}
		
		/// <summary>
		/// Adds a block of columns for each grade 1 to 6, suffixed _1 to _6, but fills only the
		/// block for the class's grade C_CL.D_CL_INFO.Nen, so the other blocks stay null. A Nen
		/// outside 1..6 would name a missing column, and the DataRow indexer throws.
		/// </summary>
		private DataTable GetPrintData4(bool PrintFlg)
		{
			DataTable ret = new DataTable();
			
			ComClass.JD_BASE JD_BASE;
			ComClass.JD_INFO JD_INFO;
			ComClass.JD_SIDO_TOKUGAKU JD_SIDO_TOKUGAKU;
			int iNum;
			int jNum;
			int kNum;
			int mNum;
			int nNum;
			
			ret.Columns.Add("MeiboNo", Type.GetType("System.String"));
			ret.Columns.Add("JidoNm", Type.GetType("System.String"));
			ret.Columns.Add("Gako", Type.GetType("System.String"));
			
			for (int i = 1; i <= 6; i++)
			{
				ret.Columns.Add("Kumi_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("MeiboNo_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Hyoka_" + i.ToString(), Type.GetType("System.String"));
				
				for (int j = 1; j <= 8; j++)
				{
					ret.Columns.Add("Hyoka" + j.ToString() + "_" + i.ToString(), Type.GetType("System.String"));
				}
				
				ret.Columns.Add("Dotoku_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Koudou_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Syoken_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Jnichi_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("TeiKib_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("YouSyuseki_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Kesseki_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Syuseki_" + i.ToString(), Type.GetType("System.String"));
				ret.Columns.Add("Biko_" + i.ToString(), Type.GetType("System.String"));
			}
			
			// Students are selected exactly as in GetPrintData3.
			foreach (ComClass.JD_BASE JD_BASE2 in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId))
			{
				JD_BASE = JD_BASE2;
				if (PrintFlg) {
					switch (_TC_PRINT_DEFAULT.S01) {
						case "1":
							if (JD_BASE.JidoId != _JidoId) {
								continue;
							}
							break;
						case "2":
							if (JD_BASE.MeiboNo < ComVB.CompilerServices.Conversions.ToInteger(_TC_PRINT_DEFAULT.S02) || ComVB.CompilerServices.Conversions.ToInteger(_TC_PRINT_DEFAULT.S03) < JD_BASE.MeiboNo) {
								continue;
							}
							break;
					}
					if (JD_BASE.TenFlg == 1) {
						continue;
					}
				} else if (JD_BASE.JidoId != _JidoId) {
					continue;
				}
				
				iNum = 0;
				jNum = 0;
				kNum = 0;
				mNum = 0;
				nNum = 0;
				
				for (int i = 1; i <= 3; i++)
				{
					JD_INFO = C_CL.L_JD_INFO.FindData(i, JD_BASE.JidoId);
					iNum += JD_INFO.Jnichi;
					jNum += JD_INFO.TeiKib;
					kNum += JD_INFO.YouSyuseki;
					mNum += JD_INFO.Kesseki;
					nNum += JD_INFO.Syuseki;
				}
				
				var row = ret.NewRow();
				row["MeiboNo"] = ComShare.clsUtil.gfncEmptyCnvInt(ComVB.CompilerServices.Conversions.ToInteger(JD_BASE.MeiboNo.ToString()));
				row["JidoNm"] = JD_BASE.Name;
				row["Gako"] = ComDB.DBGlobal.G_TC.D_TC_INFO.Gako;
				
				JD_INFO = C_CL.L_JD_INFO.FindData(9, JD_BASE.JidoId);
				row["Kumi_" + C_CL.D_CL_INFO.Nen.ToString()] = C_CL.D_CL_INFO.Kumi;
				// The per-grade number column takes SyusekiNo, while the top-level MeiboNo column
				// takes MeiboNo.
				row["MeiboNo_" + C_CL.D_CL_INFO.Nen.ToString()] = ComShare.clsUtil.gfncEmptyCnvInt(ComVB.CompilerServices.Conversions.ToInteger(JD_BASE.SyusekiNo.ToString()));
				
				JD_SIDO_TOKUGAKU = C_CL.L_JD_SIDO_TOKUGAKU.FindData(JD_BASE.JidoId);
				// The SidoKyokaSyoken print setting chooses the evaluation layout. S01 "1" or
				// empty fills the eight per-subject columns Hyoka1_{Nen}..Hyoka8_{Nen}; any other
				// value fills only the single column Hyoka_{Nen}.
				ComTeacher.TC_PRINT_DEFAULT TC_PRINT_DEFAULT13 = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
				
				if (TC_PRINT_DEFAULT13.S01 == "1" || string.IsNullOrEmpty(TC_PRINT_DEFAULT13.S01)) {
					string[] hyokaCaptionArray = new[] { "生活", "国語", "算数", "音楽", "図画工作", "体育", "特別活動", "自立活動" };
					var hyokaArray = new[] { JD_SIDO_TOKUGAKU.Hyoka1, JD_SIDO_TOKUGAKU.Hyoka2, JD_SIDO_TOKUGAKU.Hyoka3, JD_SIDO_TOKUGAKU.Hyoka4, JD_SIDO_TOKUGAKU.Hyoka5, JD_SIDO_TOKUGAKU.Hyoka6, JD_SIDO_TOKUGAKU.Hyoka7, JD_SIDO_TOKUGAKU.Hyoka8 };
					// The caption array's length sets the loop count, so it must match hyokaArray
					// and the eight Hyoka{j} columns. Index i writes column i + 1, e.g. i 0 with
					// Nen 2 goes to Hyoka1_2.
					for (int i = 0; i <= hyokaCaptionArray.Length - 1; i++)
					{
						row["Hyoka" + (i + 1).ToString() + "_" + C_CL.D_CL_INFO.Nen.ToString()] = hyokaArray[i];
					}
				} else {
					row["Hyoka_" + C_CL.D_CL_INFO.Nen.ToString()] = JD_SIDO_TOKUGAKU.Hyoka;
				}
				row["Dotoku_" + C_CL.D_CL_INFO.Nen.ToString()] = JD_INFO.DotokuSyoken;
				row["Koudou_" + C_CL.D_CL_INFO.Nen.ToString()] = JD_INFO.Koudoubiko;
				row["Syoken_" + C_CL.D_CL_INFO.Nen.ToString()] = JD_INFO.Syoken;
				
				// Totals from records 1 to 3 land in the grade's block under the same names as in
				// GetPrintData3.
				row["Jnichi_" + C_CL.D_CL_INFO.Nen.ToString()] = iNum.ToString();
				row["TeiKib_" + C_CL.D_CL_INFO.Nen.ToString()] = jNum.ToString();
				row["YouSyuseki_" + C_CL.D_CL_INFO.Nen.ToString()] = kNum.ToString();
				row["Kesseki_" + C_CL.D_CL_INFO.Nen.ToString()] = mNum.ToString();
				row["Syuseki_" + C_CL.D_CL_INFO.Nen.ToString()] = nNum.ToString();
				
				row["Biko_" + C_CL.D_CL_INFO.Nen.ToString()] = JD_INFO.Biko;
				
				ret.Rows.Add(row);
			}
			
			return ret;
		}
		
		/// <summary>
		/// Maps a term number to a zero-based position: 9 gives 3, and any other value gives value
		/// minus 1, so 1, 2 and 3 give 0, 1 and 2.
		/// </summary>
		private int GetGakiPos(int Gaki)
		{
			int ret = 0;
			
			if (Gaki == 9) {
				ret = Gaki - 6;
			} else {
				ret = Gaki - 1;
			}
			
			return ret;
		}
		/// <summary>
		/// Position of a grade counted from grade 1: grade 1 gives 0, grade 2 gives 1.
		/// </summary>
		private int GetNenPos1(int Nen)
		{
			int ret = 0;
			
			ret = Nen - 1;
			
			return ret;
		}
		/// <summary>
		/// Position counted from grade 3: grade 3 gives 0 and grade 4 gives 1, while grades below 3
		/// give negative values.
		/// </summary>
		private int GetNenPos3(int Nen)
		{
			int ret = 0;
			
			ret = Nen - 3;
			
			return ret;
		}
		/// <summary>
		/// Position counted from grade 5: grade 5 gives 0 and grade 6 gives 1.
		/// </summary>
		private int GetNenPos5(int Nen)
		{
			int ret = 0;
			
			ret = Nen - 5;
			
			return ret;
		}
		//印刷初期値
		private void SetTC_PRINT_DEFAULT()
		{
			int sNo;
			int eNo;
			// Runs only while the settings object has no TeacherId; once it is filled below, later
			// calls leave it unchanged.
			if (string.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId)) {
				//生徒名簿番号検索
				eNo = -1;
				sNo = -1;
				foreach (ComClass.JD_BASE JD_BASE in C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)) {
					if (JD_BASE.TenFlg != 1) {
						if (eNo == -1 || JD_BASE.MeiboNo < eNo) {
							eNo = JD_BASE.MeiboNo;
						}
					}
					if (JD_BASE.TenFlg != 1) {
						if (eNo == -1 || sNo < JD_BASE.MeiboNo) {
							sNo = JD_BASE.MeiboNo;
						}
					}
				}
				
				_TC_PRINT_DEFAULT.TeacherId = ComShare.GL.clsGlobal.G_TeacherId;
				_TC_PRINT_DEFAULT.Title = Name;
				// Starts in single-student scope "1". S02 takes the smallest number and S03 the
				// largest, matching the lower and upper bounds the builders use when S01 is "2".
				_TC_PRINT_DEFAULT.S01 = "1";
				_TC_PRINT_DEFAULT.S02 = Convert.ToString(ComShare.clsUtil.gfncNullDefInt(Convert.ToString(eNo)));
				_TC_PRINT_DEFAULT.S03 = Convert.ToString(ComShare.clsUtil.gfncNullDefInt(Convert.ToString(sNo)));
				_TC_PRINT_DEFAULT.S04 = "1";
				_TC_PRINT_DEFAULT.S05 = "1";
				// Hands the filled defaults to the shared L_TC_PRINT_DEFAULT list.
				ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT);
			}
		}

    }

}
