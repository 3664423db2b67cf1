Imports ComClass
Imports ComShare
Imports ComShare.GL
Imports ComShare.MS

''' <summary>
''' 所見一覧のExcel出力：学級の全児童の所見（総合所見・道徳・外国語活動・総合的な学習の時間）を、
''' 児童・学期（先生の学期制の学期と年間）ごとに 1 行で Excel に書き出す（所見の無い学期の行は書かない）
''' </summary>
Public Class F_SyokenExcel
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>起動モード</summary>
    Public Enum Enum起動モード
        評定端末 = 0
    End Enum

    Public Property C_TCN As ComTeacher.TCN
    Public Property C_CL As ComClass.CL
    Public Property 起動モード As Enum起動モード = Enum起動モード.評定端末
    ''' <summary>True：外国語活動を活動・観点・評価の３列で、False：文章（GSyoken）の１列で書く</summary>
    Public Property 外国語活動３観点形式 As Boolean

    ''' <summary>Excel のひな形（空のシート 1 枚。題名・見出し・児童の行はここで書く）</summary>
    Private Const EXL_TMP_FILE As String = "所見一覧.xlsx"
    ''' <summary>見出しの行（この下に児童を 1 行ずつ書く）</summary>
    Friend Const ROW_TITLE As Integer = 2

    Private ReadOnly lblSetsumei As Label

    Public Sub New()
        MyBase.New()
        Me.TitleString = "所見一覧のExcel出力"
        Me.ClientSize = New Size(445, 200)
        Me.btnOK.Caption = "Excel出力"
        lblSetsumei = New Label With {.Name = "lblSetsumei", .Location = New Point(16, 55), .Size = New Size(415, 70),
            .Text = "学級の全児童の所見（総合所見・道徳・外国語活動・総合的な学習の時間）を、Excelに書き出します。"}
        Me.Controls.Add(lblSetsumei)
    End Sub

    ''' <summary>見出しと、学期の所見の行から値を読む処理</summary>
    Private Function 列() As List(Of KeyValuePair(Of String, Func(Of JD_INFO, String)))
        ' The list is rebuilt on each call from 外国語活動３観点形式, so headers and values always match: 8
        ' columns when it is True, 6 when it is False.
        Dim lst As New List(Of KeyValuePair(Of String, Func(Of JD_INFO, String)))
        lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("総合所見", Function(r) r.Syoken))
        lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("道徳", Function(r) r.DotokuSyoken))
        If 外国語活動３観点形式 Then
            lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("外国語活動（活動）", Function(r) r.GKatsudo))
            lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("外国語活動（観点）", Function(r) r.GKanten))
            lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("外国語活動（評価）", Function(r) r.GHyouka))
        Else
            lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("外国語活動", Function(r) r.GSyoken))
        End If
        lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("総合的な学習の時間（学習活動）", Function(r) r.SGnaiyo))
        lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("総合的な学習の時間（観点）", Function(r) r.SKanten))
        lst.Add(New KeyValuePair(Of String, Func(Of JD_INFO, String))("総合的な学習の時間（評価）", Function(r) r.SHyouka))
        Return lst
    End Function

    ''' <summary>保存先を選び、ひな形の写しに書いて閉じる（保存先を選ばなければ開いたまま）</summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' For example, grade 3, class 2 gives 3年2組_所見一覧, which is offered as the file name.
        Dim name As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_所見一覧"
        Dim file As String = clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, name)
        ' An empty result means no file was chosen; returning False keeps the form open.
        If String.IsNullOrEmpty(file) Then Return False

        Dim cols = 列()
        Using xls As New ComControl.ComExcel()
            xls.OpenBook(file, String.Empty)
            xls.SetValue(1, 1, "所見一覧　" & name.Replace("_所見一覧", String.Empty))
            xls.SetValue(ROW_TITLE, 1, "番号")
            xls.SetValue(ROW_TITLE, 2, "氏名")
            xls.SetValue(ROW_TITLE, 3, "学期")
            For c As Integer = 0 To cols.Count - 1
                ' The value columns start at column 4, after the number, name and term.
                xls.SetValue(ROW_TITLE, 4 + c, cols(c).Key)
            Next
            Dim gakis = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei).Select(Function(g) New KeyValuePair(Of Integer, String)(g.Gaki, g.NmGaki)).ToList
            ' Terms come in the teacher's term order, and the annual entry (9) is always last for
            ' each pupil.
            gakis.Add(New KeyValuePair(Of Integer, String)(9, "年間"))
            ' The row starts on the heading row and is increased before each write, so the first
            ' pupil row is 3.
            Dim row As Integer = ROW_TITLE
            For Each j As JD_BASE In C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
                For Each g In gakis
                    Dim info As JD_INFO = C_CL.L_JD_INFO.FindData(g.Key, j.JidoId)
                    Dim values = cols.Select(Function(c) c.Value(info)).ToList
                    ' A term whose values are all empty gets no row; a pupil with only an annual
                    ' comment gets a single row.
                    If values.All(Function(v) String.IsNullOrEmpty(v)) Then Continue For
                    row += 1
                    xls.SetValue(row, 1, j.MeiboNo)
                    xls.SetValue(row, 2, j.Name)
                    xls.SetValue(row, 3, g.Value)
                    For c As Integer = 0 To values.Count - 1
                        xls.SetValue(row, 4 + c, values(c))
                    Next
                Next
            Next
            ' The book is closed inside the Using block, before the completion message is shown.
            xls.CloseBook(True)
        End Using
        clsMsg.ShowMessage(Me, clsMsg.メッセージID.作業正常終了)
        Return True
    End Function
End Class
