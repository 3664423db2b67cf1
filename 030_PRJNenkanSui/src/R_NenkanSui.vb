Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 年間成績推移シートの帳票。F_NENKANSUI.GetPrintDataSet の1行(児童1人)を1ページに、
''' 印刷条件(PrintJoken)で選んだ教科の年間推移グラフ(ComChart.NenkanSuiiGraph)と凡例を印刷する。
''' </summary>
Partial Public Class R_NenkanSui

    ''' <summary>教科名・学期名を引くシステムデータ</summary>
    Public Property C_SY As ComSys.SY
    ''' <summary>学期制を引く先生データ</summary>
    Public Property C_TC As ComTeacher.TC
    ''' <summary>先生・教科データ</summary>
    Public Property C_TCN As ComTeacher.TCN
    ''' <summary>成績を引く学級データ</summary>
    Public Property C_CL As ComClass.CL
    ''' <summary>印刷条件の画面(教科の選択)</summary>
    Public Property PrintJoken As F_WHERESUI

    ''' <summary>
    ''' Prints one child per detail row with one picture per subject, each filled with a
    ''' ComChart.NenkanSuiiGraph image drawn from the objects assigned to C_SY, C_TC, C_TCN and
    ''' C_CL. ReportStart fills the subject headings and the shared legend once. Detail_Format uses
    ''' PrintJoken to decide, row by row, which subject pictures and headings show. NewGraph
    ''' configures every graph the same way, so all these properties must be set before the report
    ''' runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 印刷前：教科名の見出しと凡例を作る。凡例は3年未満なら社会・理科の段へ上げる(Excel と同じ)。
    ''' </summary>
    Private Sub R_NenkanSui_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        For Each ctl As ARControl In Me.Detail.Controls
            If ctl.Name.StartsWith("lblSubject") Then
                ' The subject code is the text after the 10-character prefix lblSubject, so
                ' lblSubject3 looks up code 3.
                DirectCast(ctl, Label).Text = C_SY.L_SY_SUBJECT.FindData(CInt(ctl.Name.Substring(10))).SubjectNm
            End If
        Next
        ' Moves the legend up by one step when social studies and science are absent for the
        ' grade.
        If ComShare.GL.clsGlobal.G_Nen < 3 Then picHanrei.Top -= H_STEP
        Dim graph As ComChart.NenkanSuiiGraph = NewGraph(New Size(520, 160))
        graph.凡例 = True
        picHanrei.Image = graph.CreateHanrei
    End Sub

    ''' <summary>
    ''' 明細：その児童の、選んだ教科のグラフを描く。選ばない教科は見出しごと出さない。
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        Dim row As DataRow = TryCast(Me.CurrentRow, DataRow)
        If row Is Nothing Then Return
        For Each ctl As ARControl In Me.Detail.Controls
            If Not ctl.Name.StartsWith("picSubject") Then Continue For
            ' Uses the same naming rule: picSubjectN pairs with lblSubjectN, which must exist.
            Dim intSubject As Integer = CInt(ctl.Name.Substring(10))
            Dim blnPrint As Boolean = PrintJoken(intSubject)
            ctl.Visible = blnPrint
            Me.Detail.Controls("lblSubject" & intSubject).Visible = blnPrint
            If blnPrint Then
                ' A fresh 840×600-pixel graph is made for each image and drawn for the row's
                ' JidoId.
                DirectCast(ctl, Picture).Image = NewGraph(New Size(840, 600)).CreateImage(CStr(row("JidoId")), intSubject)
            End If
        Next
    End Sub

    ''' <summary>帳票用(黒い文字と軸、透明な背景)のグラフ</summary>
    Private Function NewGraph(ByVal sz As Size) As ComChart.NenkanSuiiGraph
        Dim graph As New ComChart.NenkanSuiiGraph
        graph.凡例 = False
        graph.C_SY = C_SY
        graph.C_TC = C_TC
        graph.C_TCN = C_TCN
        graph.C_CL = C_CL
        graph.Size = sz
        graph.ReportMode = True
        graph.TextColor = Color.Black
        graph.AxisColor = Color.Black
        graph.背景透明 = True
        Return graph
    End Function

End Class
