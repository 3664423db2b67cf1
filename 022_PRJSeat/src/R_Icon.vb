''' <summary>
''' 座席表（アイコン）の帳票。F_Seat.PrintCreate が座席を並べ、児童のアイコン・番号・名前を入れる。
''' </summary>
Partial Public Class R_Icon

    ''' <summary>
    ''' Builds the report's controls from the designer code.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 印刷前：用紙の向き（PrintCreate が決める）の印字幅に合わせ、教卓を左・中央・右に置く。
    ''' </summary>
    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        ' Portrait gives index 1 and any other orientation gives 0, which picks the width used for
        ' this page.
        Dim intOrient As Integer = If(Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait, 1, 0)
        Dim sngWidth As Single = Constants.PosSetting_P.PrintWidthIcon(intOrient)
        Me.PrintWidth = sngWidth
        ' Uses R_Rule's shared placement.
        R_Rule.PlaceKyotak(sngWidth, W_KYOTAK, Me.Kyotak_L, Me.Kyotak_C, Me.Kyotak_R)
    End Sub

End Class
