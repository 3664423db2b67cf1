/*
 * Declares part of an ActiveReports section report: fixed float layout values, fields for its
 * labels, lines and three sections, and a constructor that attaches a ReportStart handler and then
 * runs the component setup. The sections are a page header, a detail band and a page footer, the
 * usual bands of a SectionReport. No field here has an initializer, so each stays null until
 * something assigns it. The constructor is the only code in this file that acts on an instance.
 */
using System;

using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
	public partial class R_Sido4 : GrapeCity.ActiveReports.SectionReport
	{
		#region 定数
		/// <summary>
		/// Being const, these values are fixed at compile time and are the same for every instance.
		/// They cannot be changed at run time, so any layout change means editing them here.
		/// </summary>
		private const float mcsngKantenLeft = 0.438f;
		/// <summary>
		/// The four ELeft values are all 3.375. Changing one of them makes it differ from the
		/// others rather than moving the whole group together.
		/// </summary>
		private const float mcsngGakki1ELeft = 3.375f;
		private const float mcsngGakki2ELeft = 3.375f;
		private const float mcsngGakki3ELeft = 3.375f;
		private const float mcsngGakki9ELeft = 3.375f;
		/// <summary>
		/// The GLeft values alternate: 1 and 3 are 0.188, while 2 and 9 are 3.813. That puts the
		/// two positions 3.625 apart, and keeping the pairing matters if one position is moved.
		/// </summary>
		private const float mcsngGakki1GLeft = 0.188f;
		private const float mcsngGakki2GLeft = 3.813f;
		private const float mcsngGakki3GLeft = 0.188f;
		private const float mcsngGakki9GLeft = 3.813f;
		/// <summary>
		/// Only one width value is defined, so every use of it gets 0.688.
		/// </summary>
		private const float mcsngSyukketsuWidth = 0.688f;
		/// <summary>
		/// 0.031 and 0.01 are far smaller than the position values above, the scale of a fine
		/// offset rather than a placement.
		/// </summary>
		private const float mcsngChosei = 0.031f;
		private const float mcsngChoseiKanten = 0.01f;
		#endregion

		#region コントロール
		/// <summary>
		/// These control fields start as null. The constructor subscribes its handler before
		/// calling InitializeComponent, so reading a control between those two steps would see
		/// null.
		/// </summary>
		private Label Label1;
		private Label Label3;
		private Label Label2;
		private Label Label4;
		private Label Label5;
		private Label Label7;
		private Label Label9;
		private Label Label10;
		private Label Label12;
		private Label Label22;
		private Line Line19;
		private Label Label23;
		private Label Label24;
		private Label Label25;
		private Label Label26;
		private Label Label27;
		private Label Label28;
		private Label Label29;
		private Label Label30;
		private Label Label32;
		private Label Label33;
		private Label Label35;
		private Label Label36;
		private Label Label37;
		private Label Label38;
		private Label Label40;
		private Label Label41;
		private Label Label42;
		private Label Label46;
		private Label Label56;
		private Label Label8;
		private Label Label13;
		private Label Label14;
		private Label Label15;
		private Label Label16;
		private Label Label17;
		private Label Label422;
		private Line Line1;
		private Label Label314;
		private Label Label398;
		private Label Label151;
		private Label Label278;
		private Label Label279;
		private Label Label280;
		private Label Label587;
		private Label Label350;
		private Label Label351;
		private Label Label407;
		private Label Label590;
		private Label Label591;
		private Label Label592;
		private Label Label627;
		private Label Label625;
		private Label Label598;
		private Label Label615;
		private Label Label616;
		private Label Label618;
		private Label Label619;
		private Label Label621;
		private Label Label622;
		private Label Label624;
		private Label Label626;
		private Label Label597;
		private Label Label596;
		private Line Line16;
		private Label Label599;
		private Label Label605;
		private Label Label606;
		private Label Label617;
		private Label Label620;
		private Label Label623;
		private Label Label607;
		private Label Label633;
		private Label Label634;
		private Label Label635;
		private Label Label636;
		private Label Label600;
		private Label Label601;
		private Label Label602;
		private Label Label603;
		private Label Label604;
		private Label Label608;
		private Label Label609;
		private Label Label610;
		private Label Label611;
		private Label Label612;
		private Label Label613;
		private Label Label614;
		private Label Label628;
		private Label Label629;
		private Label Label630;
		private Label Label631;
		private Label Label632;
		private Label Label637;
		private Label Label638;
		private Label Label639;
		private Label Label640;
		private Label Label641;
		private Label Label642;
		private Label Label643;
		private Label Label644;
		private Label Label645;
		private Label Label646;
		private Label Label647;
		private Label Label648;
		private Label Label649;
		private Label Label650;
		private Label Label651;
		private Label Label652;
		private Label Label653;
		private Label Label654;
		private Label Label655;
		/// <summary>
		/// This field is named Label, the same as its type. C# settles each use by context, so
		/// Label.Something can mean either the field or the type.
		/// </summary>
		private Label Label;
		private Label lblPage;
		private Label Label656;
		private Label lblDate1;
		private Label Label657;
		private Label Label658;
		private Label Label659;
		private Label lblDate2;
		private Label Label11;
		private Label Label19;
		private Label Label6;
		private Label Label18;
		private Label Label20;
		private Label Label21;
		private Label Label31;
		private Label Label34;
		private Label Label39;
		private Label Label43;
		private Label Label44;
		private Label Label45;
		private Label Label47;
		private Label Label48;
		private Label Label49;
		private Label Label50;
		private Label Label51;
		private Label Label52;
		private Label Label54;
		private Label Label53;
		private Label Label55;
		private Label Label57;
		private Label Label58;
		private Label Label59;
		private Label Label60;
		private Label Label61;
		private Label Label62;
		private Label Label63;
		private Label Label64;
		private Label Label65;
		private Label Label66;
		private Label Label67;
		private Label Label68;
		private Label Label69;
		private Label Label70;
		private Label Label71;
		private Label _Label72;
		private Label _Label73;
		private Label _Label74;
		private Label _Label75;
		private Label _Label76;
		private Label _Label77;
		private Label _Label78;
		private Label _Label595;
		/// <summary>
		/// The section fields and the _Label fields carry a leading underscore, unlike the other
		/// controls. Renames must keep that spelling.
		/// </summary>
		private PageHeader _PageHeader;
		private Detail _Detail;
		private PageFooter _PageFooter;
		#endregion

		public R_Sido4()
		{
			// The handler is attached once per instance and is invoked when the report starts
			// running, not during construction.
			this.ReportStart += new EventHandler(R_Sido2_ReportStart);
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}
	}
}
