// R_Sido3 のコンストラクタと、欠けていたアクセサの一片（R_Sido3.Designer.cs の保持フィールドのうち、アクセサのない 80 個）。
// コンストラクタが ReportStart を R_Sido3_ReportStart に、Detail のセッターが Format を Detail_Format に結ぶ。
namespace PRJ_Sido
{
    public partial class R_Sido3
    {
        public R_Sido3()
        {
            // Subscribing in the constructor gives each instance one ReportStart handler, so
            // R_Sido3_ReportStart runs when that instance's report starts, not while the object is
            // being built.
            this.ReportStart += new System.EventHandler(this.R_Sido3_ReportStart);
            // Any assignment to the Detail property, here or later, goes through its setter and so
            // attaches Detail_Format; writing _Detail directly would bypass that.
            InitializeComponent();
        }

        /// <summary>
        /// The getter returns whatever _Detail holds, which is null until something assigns the
        /// property.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Detail Detail
        {
            get { return _Detail; }
            set
            {
                // Detaching from the outgoing section first means a replaced section no longer
                // calls Detail_Format, and assigning the same section twice still leaves one
                // subscription rather than two.
                if (_Detail != null) _Detail.Format -= Detail_Format;
                _Detail = value;
                // A null value clears the field and attaches nothing, so no detail Format handler
                // is wired until a section is assigned again.
                if (_Detail != null) _Detail.Format += Detail_Format;
            }
        }
        /// <summary>
        /// From here to the end, each accessor only reads or writes its own underscore-prefixed
        /// backing field; none touches events, layout or the report's sections.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label1 { get { return _Label1; } set { _Label1 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label2 { get { return _Label2; } set { _Label2 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label6 { get { return _Label6; } set { _Label6 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label7 { get { return _Label7; } set { _Label7 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label8 { get { return _Label8; } set { _Label8 = value; } }
        /// <summary>
        /// Being private, these accessors are reachable only from code inside R_Sido3, including
        /// its other partial parts.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label11 { get { return _Label11; } set { _Label11 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label12 { get { return _Label12; } set { _Label12 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label13 { get { return _Label13; } set { _Label13 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label14 { get { return _Label14; } set { _Label14 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label15 { get { return _Label15; } set { _Label15 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label16 { get { return _Label16; } set { _Label16 = value; } }
        /// <summary>
        /// Setting one of these replaces only the field's reference; the setter changes no Controls
        /// collection, so a label already added to a section stays there.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label18 { get { return _Label18; } set { _Label18 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label19 { get { return _Label19; } set { _Label19 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label20 { get { return _Label20; } set { _Label20 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label22 { get { return _Label22; } set { _Label22 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label23 { get { return _Label23; } set { _Label23 = value; } }
        /// <summary>
        /// A getter returns null until its field is first assigned, so code that reads a label
        /// early must allow for null.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label24 { get { return _Label24; } set { _Label24 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label26 { get { return _Label26; } set { _Label26 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label27 { get { return _Label27; } set { _Label27 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label28 { get { return _Label28; } set { _Label28 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label30 { get { return _Label30; } set { _Label30 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label31 { get { return _Label31; } set { _Label31 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label32 { get { return _Label32; } set { _Label32 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label34 { get { return _Label34; } set { _Label34 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label35 { get { return _Label35; } set { _Label35 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label36 { get { return _Label36; } set { _Label36 = value; } }
        /// <summary>
        /// Unlike Detail, no event moves when a label is replaced: handlers subscribed on the old
        /// label stay on it, and the new one starts with none.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label38 { get { return _Label38; } set { _Label38 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label39 { get { return _Label39; } set { _Label39 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label40 { get { return _Label40; } set { _Label40 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label41 { get { return _Label41; } set { _Label41 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label42 { get { return _Label42; } set { _Label42 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label43 { get { return _Label43; } set { _Label43 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label44 { get { return _Label44; } set { _Label44 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label45 { get { return _Label45; } set { _Label45 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label46 { get { return _Label46; } set { _Label46 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label48 { get { return _Label48; } set { _Label48 = value; } }
        /// <summary>
        /// Reassigning a label to the object it already holds only stores the same reference again
        /// and has no other effect.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label49 { get { return _Label49; } set { _Label49 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label50 { get { return _Label50; } set { _Label50 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label51 { get { return _Label51; } set { _Label51 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label52 { get { return _Label52; } set { _Label52 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label53 { get { return _Label53; } set { _Label53 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label54 { get { return _Label54; } set { _Label54 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label55 { get { return _Label55; } set { _Label55 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label56 { get { return _Label56; } set { _Label56 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label57 { get { return _Label57; } set { _Label57 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label58 { get { return _Label58; } set { _Label58 = value; } }
        /// <summary>
        /// The order of these lines has no effect, since each property is independent and none
        /// reads another.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Label59 { get { return _Label59; } set { _Label59 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label60 { get { return _Label60; } set { _Label60 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label61 { get { return _Label61; } set { _Label61 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label65 { get { return _Label65; } set { _Label65 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label66 { get { return _Label66; } set { _Label66 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label67 { get { return _Label67; } set { _Label67 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label69 { get { return _Label69; } set { _Label69 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label70 { get { return _Label70; } set { _Label70 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Label Label71 { get { return _Label71; } set { _Label71 = value; } }
        /// <summary>
        /// Line85 to Line101 form a continuous run of seventeen accessors with the same plain
        /// pattern; moving or restyling a line means changing the Line object's own properties, not
        /// these accessors.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line85 { get { return _Line85; } set { _Line85 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line86 { get { return _Line86; } set { _Line86 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line87 { get { return _Line87; } set { _Line87 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line88 { get { return _Line88; } set { _Line88 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line89 { get { return _Line89; } set { _Line89 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line90 { get { return _Line90; } set { _Line90 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line91 { get { return _Line91; } set { _Line91 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line92 { get { return _Line92; } set { _Line92 = value; } }
        /// <summary>
        /// As with the labels, assigning a new Line here does not remove the previous one from
        /// whatever section holds it.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line93 { get { return _Line93; } set { _Line93 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line94 { get { return _Line94; } set { _Line94 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line95 { get { return _Line95; } set { _Line95 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line96 { get { return _Line96; } set { _Line96 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line97 { get { return _Line97; } set { _Line97 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line98 { get { return _Line98; } set { _Line98 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line99 { get { return _Line99; } set { _Line99 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line100 { get { return _Line100; } set { _Line100 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.Line Line101 { get { return _Line101; } set { _Line101 = value; } }
        /// <summary>
        /// PageFooter and PageHeader, unlike Detail, subscribe nothing on assignment, so any Format
        /// handler wanted for these sections has to be attached separately.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.PageFooter PageFooter { get { return _PageFooter; } set { _PageFooter = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.PageHeader PageHeader { get { return _PageHeader; } set { _PageHeader = value; } }
        /// <summary>
        /// The TextBox accessors hand back only the reference, so reading or setting a box's text
        /// goes through the returned object.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox1 { get { return _TextBox1; } set { _TextBox1 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox2 { get { return _TextBox2; } set { _TextBox2 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox3 { get { return _TextBox3; } set { _TextBox3 = value; } }
        private GrapeCity.ActiveReports.SectionReportModel.TextBox TextBox4 { get { return _TextBox4; } set { _TextBox4 = value; } }
        /// <summary>
        /// Same plain accessor as above: assigning null clears the field, and later reads then
        /// return null.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblKanten1 { get { return _lblKanten1; } set { _lblKanten1 = value; } }
    }
}
