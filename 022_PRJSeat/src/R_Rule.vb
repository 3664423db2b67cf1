''' <summary>
''' 座席表（罫線・罫線で評価欄あり）の帳票。F_Seat.PrintCreate が座席を並べ、番号・名前・見出しを入れる
''' （評価欄の罫線は PrintCreate が足す）。
''' </summary>
Partial Public Class R_Rule

    ''' <summary>
    ''' Builds the report's controls from the designer code.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 印刷前：用紙の向き（PrintCreate が決める）の印字幅に合わせ、教卓の枠と文字を左・中央・右に置く。
    ''' </summary>
    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        ' Portrait gives index 1 and any other orientation gives 0.
        Dim intOrient As Integer = If(Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait, 1, 0)
        Dim sngWidth As Single = Constants.PosSetting_P.PrintWidthRule(intOrient)
        ' The section width is set first, and the desk placement below uses the same value.
        Me.PrintWidth = sngWidth
        PlaceKyotak(sngWidth, W_KYOTAK, Me.kyoS_L, Me.kyoS_C, Me.kyoS_R)
        ' The second set of three desk controls gets the same three positions as the first.
        PlaceKyotak(sngWidth, W_KYOTAK, Me.KyoM_L, Me.KyoM_C, Me.KyoM_R)
    End Sub

    ''' <summary>
    ''' 教卓を印字幅 sngWidth の左端寄り・中央・右端寄りに置く（縦の位置はそのまま）。
    ''' </summary>
    Friend Shared Sub PlaceKyotak(ByVal sngWidth As Single, ByVal sngKyotak As Single, ByVal ctlL As GrapeCity.ActiveReports.SectionReportModel.ARControl,
                                  ByVal ctlC As GrapeCity.ActiveReports.SectionReportModel.ARControl, ByVal ctlR As GrapeCity.ActiveReports.SectionReportModel.ARControl)
        ctlL.Left = 0.3!
        ' With sngWidth 7 and sngKyotak 1, the centre copy goes to (7 - 1) / 2 = 3.
        ctlC.Left = (sngWidth - sngKyotak) / 2
        ' Continuing the example, 7 - 1 - 0.3 = 5.7, so the right copy keeps the same 0.3 margin
        ' as the left one.
        ctlR.Left = sngWidth - sngKyotak - 0.3!
    End Sub

End Class
