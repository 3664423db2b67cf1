namespace PRJ_Sido
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class F_Sido : ComControl.ComHimaFormC
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Label _Label8;
        private System.Windows.Forms.Label _Label9;
        private System.Windows.Forms.Label _Label10;
        private System.Windows.Forms.Label _Label14;
        private System.Windows.Forms.Label _Label15;
        private System.Windows.Forms.Label _Label7;
        private ComControl.ComListJido _lstJido;
        private ComControl.ComHimaSubPanel _pnlPage;
        private ComControl.ComRadioButton _rdbPage2;
        private ComControl.ComRadioButton _rdbPage1;
        private ComControl.ComHimaSubPanel _pnlYousiki;
        private ComControl.ComRadioButton _rdbYousiki3;
        private ComControl.ComRadioButton _rdbYousiki2;
        private ComControl.ComRadioButton _rdbYousiki1;
        private System.Windows.Forms.Panel _Panel1;
        private GrapeCity.ActiveReports.Viewer.Win.Viewer _rvwSido;
        private ComControl.ComHimaButton _btnEditSkn;
        private ComControl.ComHimaButton _btnEditTok;
        private ComControl.ComHimaButton _btnEditGai;
        private ComControl.ComHimaButton _btnEditSou;
        private ComControl.ComHimaButton _btnEditGak;
        private ComControl.ComHimaButton _btnDataCreate;
        private ComControl.ComHimaButton _btnCsvExp;
        private ComControl.ComRadioButton _rdbYousiki4;
        private ComControl.ComHimaButton _btnKyoka;
        private ComControl.ComHimaButton _btnEditDtk;
        private ComControl.ComHimaButton _btnExcelRWGai;
        private ComTeacher.TC_PRINT_DEFAULT _TC_PRINT_DEFAULT;
        private string _JidoId;
        private System.Windows.Forms.Control _ActiveControl;
        private System.Windows.Forms.Control _ActiveYousiki;
        private GrapeCity.ActiveReports.SectionReport _PreviewArpt;
        private ComControl.ComExcel XlsCreator1 = new ComControl.ComExcel();
        private readonly string EXL_TMP_FILE1 = "指導要録様式1.xlsx";
        private readonly string EXL_TMP_FILE1B = "指導要録様式1B.xlsx";
        private readonly string EXL_TMP_FILE2 = "指導要録様式2.xlsx";
        private readonly string EXL_TMP_FILE2B = "指導要録様式2B.xlsx";
        private readonly string EXL_TMP_FILE3 = "指導要録抄本.xlsx";
        private readonly string EXL_TMP_FILE4 = "指導要録様式4.xlsx";
        private readonly string EXL_TMP_FILE4B = "指導要録様式4B.xlsx";
        private readonly string MDBPassword = "";
        private GrapeCity.ActiveReports.Document.Section.Page _SidoPage1;
        private GrapeCity.ActiveReports.Document.Section.Page _SidoPage2;

        //Form は、Dispose を上書きしてコンポーネント一覧をクリーンアップします。
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
    }
}
