/*
 * Declares private Label and Line fields for the ActiveReports section report R_Sido2B, so that
 * other parts of this partial class can refer to each control by name. Nothing here creates,
 * positions or fills these controls, and no initializers are given, so each field stays null until
 * some other part of R_Sido2B assigns it. Any code that sets a field's properties must run after
 * that assignment. Because the fields are private, only members of R_Sido2B, across all its
 * partial files, can reach them.
 */
namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido2B の概要の説明です。
    /// </summary>
    public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
    {
        /// <summary>
        /// ActiveReports Label controls show static text through their Text property. If any field
        /// here is renamed, every reference to it in the other partial files of R_Sido2B must
        /// change as well, or the class will not compile.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label296;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label297;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label298;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label299;
        /// <summary>
        /// Line fields hold line-drawing controls, not text controls. Code that handles these
        /// fields together with the labels has to treat them as the Line type, because they have no
        /// Text to set.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line25;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line26;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label300;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line28;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line29;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label301;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label302;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label303;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label315;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label316;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label317;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label318;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label319;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label320;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label321;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label322;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label323;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label324;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label325;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label326;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label327;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label328;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label329;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label330;
        /// <summary>
        /// The numeric suffixes jump here, from Label330 to Label337. So the names give neither the
        /// number of controls nor their order on the page.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label337;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label338;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label339;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label340;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label341;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label342;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label343;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label344;
        /// <summary>
        /// The Line fields are interleaved with the labels rather than grouped. Because none of
        /// these fields has an initializer, the order of their declarations has no effect at
        /// runtime.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line30;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line31;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label345;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label346;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label347;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label348;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label349;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label352;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label353;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label354;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label355;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label356;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label357;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label358;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label359;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label360;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label361;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label362;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label363;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label364;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label365;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label366;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label367;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label368;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label369;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label370;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label371;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label372;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label373;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label374;
        /// <summary>
        /// Line32 through Line35 follow the same pattern as the earlier Line fields. Each one is
        /// only a typed reference, and its position and length must be set wherever the control is
        /// created.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line32;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line33;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label375;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line34;
        private GrapeCity.ActiveReports.SectionReportModel.Line Line35;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label376;
        /// <summary>
        /// Declaration order does not follow the numbering: Label425 sits before Label377 and
        /// Label378. Nothing here depends on the order, so entries can be reordered without
        /// changing behaviour.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label379;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label380;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label425;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label377;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label378;
        /// <summary>
        /// A new control that code must reach by name needs a field like this one, declared with
        /// the matching ActiveReports type, in some part of R_Sido2B.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label595;
    }
}
