/*
 * Declares private ActiveReports Label and Line control fields for the R_Sido2 section report.
 * This part only declares them, so each field stays null until the class assigns a control to it.
 */
using GrapeCity.ActiveReports.SectionReportModel;

namespace PRJ_Sido
{
  public partial class R_Sido2 : GrapeCity.ActiveReports.SectionReport
  {
    /// <summary>
    /// Because these fields are private, only code inside R_Sido2, across all its partial
    /// declarations, can reach them. Renaming one means updating every use within the class.
    /// </summary>
    private Label Label672;
    private Label Label673;
    private Label Label60;
    private Label Label44;
    private Label Label58;
    private Label Label97;
    private Label Label98;
    private Label Label99;
    private Label Label100;
    private Label Label111;
    private Label Label109;
    private Label Label101;
    private Label Label102;
    private Label Label103;
    private Label Label104;
    private Label Label105;
    private Label Label106;
    private Label Label107;
    private Label Label108;
    private Label Label110;
    private Label Label112;
    private Label Label6;
    /// <summary>
    /// Line3 and Line4 are of type Line, not Label, so code that treats every field here as a Label
    /// must skip them.
    /// </summary>
    private Line Line3;
    private Line Line4;
    private Label Label49;
    private Label Label14;
    private Label Label175;
    private Label Label16;
    private Label Label211;
    private Label Label212;
    private Label Label213;
    private Label Label214;
    private Label Label8;
    private Label Label13;
    private Label Label15;
    private Label Label17;
    private Label Label18;
    private Label Label19;
    private Label Label20;
    private Label Label21;
    private Label Label34;
    private Label Label39;
    private Label Label43;
    private Label Label47;
    private Label Label52;
    private Label Label57;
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
    private Label Label72;
    private Label Label73;
    private Label Label74;
    /// <summary>
    /// The names do not follow a numeric sequence, as Label74 is followed by Line5 here, so the
    /// numbers give no clue to order.
    /// </summary>
    private Line Line5;
    private Line Line6;
    private Label Label75;
    private Label Label76;
    private Label Label77;
    private Label Label78;
    private Label Label79;
    private Label Label80;
    private Label Label81;
    private Label Label82;
    private Label Label83;
    private Label Label84;
    private Label Label85;
    private Label Label86;
    private Label Label87;
    private Label Label88;
    private Label Label89;
    /// <summary>
    /// Reading Label90 or any other field here before it is assigned throws a
    /// NullReferenceException.
    /// </summary>
    private Label Label90;
  }
}
