''' <summary>
''' 学習の記録の帳票。F_GAKUSYU.ProcPrint が 児童×教科 の行(GetPrintData)を渡す。
''' 学期の見出しは先生の学期制(C_TC)の学期名で、印刷条件(objFrm.GakiPrint)で選んだ学期だけを左から詰めて出す。
''' 児童の最後の教科(LastSubject)の行のあとで改ページする。
''' </summary>
Partial Public Class R_Gakusyu

    ''' <summary>教科名・学期名を引くシステムデータ</summary>
    Public C_SY As ComSys.SY
    ''' <summary>学期制を引く先生データ</summary>
    Public C_TC As ComTeacher.TC
    ''' <summary>印刷条件の画面</summary>
    Public objFrm As F_WHEREGAKUSYU

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 印刷前：選んだ学期の見出し(学期名と評価の種類)と評価欄を左から並べ、選ばない学期は出さない。年間評価はその右。
    ''' </summary>
    Private Sub R_Gakusyu_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' sngX is the left edge for the next shown term; it starts at X_MARK and grows only for
        ' terms that are printed.
        Dim sngX As Single = X_MARK
        For g As Integer = 1 To 3
            ' GakiPrint takes the term number 1 to 3, and 9 for the yearly column.
            Dim blnPrint As Boolean = objFrm.GakiPrint(g)
            ' The term name comes from the teacher's term system and the term number; if none is
            ' found, the label stays blank.
            Dim gaki As ComSys.SY_GAKI = C_SY.L_SY_GAKI.FindData(C_TC.D_TC_INFO.Gakisei, g)
            Dim lblGaki As GrapeCity.ActiveReports.SectionReportModel.Label = PageHeader1.Controls("lblGaki" & g)
            lblGaki.Text = If(gaki Is Nothing, String.Empty, gaki.NmGaki)
            ' Hidden terms are still placed at the current sngX but do not move it on, so the next
            ' printed term takes their place.
            lblGaki.Left = sngX
            lblGaki.Visible = blnPrint
            For m As Integer = 0 To 2
                Place(PageHeader1.Controls("lbl" & MARKS(m) & g), sngX + W_MARK * m, blnPrint)
                For k As Integer = 1 To 5
                    Place(Detail1.Controls("Kanten" & k & MARKS(m) & g), sngX + W_MARK * m, blnPrint)
                Next
            Next
            ' Example: with terms 1 and 3 chosen, term 1 is at X_MARK, term 3 at X_MARK + 3 ×
            ' W_MARK, and the yearly column at X_MARK + 6 × W_MARK.
            If blnPrint Then sngX += W_MARK * 3
        Next
        Place(PageHeader1.Controls("lblNenkan"), sngX, objFrm.GakiPrint(9))
        For k As Integer = 1 To 5
            Place(Detail1.Controls("Kanten" & k & "Nenkan"), sngX, objFrm.GakiPrint(9))
        Next
    End Sub

    ''' <summary>
    ''' 明細：教科コードを教科名にし、高さを最後の観点の行までにする。児童の最後の教科なら改ページする。
    ''' </summary>
    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        Dim row As DataRow = TryCast(Me.CurrentRow, DataRow)
        ' Rows that are not DataRows are left as they are.
        If row Is Nothing Then Return
        Dim subject As ComSys.SY_SUBJECT = C_SY.L_SY_SUBJECT.FindData(CInt(row("Subject")))
        txtSubject.Text = If(subject Is Nothing, String.Empty, subject.SubjectNm)

        Dim intRows As Integer = 0
        For k As Integer = 1 To 5
            ' intRows ends as the number of the last non-empty area, not a count; with Kanten1 and
            ' Kanten3 filled it is 3.
            If Not String.IsNullOrEmpty(Convert.ToString(row("Kanten" & k))) Then intRows = k
        Next
        ' With no area filled, the row still keeps the height of one line.
        Detail1.Height = ROW_H * Math.Max(intRows, 1)
        txtSubject.Height = Detail1.Height
        lnSubject.Y1 = Detail1.Height : lnSubject.Y2 = Detail1.Height
        ' Only the value "1" in LastSubject breaks the page after this row; anything else keeps
        ' the next row on the same page.
        Detail1.NewPage = If(Convert.ToString(row("LastSubject")) = "1", GrapeCity.ActiveReports.SectionReportModel.NewPage.After, GrapeCity.ActiveReports.SectionReportModel.NewPage.None)
    End Sub

    ''' <summary>部品を左端 sngLeft に置き、出すかどうかを決める</summary>
    Private Shared Sub Place(ByVal ctl As GrapeCity.ActiveReports.SectionReportModel.ARControl, ByVal sngLeft As Single, ByVal blnVisible As Boolean)
        ctl.Left = sngLeft
        ctl.Visible = blnVisible
    End Sub

End Class
