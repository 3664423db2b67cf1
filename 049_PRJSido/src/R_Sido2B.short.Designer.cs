#pragma warning disable 1591

namespace PRJ_Sido
{
    public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
    {
        #region ActiveReports デザイナで生成されたコード
        private GrapeCity.ActiveReports.SectionReportModel.Label Label1 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label3 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label2 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label4 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label5 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label7 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label9 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label10 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label12 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label22 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line19 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label23 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label24 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label25 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label26 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label27 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label28 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label29 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label30 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label32 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label33 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label35 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label36 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label37 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label38 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label40 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label41 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label42 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label45 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label46 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line27 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label48 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label50 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label51 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label53 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label54 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label55 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label56 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label11 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label31 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label59 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label91 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label92 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label93 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label94 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label95 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label96 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label421 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label422 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label429 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label433 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label437 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label438 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label439 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label440 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label441 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label442 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label443 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label444 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label445 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label446 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label331 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label332 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label333 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label334 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label335 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label336 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label447 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label448 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label449 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label450 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label451 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label452 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label454 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label455 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label456 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label457 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label458 { get; set; }
        #endregion
    }
}

#pragma warning restore 1591
