#pragma warning disable 1591

namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido3 の概要の説明です。
    /// </summary>
    //[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class R_Sido3
    {

        #region Properties

        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox5 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label68 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label79 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox11 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label77 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label76 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label75 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label74 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label72 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox6 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox7 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox8 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox9 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox10 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label80 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label90 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label89 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label84 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label81 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label83 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label88 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label87 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label85 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label86 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label82 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label91 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label105 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label104 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label103 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label102 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label101 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label100 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label99 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label98 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label97 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label96 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label95 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label94 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label93 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label92 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label106 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label107 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label108 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label186 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label184 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label185 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label187 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label183 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label182 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label181 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label180 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label179 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label178 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label177 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label176 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label175 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label174 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label173 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label172 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label171 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label170 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label169 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label168 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label167 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label166 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label165 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label164 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label161 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label160 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label159 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label158 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label157 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label156 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label155 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label154 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label150 { get; set; }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label151 { get; set; }
        #endregion
    }
}
