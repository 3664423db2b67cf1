/*
 * Declares R_Sido2B, a GrapeCity ActiveReports SectionReport, as a partial class. It holds private
 * layout constants plus private references to the report's page header, detail and page footer
 * sections and to the Label and Line controls placed in them. The constants are float positions
 * and widths in the section report model's unit, inches. Because they are const, their values are
 * fixed at compile time into every expression that reads them. The control fields have no
 * initializers, so each stays null until assigned, and reading one earlier throws a
 * NullReferenceException. At run time ActiveReports prints the page header and page footer on
 * every page and the detail once per data record, so a control's section decides how often it is
 * printed.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
	
namespace PRJ_Sido {
	/// <summary>
	/// R_Sido2B の概要の説明です。
	/// </summary>
	public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
	{
        /// <summary>
        /// 0.438 inches is about 11.1 mm (0.438 × 25.4). It equals mcsngGakki2GLeft minus
        /// mcsngGakki2ELeft (3.813 − 3.375 = 0.438), so 3.375 plus this offset lands exactly on
        /// 3.813. Changing any one of these three values alone breaks that arithmetic relation.
        /// </summary>
        private const float mcsngKantenLeft = 0.438f;     // 縁取りのLeft位置
        /// <summary>
        /// The four E-left constants all hold 3.375 inches (85.725 mm). Because they are separate
        /// constants, editing one moves only the code that names that one; the others keep 3.375
        /// until changed too.
        /// </summary>
        private const float mcsngGakki1ELeft = 3.375f;    // 1学期の終盤
        /// <summary>
        /// Same 3.375 as mcsngGakki1ELeft but kept as its own constant, so a change here does not
        /// carry over to the 1, 3 or 9 variants.
        /// </summary>
        private const float mcsngGakki2ELeft = 3.375f;    // 2学期の終盤
        /// <summary>
        /// Also 3.375; this constant and mcsngGakki1ELeft are independent despite holding equal
        /// values, so a search for one name will not find uses of the other.
        /// </summary>
        private const float mcsngGakki3ELeft = 3.375f;    // 3学期の終盤
        /// <summary>
        /// The fourth 3.375 in the set. The numeric part of the name jumps from 3 to 9, so code
        /// that builds these names from a loop index 1 to 4 would not match it.
        /// </summary>
        private const float mcsngGakki9ELeft = 3.375f;    // 9学期の終盤
        /// <summary>
        /// The G-left values alternate: 0.188 for the 1 and 3 constants and 3.813 for the 2 and 9
        /// constants. So 1 and 3 share one left edge, and 2 and 9 share another 3.625 inches (about
        /// 92 mm) further right (3.813 − 0.188).
        /// </summary>
        private const float mcsngGakki1GLeft = 0.188f;    // 1学期の学期・学年成績Left
        /// <summary>
        /// 3.813 inches is about 96.9 mm and is mcsngGakki2ELeft plus mcsngKantenLeft (3.375 +
        /// 0.438). Moving either of those two without this one leaves the sum out of step.
        /// </summary>
        private const float mcsngGakki2GLeft = 3.813f;    // 2学期の学期・学年成績Left
        /// <summary>
        /// Holds the same 0.188 as mcsngGakki1GLeft, so the 1 and 3 variants sit at the same
        /// horizontal position until one of them is edited.
        /// </summary>
        private const float mcsngGakki3GLeft = 0.188f;    // 3学期の学期・学年成績Left
        /// <summary>
        /// Holds the same 3.813 as mcsngGakki2GLeft, pairing the 9 variant with the 2 variant in
        /// the same way the 3 variant is paired with the 1.
        /// </summary>
        private const float mcsngGakki9GLeft = 3.813f;    // 9学期の学期・学年成績Left
        /// <summary>
        /// 0.688 inches is about 17.5 mm, the third-decimal rounding of 11/16 (0.6875). Many of the
        /// other values are likewise sixteenths rounded to three places, e.g. 0.188 ≈ 3/16 and
        /// 0.438 ≈ 7/16.
        /// </summary>
        private const float mcsngSyukketsuWidth = 0.688f; // 出欠の項目の横幅
        /// <summary>
        /// 0.031 inches is about 0.79 mm, the three-place rounding of 1/32 (0.03125). As a float it
        /// is stored only approximately, so a sum such as 3.375f + 0.031f comes out near 3.406
        /// rather than exactly. Compare positions built from it with a small tolerance, not with
        /// ==.
        /// </summary>
        private const float mcsngChosei = 0.031f; // M8Yougiの印順が前後数ミリズレてたのを修正
        /// <summary>
        /// 0.01 inches is about 0.25 mm, roughly a third of mcsngChosei. At 600 dots per inch it
        /// spans six device dots, so the effect is visible only on close inspection of the printed
        /// page.
        /// </summary>
        private const float mcsngChoseiKanten = 0.01f; // 左右一条の線の縁取りが正しくない（内側の線は微小に左にある）ので追従させる


    /// <summary>
    /// From here on each field references one control. A Label draws text inside its box, and a
    /// Line draws a straight segment between its end points, both positioned in inches relative to
    /// the section that holds them. Numeric suffixes are out of order and have gaps. Declaration
    /// order has no effect on where or in what order the controls are drawn, because that depends
    /// on each control's coordinates and on its order within its section.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Label _Label1;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label3;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label2;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label4;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label5;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label7;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label9;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label10;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label12;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label22;

    /// <summary>
    /// The first Line field in the list. A Line carries no text, only its X1/Y1 and X2/Y2 end
    /// points plus colour, style and weight. A horizontal rule has Y1 equal to Y2, and a vertical
    /// one has X1 equal to X2.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line19;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label23;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label24;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label25;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label26;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label27;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label28;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label29;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label30;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label32;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label33;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label35;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label36;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label37;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label38;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label40;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label41;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label42;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label45;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label46;

    /// <summary>
    /// Another single Line among Labels. Its end points, not anything in this declaration, decide
    /// where it is drawn, so moving it means editing its coordinates.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line27;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label48;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label50;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label51;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label53;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label54;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label55;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label56;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label11;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label31;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label59;

    /// <summary>
    /// Numbering jumps here from 59 to 91 and later resumes at lower numbers, so the suffix says
    /// nothing about a control's neighbours on the page.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Label _Label91;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label92;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label93;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label94;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label95;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label96;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label421;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label422;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label429;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label433;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label437;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label438;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label439;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label440;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label441;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label442;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label443;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label444;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label445;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label446;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label331;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label332;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label333;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label334;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label335;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label336;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label447;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label448;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label449;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label450;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label451;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label452;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label454;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label455;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label456;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label457;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label458;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label459;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label453;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label460;

    /// <summary>
    /// A Line with a low suffix placed after Labels numbered in the 450s, another case where the
    /// number does not follow the declaration order.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line2;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label507;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label508;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label509;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label510;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label511;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label512;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label513;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label514;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label515;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label516;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label517;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label518;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label519;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label520;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label521;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label522;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label523;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label524;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label525;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label526;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label527;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label528;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label529;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label530;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label531;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label532;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label533;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label534;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label535;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label314;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label398;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label151;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label259;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label264;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label265;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label266;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label267;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label268;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label269;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label270;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label271;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label272;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label273;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label275;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label276;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label277;

    /// <summary>
    /// _Line14 and _Line15 are declared back to back, as several later Line fields are. Adjacency
    /// in this list does not tie their coordinates together; each Line keeps its own end points.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line14;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line15;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label278;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label279;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label280;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label281;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label282;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label283;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label284;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label285;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label286;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label287;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label288;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label289;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label290;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label291;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label292;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label293;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label304;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label305;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label306;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label307;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label308;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label309;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label310;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label311;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label312;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label313;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label397;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label399;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label400;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label401;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label403;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label405;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label412;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label536;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label537;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label538;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label539;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label540;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label541;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label542;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label543;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label544;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label545;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label546;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label547;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label548;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label549;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label550;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label551;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label552;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label553;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label554;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label555;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label556;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label557;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label558;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label559;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label560;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label561;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label562;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label563;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label564;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label565;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label566;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label567;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label568;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label569;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label570;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label571;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label572;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label573;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label574;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label575;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label576;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label577;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label578;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label579;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label580;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label581;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label582;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label583;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label584;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label585;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label586;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label587;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label350;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label351;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label407;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label409;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label588;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label589;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label590;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label591;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label592;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label593;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label594;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label627;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label625;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label598;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label615;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label616;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label618;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label619;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label621;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label622;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label624;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label626;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label597;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label596;

    /// <summary>
    /// Standalone Line between Labels in the 590s and 600s. Like every control field here it is
    /// private, so only members of this class can reach it.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line16;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label599;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label605;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label606;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label617;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label620;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label623;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label607;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label633;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label634;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label635;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label636;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label600;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label601;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label602;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label603;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label604;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label608;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label609;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label610;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label611;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label612;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label613;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label614;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label628;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label629;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label630;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label631;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label632;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label637;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label638;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label639;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label640;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label641;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label642;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label643;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label644;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label645;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label646;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label647;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label648;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label649;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label650;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label651;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label652;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label653;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label654;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label655;

    /// <summary>
    /// The only Label field whose name has no numeric suffix. Its name alone gives no hint of its
    /// text or position.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Label _Label;

    /// <summary>
    /// _lblPage, _lblDate1 and _lblDate2 are the only Label fields with word-based names. C# binds
    /// these references by name at compile time, so renaming one means renaming every reference to
    /// it inside the class.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Label _lblPage;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label656;

    /// <summary>
    /// _lblDate1 and _lblDate2 are separate controls. Setting the text of one leaves the other
    /// unchanged.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Label _lblDate1;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label657;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label658;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label659;

    /// <summary>
    /// Second of the two date-named Labels, declared several fields after the first with numbered
    /// Labels between them.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Label _lblDate2;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label660;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label661;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label662;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label663;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label664;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label665;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label666;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label667;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label668;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label669;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label670;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label671;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label672;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label673;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label60;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label44;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label58;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label97;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label98;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label99;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label100;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label111;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label109;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label101;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label102;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label103;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label104;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label105;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label106;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label107;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label108;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label110;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label112;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label6;

    /// <summary>
    /// _Line3 and _Line4 open a run of Line pairs declared next to each other: 5/6, 7/8, 9/10,
    /// 11/12, 21/22, 23/24, 25/26, 28/29, 30/31, 32/33 and 34/35. In each pair the two fields are
    /// independent, and moving one does not move its partner.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line3;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line4;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label49;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label14;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label175;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label16;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label211;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label212;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label213;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label214;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label8;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label13;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label15;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label17;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label18;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label19;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label20;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label21;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label34;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label39;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label43;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label47;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label52;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label57;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label61;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label62;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label63;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label64;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label65;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label66;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label67;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label68;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label69;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label70;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label71;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label72;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label73;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label74;

    /// <summary>
    /// _Line5 and _Line6, the second pair in the run.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line5;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line6;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label75;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label76;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label77;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label78;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label79;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label80;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label81;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label82;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label83;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label84;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label85;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label86;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label87;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label88;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label89;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label90;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label113;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label114;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label115;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label116;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label117;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label118;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label119;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label120;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label121;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label122;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label123;

    /// <summary>
    /// _Line7 and _Line8, declared together after a block of Labels numbered 75 to 123.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line7;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line8;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label124;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label125;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label126;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label127;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label128;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label129;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label130;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label131;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label132;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label133;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label134;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label135;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label136;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label137;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label138;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label139;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label140;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label141;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label142;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label143;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label144;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label145;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label146;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label147;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label148;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label149;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label150;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label152;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label153;

    /// <summary>
    /// _Line9 and _Line10, following Labels numbered up to 153.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line9;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line10;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label154;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label155;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label156;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label157;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label158;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label159;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label160;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label161;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label162;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label163;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label164;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label165;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label166;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label167;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label168;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label169;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label170;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label171;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label172;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label173;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label174;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label176;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label177;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label178;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label179;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label180;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label181;

    /// <summary>
    /// _Line11 and _Line12, followed by one Label and then four more Lines.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line11;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line12;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label182;

    /// <summary>
    /// _Line13, _Line17, _Line18 and _Line20 are four Line fields in a row, the longest run of
    /// Lines in the list. Their suffixes skip 14 to 16 and 19, which belong to Lines declared
    /// earlier.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line13;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line17;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line18;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line20;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label183;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label184;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label185;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label186;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label187;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label188;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label189;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label190;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label191;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label192;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label193;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label194;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label195;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label196;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label197;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label198;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label199;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label200;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label201;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label202;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label203;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label204;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label205;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label206;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label207;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label208;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label209;

    /// <summary>
    /// _Line21 and _Line22, after Labels numbered 183 to 209.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line21;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line22;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label210;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label215;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label216;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label217;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label218;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label219;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label220;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label221;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label222;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label223;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label224;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label225;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label226;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label227;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label228;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label229;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label230;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label231;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label232;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label233;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label234;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label235;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label236;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label237;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label238;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label239;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label240;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label241;

    /// <summary>
    /// _Line23 and _Line24, after Labels numbered 210 to 241.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line23;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line24;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label242;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label243;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label244;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label245;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label246;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label247;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label248;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label249;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label250;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label251;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label252;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label253;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label254;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label255;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label256;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label257;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label258;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label260;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label261;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label262;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label263;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label274;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label294;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label295;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label296;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label297;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label298;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label299;

    /// <summary>
    /// _Line25 and _Line26; one Label then separates them from the next pair, _Line28 and _Line29.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line25;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line26;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label300;

    /// <summary>
    /// _Line28 and _Line29. _Line27 sits much earlier in the list, so a gap in a run of suffixes
    /// does not mean a control is absent.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line28;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line29;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label301;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label302;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label303;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label315;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label316;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label317;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label318;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label319;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label320;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label321;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label322;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label323;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label324;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label325;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label326;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label327;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label328;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label329;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label330;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label337;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label338;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label339;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label340;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label341;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label342;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label343;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label344;

    /// <summary>
    /// _Line30 and _Line31, after Labels numbered up to 344.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line30;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line31;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label345;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label346;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label347;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label348;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label349;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label352;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label353;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label354;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label355;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label356;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label357;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label358;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label359;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label360;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label361;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label362;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label363;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label364;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label365;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label366;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label367;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label368;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label369;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label370;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label371;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label372;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label373;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label374;

    /// <summary>
    /// _Line32 and _Line33, followed after one Label by _Line34 and _Line35, the last Line fields
    /// declared.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line32;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line33;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label375;

    /// <summary>
    /// _Line34 and _Line35, the final pair of the run that starts with _Line3 and _Line4.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Line _Line34;

    private GrapeCity.ActiveReports.SectionReportModel.Line _Line35;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label376;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label379;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label380;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label425;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label377;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label378;

    private GrapeCity.ActiveReports.SectionReportModel.Label _Label595;

    /// <summary>
    /// The page header section prints at the top of every page before that page's detail content,
    /// so any control placed in it repeats on each page. Its height is reserved on every page,
    /// which leaves less room for the detail.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.PageHeader _PageHeader;

    /// <summary>
    /// The detail section prints once for each record read from the bound data source, and once in
    /// all when no data source is bound. When its content does not fit above the page footer,
    /// ActiveReports continues on a new page, splitting the section unless its KeepTogether setting
    /// asks it to move whole.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.Detail _Detail;

    /// <summary>
    /// The page footer section prints at the bottom of every page. Its height is taken from each
    /// page's printable area, so making it taller shrinks the space left for detail content on
    /// every page.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.PageFooter _PageFooter;
	}
}
