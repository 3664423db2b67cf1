Partial Public Class R_TokutenClass
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'メモ:以下のプロシージャは ActiveReports デザイナで必要です。
    'ActiveReports デザイナを使用して変更できます。
    'コード エディタを使用して変更しないでください。
    Private WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private lblclassTitle As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblPrintDate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblTangenName As GrapeCity.ActiveReports.SectionReportModel.Label
    Private SubReport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport3 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport2 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport4 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport5 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport6 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport7 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private SubReport8 As GrapeCity.ActiveReports.SectionReportModel.SubReport

    'メモ:以下のプロシージャは ActiveReports デザイナで必要です。
    'ActiveReports デザイナを使用して変更できます。
    'コード エディタを使用して変更しないでください。

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(GrapeCity.ActiveReports.SectionReport))
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PageHeader = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.PageFooter = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblclassTitle = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrintDate = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTangenName = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport3 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport2 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport4 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport5 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport6 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport7 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SubReport8 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        CType(Me.lblclassTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTangenName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanShrink = True
        Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubReport1, Me.SubReport3, Me.SubReport2, Me.SubReport4, Me.SubReport5, Me.SubReport6, Me.SubReport7, Me.SubReport8})
        Me.Detail.Height = 1.583333!
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblclassTitle, Me.lblPrintDate, Me.lblTangenName})
        Me.PageHeader.Height = 0.8319445!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblclassTitle
        '
        Me.lblclassTitle.Height = 0.3125!
        Me.lblclassTitle.HyperLink = Nothing
        Me.lblclassTitle.Left = 1.75!
        Me.lblclassTitle.Name = "lblclassTitle"
        Me.lblclassTitle.Style = "font-size: 11.25pt; font-weight: bold; text-align: center; ddo-char-set: 128"
        Me.lblclassTitle.Text = "クラス別得点集計"
        Me.lblclassTitle.Top = 0.125!
        Me.lblclassTitle.Width = 3.75!
        '
        'lblPrintDate
        '
        Me.lblPrintDate.Height = 0.1875!
        Me.lblPrintDate.HyperLink = Nothing
        Me.lblPrintDate.Left = 5.875!
        Me.lblPrintDate.Name = "lblPrintDate"
        Me.lblPrintDate.Style = "font-family: ＭＳ ゴシック; font-size: 8.25pt; text-align: right"
        Me.lblPrintDate.Text = "出力日：yyyy/MM/dd"
        Me.lblPrintDate.Top = 0.1875!
        Me.lblPrintDate.Width = 1.3125!
        '
        'lblTangenName
        '
        Me.lblTangenName.Height = 0.1875!
        Me.lblTangenName.HyperLink = Nothing
        Me.lblTangenName.Left = 0!
        Me.lblTangenName.Name = "lblTangenName"
        Me.lblTangenName.Style = "font-family: ＭＳ ゴシック; font-size: 11.25pt; text-align: left; text-decoration: und" & _
    "erline; ddo-char-set: 128"
        Me.lblTangenName.Text = "単元名"
        Me.lblTangenName.Top = 0.5!
        Me.lblTangenName.Width = 4.0!
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.3125!
        Me.SubReport1.Left = 0.03125!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.Top = 0!
        Me.SubReport1.Width = 2.354!
        '
        'SubReport3
        '
        Me.SubReport3.CloseBorder = False
        Me.SubReport3.Height = 0.313!
        Me.SubReport3.Left = 4.828!
        Me.SubReport3.Name = "SubReport3"
        Me.SubReport3.Report = Nothing
        Me.SubReport3.Top = 0!
        Me.SubReport3.Width = 2.354!
        '
        'SubReport2
        '
        Me.SubReport2.CloseBorder = False
        Me.SubReport2.Height = 0.313!
        Me.SubReport2.Left = 2.422!
        Me.SubReport2.Name = "SubReport2"
        Me.SubReport2.Report = Nothing
        Me.SubReport2.Top = 0!
        Me.SubReport2.Width = 2.354!
        '
        'SubReport4
        '
        Me.SubReport4.CloseBorder = False
        Me.SubReport4.Height = 0.3125!
        Me.SubReport4.Left = 0.03125!
        Me.SubReport4.Name = "SubReport4"
        Me.SubReport4.Report = Nothing
        Me.SubReport4.Top = 0.563!
        Me.SubReport4.Width = 2.354!
        '
        'SubReport5
        '
        Me.SubReport5.CloseBorder = False
        Me.SubReport5.Height = 0.313!
        Me.SubReport5.Left = 2.422!
        Me.SubReport5.Name = "SubReport5"
        Me.SubReport5.Report = Nothing
        Me.SubReport5.Top = 0.563!
        Me.SubReport5.Width = 2.354!
        '
        'SubReport6
        '
        Me.SubReport6.CloseBorder = False
        Me.SubReport6.Height = 0.313!
        Me.SubReport6.Left = 4.828!
        Me.SubReport6.Name = "SubReport6"
        Me.SubReport6.Report = Nothing
        Me.SubReport6.Top = 0.563!
        Me.SubReport6.Width = 2.354!
        '
        'SubReport7
        '
        Me.SubReport7.CloseBorder = False
        Me.SubReport7.Height = 0.3125!
        Me.SubReport7.Left = 0.031!
        Me.SubReport7.Name = "SubReport7"
        Me.SubReport7.Report = Nothing
        Me.SubReport7.Top = 1.123!
        Me.SubReport7.Width = 2.354!
        '
        'SubReport8
        '
        Me.SubReport8.CloseBorder = False
        Me.SubReport8.Height = 0.313!
        Me.SubReport8.Left = 2.422!
        Me.SubReport8.Name = "SubReport8"
        Me.SubReport8.Report = Nothing
        Me.SubReport8.Top = 1.123!
        Me.SubReport8.Width = 2.354!
        '
        'R_TokutenClass
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 7.229!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; " &
            "color: Black; font-family: MS UI Gothic", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblclassTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTangenName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
