/*
 * Builds and previews a printed report, or starts a spreadsheet export, for the layout picked by
 * four radio buttons on the F_Sido form. ProcPrint uses the first checked button in order 1 to 4.
 * It chooses a report class, usually one of two from a stored print setting, and loads rows from
 * the matching GetPrintData method. It then runs the report, may strip alternate pages and shows
 * the result in a modal ComViewer. The class choice reads S01 from a separately fetched setting,
 * while page stripping reads S04 and S05 from the form's _TC_PRINT_DEFAULT field.
 */
#pragma warning disable 0169
namespace PRJ_Sido
{
	public partial class F_Sido : ComControl.ComHimaFormC
	{
		/// <summary>
		/// Each branch nests using blocks for report, data table and viewer, so the report lives
		/// only until the modal viewer closes; an empty data table returns before any viewer opens.
		/// </summary>
		private void ProcPrint()
		{
			var bRtn = true;
			// bRtn is always true, so each test is just whether that button is checked; the
			// else-if chain means only the first checked button is used, and with none checked
			// nothing happens.
			if (bRtn == this.rdbYousiki1.Checked)
			{
				global::ComTeacher.TC_PRINT_DEFAULT printDefault = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式();
				// An S01 of exactly "0" selects R_SidoB; any other value, including null, selects
				// R_Sido.
				if (string.Compare(printDefault.S01, "0", false) == 0)
				{
					using (var R_SidoB = new R_SidoB())
					{
						using (var dt = GetPrintData1(true))
						{
							if (dt.Rows.Count == 0) { return; }
							// Term names are copied only for Gaki values 1 to 3; other values are
							// skipped, and a term absent from the list leaves its setter
							// untouched.
							foreach (global::ComSys.SY_GAKI item in ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei))
							{
								switch (item.Gaki)
								{
									case 1:
										R_SidoB.SetGakki1 = item.NmGaki;
										break;
									case 2:
										R_SidoB.SetGakki2 = item.NmGaki;
										break;
									case 3:
										R_SidoB.SetGakki3 = item.NmGaki;
										break;
								}
							}
							R_SidoB.SetGakisei = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei;
							R_SidoB.DataSource = dt;
							R_SidoB.Run(false);
							
							// Pages are walked from last to first so RemoveAt does not shift
							// indexes not yet visited. Indexes are zero-based: when S04 is not "1"
							// the even indexes (first, third page) go, and when S05 is not "1" the
							// odd ones go; null counts as not "1". For 4 pages with S04 "1" and
							// S05 "0", indexes 3 and 1 are removed, leaving the first and third
							// pages. If neither is "1", every page is removed and the viewer still
							// opens.
							for (var page = R_SidoB.Document.Pages.Count-1; page >= 0; page--)
							{

								if (string.Compare(this._TC_PRINT_DEFAULT.S04, "1", false) != 0)
								{
									if ((page % 2) == 0) R_SidoB.Document.Pages.RemoveAt(page);
								}
								if (string.Compare(this._TC_PRINT_DEFAULT.S05, "1", false) != 0)
								{
									if ((page % 2) == 1) R_SidoB.Document.Pages.RemoveAt(page);
								}
							}

							// ShowDialog blocks until the viewer closes, after which the using
							// blocks dispose viewer, data table and report in that order.
							using (var myViewer = new ComReport.ComViewer())
							{
								myViewer.Title = this.Title + this.SubTitle;
								myViewer.RunFlg = false;
								myViewer.Report = R_SidoB;
								myViewer.ShowDialog();
							}
						}
					}
				}
				else
				{
					// Same flow as the R_SidoB branch above, with R_Sido in its place.
					using (var R_SidoB = new R_Sido())
					{
						using (var dt = GetPrintData1(true))
						{
							if (dt.Rows.Count == 0) { return; }
							foreach (global::ComSys.SY_GAKI item in ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei))
							{
								switch (item.Gaki)
								{
									case 1:
										R_SidoB.SetGakki1 = item.NmGaki;
										break;
									case 2:
										R_SidoB.SetGakki2 = item.NmGaki;
										break;
									case 3:
										R_SidoB.SetGakki3 = item.NmGaki;
										break;
								}
							}
							R_SidoB.SetGakisei = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei;
							R_SidoB.DataSource = dt;
							R_SidoB.Run(false);

							for (var page = R_SidoB.Document.Pages.Count-1; page >= 0; page--)
							{

								if (string.Compare(this._TC_PRINT_DEFAULT.S04, "1", false) != 0)
								{
									if ((page % 2) == 0) R_SidoB.Document.Pages.RemoveAt(page);
								}
								if (string.Compare(this._TC_PRINT_DEFAULT.S05, "1", false) != 0)
								{
									if ((page % 2) == 1) R_SidoB.Document.Pages.RemoveAt(page);
								}
							}

							using (var myViewer = new ComReport.ComViewer())
							{
								myViewer.Title = this.Title + this.SubTitle;
								myViewer.RunFlg = false;
								myViewer.Report = R_SidoB;
								myViewer.ShowDialog();
							}
						}
					}
				}
			}
			else if (bRtn == this.rdbYousiki2.Checked)
			{
				global::ComTeacher.TC_PRINT_DEFAULT printDefault = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式();
				// The test is written the other way round here, but as in the first layout an S01
				// of "0" selects the B class (R_Sido2B) and anything else selects R_Sido2.
				if (string.Compare(printDefault.S01, "0", false) != 0)
				{
					using (var R_SidoB = new R_Sido2())
					{
						using (var dt = GetPrintData2(true))
						{
							if (dt.Rows.Count == 0) { return; }

							// Unlike the first layout, no term names or Gakisei are set on this
							// report before it runs.
							R_SidoB.DataSource = dt;
							R_SidoB.Run(false);

							for (var page = R_SidoB.Document.Pages.Count-1; page >= 0; page--)
							{

								if (string.Compare(this._TC_PRINT_DEFAULT.S04, "1", false) != 0)
								{
									if ((page % 2) == 0) R_SidoB.Document.Pages.RemoveAt(page);
								}
								if (string.Compare(this._TC_PRINT_DEFAULT.S05, "1", false) != 0)
								{
									if ((page % 2) == 1) R_SidoB.Document.Pages.RemoveAt(page);
								}
							}

							using (var myViewer = new ComReport.ComViewer())
							{
								myViewer.Title = this.Title + this.SubTitle;
								myViewer.RunFlg = false;
								myViewer.Report = R_SidoB;
								myViewer.ShowDialog();
							}
						}
					}
				}
				else
				{
					using (var R_SidoB = new R_Sido2B())
					{
						using (var dt = GetPrintData2(true))
						{
							if (dt.Rows.Count == 0) { return; }

							R_SidoB.DataSource = dt;
							R_SidoB.Run(false);

							for (var page = R_SidoB.Document.Pages.Count-1; page >= 0; page--)
							{

								if (string.Compare(this._TC_PRINT_DEFAULT.S04, "1", false) != 0)
								{
									if ((page % 2) == 0) R_SidoB.Document.Pages.RemoveAt(page);
								}
								if (string.Compare(this._TC_PRINT_DEFAULT.S05, "1", false) != 0)
								{
									if ((page % 2) == 1) R_SidoB.Document.Pages.RemoveAt(page);
								}
							}

							using (var myViewer = new ComReport.ComViewer())
							{
								myViewer.Title = this.Title + this.SubTitle;
								myViewer.RunFlg = false;
								myViewer.Report = R_SidoB;
								myViewer.ShowDialog();
							}
						}
					}
				}
			}
			else if (bRtn == this.rdbYousiki3.Checked)
			{
				// This layout has a single report class and no page stripping, so every rendered
				// page is shown.
				using (var R_SidoB = new R_Sido3())
				{
					using (var dt = GetPrintData3(true))
					{
						if (dt.Rows.Count == 0) { return; }

						R_SidoB.DataSource = dt;
						R_SidoB.Run(false);

						using (var myViewer = new ComReport.ComViewer())
						{
							myViewer.Title = this.Title + this.SubTitle;
							myViewer.RunFlg = false;
							myViewer.Report = R_SidoB;
							myViewer.ShowDialog();
						}
					}
				}
			}
			else if (bRtn == this.rdbYousiki4.Checked)
			{
				// This layout reads its own setting by key; an S01 of "1", null or empty selects
				// R_Sido4B and any other value selects R_Sido4, so here the B class is also the
				// choice when S01 is empty.
				global::ComTeacher.TC_PRINT_DEFAULT printDefault = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken");
				if (string.Compare(printDefault.S01, "1", false) == 0 || string.IsNullOrEmpty(printDefault.S01))
				{
					using (var R_SidoB = new R_Sido4B())
					{
						using (var dt = GetPrintData4(true))
						{
							if (dt.Rows.Count == 0) { return; }

							R_SidoB.DataSource = dt;
							R_SidoB.Run(false);

							for (var page = R_SidoB.Document.Pages.Count-1; page >= 0; page--)
							{

								if (string.Compare(this._TC_PRINT_DEFAULT.S04, "1", false) != 0)
								{
									if ((page % 2) == 0) R_SidoB.Document.Pages.RemoveAt(page);
								}
								if (string.Compare(this._TC_PRINT_DEFAULT.S05, "1", false) != 0)
								{
									if ((page % 2) == 1) R_SidoB.Document.Pages.RemoveAt(page);
								}
							}

							using (var myViewer = new ComReport.ComViewer())
							{
								myViewer.Title = this.Title + this.SubTitle;
								myViewer.RunFlg = false;
								myViewer.Report = R_SidoB;
								myViewer.ShowDialog();
							}
						}
					}
				}
				else
				{
					using (var R_SidoB = new R_Sido4())
					{
						using (var dt = GetPrintData4(true))
						{
							if (dt.Rows.Count == 0) { return; }

							R_SidoB.DataSource = dt;
							R_SidoB.Run(false);

							for (var page = R_SidoB.Document.Pages.Count-1; page >= 0; page--)
							{

								if (string.Compare(this._TC_PRINT_DEFAULT.S04, "1", false) != 0)
								{
									if ((page % 2) == 0) R_SidoB.Document.Pages.RemoveAt(page);
								}
								if (string.Compare(this._TC_PRINT_DEFAULT.S05, "1", false) != 0)
								{
									if ((page % 2) == 1) R_SidoB.Document.Pages.RemoveAt(page);
								}
							}

							using (var myViewer = new ComReport.ComViewer())
							{
								myViewer.Title = this.Title + this.SubTitle;
								myViewer.RunFlg = false;
								myViewer.Report = R_SidoB;
								myViewer.ShowDialog();
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Forwards to ProcExcel1 to ProcExcel4 using the same first-checked-button order as
		/// ProcPrint; with no button checked nothing runs.
		/// </summary>
		private void ProcExcel()
		{
			var bRtn = true;
			if (bRtn == this.rdbYousiki1.Checked)
			{
				this.ProcExcel1();
			}
			else if (bRtn == this.rdbYousiki2.Checked)
			{
				this.ProcExcel2();
			}
			else if (bRtn == this.rdbYousiki3.Checked)
			{
				this.ProcExcel3();
			}
			else if (bRtn == this.rdbYousiki4.Checked)
			{
				this.ProcExcel4();
			}
		}
	}
}
