using ComDB;
using ComShare.CS;
using ComShare.GL;
using ComShare.MS;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Windows.Forms;
namespace PRJ_Sido
{
	public partial class F_Sido : ComControl.ComHimaFormC
	{

		//****************************************
		//学籍一覧表
		//****************************************
		private void ProcExcel1()
		{
			string tmpFile;
			string saveFile;
			string OutName;

			OutName = "指導要録資料" + ".xlsx";
			tmpFile = EXL_TMP_FILE1;

			//外国語活動文字評価かどうか
			var tcp = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式();
			if (tcp.S01 == "0")
			{
				tmpFile = EXL_TMP_FILE1B;
			}
			//「年組」+ 「ファイル名」
			string OutNameFix;
			OutNameFix = Conversions.ToString(C_CL.D_CL_INFO.Nen) + "年" + C_CL.D_CL_INFO.Kumi + "組_";
			OutName = OutNameFix + OutName;

			saveFile = ComShare.clsUtil.ExcelSaveFileDialog(this, tmpFile, OutName);

			if (!string.IsNullOrEmpty(saveFile))
			{
				var dt = GetPrintData1(true);
				XlsCreator1.OpenBook(saveFile, "");

				foreach (DataRow dr in dt.Rows)
				{
					//シートコピー
					XlsCreator1.CopySheet(0, XlsCreator1.SheetCount, dr["MeiboNo"].ToString() + dr["JidoNm2"].ToString());
					//コピーシートに切り替え
					XlsCreator1.SheetNo = XlsCreator1.SheetCount - 1;

					//出力日・年度・学年クラス生徒番号・生徒名
					XlsCreator1.Cell("BL2").Value = "出力日：" + Conversions.ToDate(DateTime.Now).ToString("yyyy/MM/dd");
					XlsCreator1.Cell("BL121").Value = "出力日：" + Conversions.ToDate(DateTime.Now).ToString("yyyy/MM/dd");
					XlsCreator1.Cell("AO6").Value = dr["Nendo"].ToString();
					XlsCreator1.Cell("AO125").Value = dr["Nendo"].ToString();
					XlsCreator1.Cell("AO8").Value = dr["JidoNm1"].ToString();
					XlsCreator1.Cell("AW8").Value = dr["JidoNm2"].ToString();
					XlsCreator1.Cell("AO127").Value = dr["JidoNm1"].ToString();
					XlsCreator1.Cell("AW127").Value = dr["JidoNm2"].ToString();

					foreach (var gaki in DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei))
					{
						switch (gaki.Gaki)
						{
							case 1:
								XlsCreator1.Cell("X15").Value = Strings.StrConv(gaki.NmGakiOmit1, VbStrConv.Narrow); //学期名（1,2学期）                                
								XlsCreator1.Cell("AM13").Value = gaki.NmGaki; //学力評価評定学期
								XlsCreator1.Cell("AM43").Value = gaki.NmGaki; //学業文章評価学期
								XlsCreator1.Cell("AT105").Value = gaki.NmGaki; //道徳文章評価学期
								XlsCreator1.Cell("AM73").Value = gaki.NmGaki; //総合・外国語文章評価学期
								XlsCreator1.Cell("U132").Value = gaki.NmGaki; //観点別活動記録
								XlsCreator1.Cell("BF132").Value = gaki.NmGaki; //出欠の記録
								XlsCreator1.Cell("A153").Value = gaki.NmGaki; //特別活動所見の一部表示
								XlsCreator1.Cell("A227").Value = gaki.NmGaki; //総合的な学習等所見
								break;
							case 2:
								XlsCreator1.Cell("AA15").Value = Strings.StrConv(gaki.NmGakiOmit1, VbStrConv.Narrow); //学期名（1,2学期）
								XlsCreator1.Cell("AM19").Value = gaki.NmGaki; //学力評価評定学期
								XlsCreator1.Cell("AM49").Value = gaki.NmGaki; //学力文章評価学期
								XlsCreator1.Cell("BB105").Value = gaki.NmGaki; //道徳文章評価学期
								XlsCreator1.Cell("AM79").Value = gaki.NmGaki; //総合・外国語文章評価学期
								XlsCreator1.Cell("Y132").Value = gaki.NmGaki; //観点別活動記録
								XlsCreator1.Cell("BJ132").Value = gaki.NmGaki; //出欠の記録
								XlsCreator1.Cell("AK153").Value = gaki.NmGaki; //特別活動所見の一部表示
								XlsCreator1.Cell("A230").Value = gaki.NmGaki; //総合的な学習等所見
								break;
							case 3:
								XlsCreator1.Cell("AD15").Value = Strings.StrConv(gaki.NmGakiOmit1, VbStrConv.Narrow); //学期名（3学期）
								XlsCreator1.Cell("AM25").Value = gaki.NmGaki; //学力評価評定学期
								XlsCreator1.Cell("AM55").Value = gaki.NmGaki; //学力文章評価学期
								XlsCreator1.Cell("BJ105").Value = gaki.NmGaki; //道徳文章評価学期
								XlsCreator1.Cell("AM85").Value = gaki.NmGaki; //総合・外国語文章評価学期
								XlsCreator1.Cell("AC132").Value = gaki.NmGaki; //観点別活動記録
								XlsCreator1.Cell("BN132").Value = gaki.NmGaki; //出欠の記録
								XlsCreator1.Cell("A187").Value = gaki.NmGaki; //特別活動所見の一部表示
								XlsCreator1.Cell("A233").Value = gaki.NmGaki; //総合的な学習等所見
								break;
						}
					}


					if (DBGlobal.G_TC.D_TC_INFO.Gakisei != Conversions.ToDouble(clsCst.学期制._３学期制.ToID()))
					{
						XlsCreator1.Cell("AD15").Value = ""; //学期名（3学期）
						XlsCreator1.Cell("AM25").Value = ""; //学力評価評定学期
						XlsCreator1.Cell("AM55").Value = ""; //学力文章評価学期
						XlsCreator1.Cell("BJ105").Value = ""; //道徳文章評価学期
						XlsCreator1.Cell("AM85").Value = ""; //総合・外国語文章評価学期
						XlsCreator1.Cell("AC132").Value = ""; //観点別活動記録
						XlsCreator1.Cell("AM66").Value = "";  //観点別活動記録見出し
						XlsCreator1.Cell("BN132").Value = ""; //出欠の記録
						XlsCreator1.Cell("A187").Value = ""; //特別活動所見の一部表示
						XlsCreator1.Cell("A233").Value = "";  //総合的な学習等所見
					}

					//2023/03/06(金) 罫線
					switch (clsGlobal.G_Nen)
					{
						case 1:
						case 2:
							XlsCreator1.Cell("A117:C119").Attr.LineRightUp();
							XlsCreator1.Cell("D117:F119").Attr.LineRightUp();
							XlsCreator1.Cell("G117:I119").Attr.LineRightUp();
							XlsCreator1.Cell("J117:L119").Attr.LineRightUp();
							XlsCreator1.Cell("M117:O119").Attr.LineRightUp();
							XlsCreator1.Cell("P117:R119").Attr.LineRightUp();
							XlsCreator1.Cell("S117:U119").Attr.LineRightUp();
							XlsCreator1.Cell("V117:X119").Attr.LineRightUp();
							XlsCreator1.Cell("Y117:AA119").Attr.LineRightUp();
							XlsCreator1.Cell("AB117:AD119").Attr.LineRightUp();
							break;

						case 3:
						case 4:
							XlsCreator1.Cell("M117:O119").Attr.LineRightUp();
							XlsCreator1.Cell("V117:X119").Attr.LineRightUp();
							XlsCreator1.Cell("AB117:AD119").Attr.LineRightUp();
						
							break;
						case 5:
						case 6:
							XlsCreator1.Cell("M117:O119").Attr.LineRightUp();
							break;
					}

					//各教科のデータ部
					int s, ii;
					s = 1;
					do
					{
						//1～3学期と学年末(9)のみ出力
						if (s < 4 || s > 8)
						{
							foreach (int i in ComShare.clsUtil.GetTestSubject())
							{
								int j = 0;
								do
								{
									ii = 18 + (i - 1) * 9 + (j * 3);
									XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ii, 4)).Value = dr["Kanten" + i + "_" + j].ToString();

									XlsCreator1.Cell(GetHyokaCell1(s, i, j)).Value = dr["Hyoka" + i + "_" + j + "_" + s].ToString();
									j += 1;
								} while (j <= 2);
								//評定は学年末のみ出力
								if (s == 9)
								{
								    XlsCreator1.Cell(GetHyoteiCell1(i)).Value = dr["Hyotei" + i].ToString();
								}
							}

							//道徳所見
							XlsCreator1.Cell(GetDotokuCell1(s)).Value = dr["Dotoku_" + s].ToString();

							//総合的な学習等所見
							XlsCreator1.Cell(GetSGnaiyoCell1(s)).Value = dr["SGnaiyo_" + s].ToString(); //内容
							XlsCreator1.Cell(GetSKantenCell1(s)).Value = dr["SKanten_" + s].ToString(); //観点
							XlsCreator1.Cell(GetSHyoukaCell1(s)).Value = dr["SHyouka_" + s].ToString(); //評価

							//総合・外国語文章評価
							if (s == 9)
							{
							    XlsCreator1.Cell(GetTKantenCell1()).Value = dr["TKanten"].ToString();    //総合・外国語文章評価(外国語活動の観点)
							}
							else
							{
							    XlsCreator1.Cell(GetGkatsuCell1(s)).Value = dr["Gkatsu_" + s].ToString(); //外国語文章評価
							    XlsCreator1.Cell(GetJkatsuCell1(s)).Value = dr["Jkatsu_" + s].ToString(); //総合文章評価のうち[総合的な学習の]活動や取り組みの様子
							    XlsCreator1.Cell(GetCkatsuCell1(s)).Value = dr["Ckatsu_" + s].ToString(); //総合文章評価のうち外国語活動の活動や取り組みの様子
							    //20190226 追加
							    XlsCreator1.Cell(GetGyojiCell1(s)).Value = dr["Gyoji_" + s].ToString(); //総合文章評価のうち学校行事への取り組みの様子
							}

							//総合括文章評価2件目
							XlsCreator1.Cell(GetGkatsuMCell1(s)).Value = dr["GkatsuM_" + s].ToString(); //外国語文章評価
							XlsCreator1.Cell(GetJkatsuMCell1(s)).Value = dr["JkatsuM_" + s].ToString(); //総合文章評価のうち総合の学習の活動の様子
							XlsCreator1.Cell(GetCkatsuMCell1(s)).Value = dr["CkatsuM_" + s].ToString(); //総合文章評価のうち外国語活動の活動や取り組みの様子
							//20190226 追加
							XlsCreator1.Cell(GetGyojiMCell1(s)).Value = dr["GyojiM_" + s].ToString(); //総合文章評価のうち学校行事への取り組みの様子

							//外国語活動 文字評価（レイアウト変更）
							if (tcp.S01 == "0")
							{
								switch (s)
								{
									case 1:
							        {
								        XlsCreator1.Cell("AP73").Value = dr["GSyoken_1"].ToString(); //1学期
								        break;
							        }

									case 2:
							        {
								        XlsCreator1.Cell("AP79").Value = dr["GSyoken_2"].ToString(); //2学期
								        break;
							        }

									case 3:
							        {
								        XlsCreator1.Cell("AP85").Value = dr["GSyoken_3"].ToString(); //3学期
								        break;
							        }

									case 9:
							        {
								        XlsCreator1.Cell("AP91").Value = dr["GSyoken_9"].ToString(); //学年末
								        break;
							        }
								}
							}
							//外国語活動 観点別評価（従来どおり３件の記載）
							else
							{
								XlsCreator1.Cell(GetGKatsudoCell1(s)).Value = dr["GKatsudo_" + s].ToString();
								XlsCreator1.Cell(GetGKantenCell1(s)).Value = dr["GKanten_" + s].ToString();//観点
								XlsCreator1.Cell(GetGHyoukaCell1(s)).Value = dr["GHyouka_" + s].ToString();//評価

							}

							XlsCreator1.Cell(GetKoudou1Cell1(s)).Value = dr["Koudou1_" + s].ToString(); //行動の記録1
							XlsCreator1.Cell(GetKoudou2Cell1(s)).Value = dr["Koudou2_" + s].ToString(); //行動の記録2
							XlsCreator1.Cell(GetKoudou3Cell1(s)).Value = dr["Koudou3_" + s].ToString(); //行動の記録3
							XlsCreator1.Cell(GetKoudou4Cell1(s)).Value = dr["Koudou4_" + s].ToString(); //行動の記録4
							XlsCreator1.Cell(GetKoudou5Cell1(s)).Value = dr["Koudou5_" + s].ToString(); //行動の記録5

							XlsCreator1.Cell(GetKoudou6Cell1(s)).Value = dr["Koudou6_" + s].ToString(); //行動の記録6
							XlsCreator1.Cell(GetKoudou7Cell1(s)).Value = dr["Koudou7_" + s].ToString(); //行動の記録7
							XlsCreator1.Cell(GetKoudou8Cell1(s)).Value = dr["Koudou8_" + s].ToString(); //行動の記録8
							XlsCreator1.Cell(GetKoudou9Cell1(s)).Value = dr["Koudou9_" + s].ToString(); //行動の記録9
							XlsCreator1.Cell(GetKoudou10Cell1(s)).Value = dr["Koudou10_" + s].ToString(); //行動の記録10

							XlsCreator1.Cell(GetSyokenCell1(s)).Value = dr["Syoken_" + s].ToString(); //学校長からの所見

							//出欠の記録
							if (DBGlobal.G_TC.D_TC_INFO.Gakisei == Conversions.ToDouble(clsCst.学期制._３学期制.ToID()) || s != 3)
							{
								XlsCreator1.Cell(GetJnichiCell1(s)).Value = dr["Jnichi_" + s].ToString(); //授業日数
								XlsCreator1.Cell(GetTeiKibCell1(s)).Value = dr["TeiKib_" + s].ToString(); //定期休日等日数
								XlsCreator1.Cell(GetYouSyusekiCell1(s)).Value = dr["YouSyuseki_" + s].ToString(); //出席しなければならない日数
								XlsCreator1.Cell(GetKessekiCell1(s)).Value = dr["Kesseki_" + s].ToString(); //欠席日数
								XlsCreator1.Cell(GetSyusekiCell1(s)).Value = dr["Syuseki_" + s].ToString(); //出席日数
								XlsCreator1.Cell(GetBikoCell1(s)).Value = dr["Biko_" + s].ToString(); //備考
							}
						}
						s += 1;
					} while (s <= 9);
				}


				//不要なシート削除
				XlsCreator1.DeleteSheet(0, 1);

				XlsCreator1.CloseBook(true);

				clsMsg.ShowMessage(this, clsMsg.メッセージID.出力完了);
			}
		}

		//学期位置
		private string GetHyokaCell1(int Gaki, int SubjectCd, int KantenCd)
		{
			switch (SubjectCd)
			{
				case 1:
					return ComShare.clsUtil.ExlR1C1ToA1(18 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 2:
					return ComShare.clsUtil.ExlR1C1ToA1(27 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 3:
					return ComShare.clsUtil.ExlR1C1ToA1(36 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 4:
					return ComShare.clsUtil.ExlR1C1ToA1(45 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 5:
					return ComShare.clsUtil.ExlR1C1ToA1(54 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 6:
					return ComShare.clsUtil.ExlR1C1ToA1(63 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 7:
					return ComShare.clsUtil.ExlR1C1ToA1(72 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 8:
					return ComShare.clsUtil.ExlR1C1ToA1(81 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 9:
					return ComShare.clsUtil.ExlR1C1ToA1(90 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));

				case 10:
					return ComShare.clsUtil.ExlR1C1ToA1(99 + (KantenCd * 3), 24 + (GetGakiPos(Gaki) * 3));
			}

			return string.Empty;
		}


		private string GetHyoteiCell1(int SubjectCd) => ComShare.clsUtil.ExlR1C1ToA1(117, 1 + ((SubjectCd - 1) * 3));

		private string GetDotokuCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(13 + (GetGakiPos(Gaki) * 6), 42);

		private string GetSGnaiyoCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(43 + (GetGakiPos(Gaki) * 6), 42);

		private string GetSKantenCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(43 + (GetGakiPos(Gaki) * 6), 48);

		private string GetSHyoukaCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(43 + (GetGakiPos(Gaki) * 6), 54);

		private string GetTKantenCell1() => ComShare.clsUtil.ExlR1C1ToA1(100, 46);

		private string GetGkatsuCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(108, 46 + (GetGakiPos(Gaki) * 8));

		private string GetJkatsuCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(111, 46 + (GetGakiPos(Gaki) * 8));

		private string GetCkatsuCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(114, 46 + (GetGakiPos(Gaki) * 8));

		private string GetGyojiCell1(int Gaki)
		{
			return ComShare.clsUtil.ExlR1C1ToA1(117, 46 + (GetGakiPos(Gaki) * 8));
		}

		//総合括文章評価2件目
		private string GetGkatsuMCell1(int Gaki)
		{
			if (Gaki == 9)
			{
				return ComShare.clsUtil.ExlR1C1ToA1(108, 70);
			}
			else
			{
				return ComShare.clsUtil.ExlR1C1ToA1(108, 52 + (GetGakiPos(Gaki) * 8));
			}
		}

		private string GetJkatsuMCell1(int Gaki)
		{
			if (Gaki == 9)
			{
				return ComShare.clsUtil.ExlR1C1ToA1(111, 70);
			}
			else
			{
				return ComShare.clsUtil.ExlR1C1ToA1(111, 52 + (GetGakiPos(Gaki) * 8));
			}
		}

		private string GetCkatsuMCell1(int Gaki)
		{
			if (Gaki == 9)
			{
				return ComShare.clsUtil.ExlR1C1ToA1(114, 70);
			}
			else
			{
				return ComShare.clsUtil.ExlR1C1ToA1(114, 52 + (GetGakiPos(Gaki) * 8));
			}
		}

		private string GetGyojiMCell1(int Gaki)
		{
			if (Gaki == 9)
			{
				return ComShare.clsUtil.ExlR1C1ToA1(117, 70);
			}
			else
			{
				return ComShare.clsUtil.ExlR1C1ToA1(117, 52 + (GetGakiPos(Gaki) * 8));
			}
		}

		private string GetGKatsudoCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(73 + (GetGakiPos(Gaki) * 6), 42);

		private string GetGKantenCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(73 + (GetGakiPos(Gaki) * 6), 52);

		private string GetGHyoukaCell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(73 + (GetGakiPos(Gaki) * 6), 62);

		private string GetKoudou1Cell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(135, 21 + (GetGakiPos(Gaki) * 4));

		private string GetKoudou2Cell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(138, 21 + (GetGakiPos(Gaki) * 4));

		private string GetKoudou3Cell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(141, 21 + (GetGakiPos(Gaki) * 4));

		private string GetKoudou4Cell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(144, 21 + (GetGakiPos(Gaki) * 4));

		private string GetKoudou5Cell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(147, 21 + (GetGakiPos(Gaki) * 4));

		private string GetKoudou6Cell1(int Gaki) => ComShare.clsUtil.ExlR1C1ToA1(135, 58 + (GetGakiPos(Gaki) * 4));

	}
}
