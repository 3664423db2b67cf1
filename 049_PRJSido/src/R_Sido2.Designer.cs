#region "Designer generated code"
namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido2 の概要の説明です。
	/// </summary>
	public partial class R_Sido2
	{

		#region レポート デザイナにより生成されたコード 
		/// <summary> 
		/// 必要なデザイナ変数です。
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label309
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label309;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label309 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label310
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label310;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label310 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label311
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label311;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label311 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label312
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label312;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label312 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label313
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label313;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label313 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label397
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label397;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label397 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label399
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label399;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label399 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label400
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label400;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label400 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label401
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label401;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label401 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label403
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label403;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label403 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label405
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label405;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label405 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label412
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label412;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label412 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label536
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label536;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label536 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label537
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label537;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label537 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label538
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label538;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label538 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label539
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label539;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label539 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label540
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label540;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label540 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label541
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label541;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label541 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label542
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label542;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label542 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label543
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label543;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label543 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label544
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label544;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label544 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label545
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label545;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label545 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label546
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label546;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label546 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label547
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label547;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label547 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label548
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label548;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label548 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label549
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label549;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label549 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label550
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label550;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label550 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label551
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label551;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label551 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label552
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label552;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label552 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label553
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label553;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label553 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label554
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label554;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label554 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label555
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label555;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label555 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label556
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label556;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label556 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label557
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label557;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label557 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label558
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label558;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label558 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label559
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label559;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label559 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label560
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label560;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label560 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label561
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label561;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label561 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label562
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label562;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label562 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label563
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label563;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label563 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label564
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label564;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label564 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label565
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label565;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label565 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label566
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label566;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label566 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label567
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label567;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label567 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label568
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label568;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label568 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label569
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label569;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label569 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label570
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label570;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label570 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label571
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label571;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label571 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label572
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label572;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label572 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label573
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label573;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label573 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label574
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label574;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label574 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label575
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label575;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label575 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label576
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label576;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label576 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label577
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label577;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label577 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label578
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label578;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label578 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label579
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label579;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label579 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label580
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label580;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label580 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label581
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label581;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label581 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label582
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label582;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label582 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label583
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label583;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label583 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label584
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label584;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label584 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label585
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label585;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label585 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label586
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label586;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label586 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label587
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label587;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label587 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label350
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label350;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label350 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label351
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label351;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label351 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label407
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label407;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label407 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label409
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label409;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label409 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label588
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label588;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label588 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label589
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label589;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label589 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label590
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label590;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label590 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label591
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label591;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label591 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label592
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label592;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label592 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label593
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label593;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label593 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label594
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label594;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label594 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label627
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label627;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label627 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label625
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label625;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label625 = value;
			}
		}
		private GrapeCity.ActiveReports.SectionReportModel.Label Label598
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _Label598;
			}
			[System.Diagnostics.DebuggerNonUserCode(), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				_Label598 = value;
			}
		}
		#endregion
	}
}
#endregion
