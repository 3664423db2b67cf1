Imports System.ComponentModel

''' <summary>
''' テンキーの観点の情報(ボタン列に対応する一覧の列)
''' </summary>
Public Class TenkeyKanten
    Public Property KantenCd As Integer
    Public Property KantenNm As String
    ''' <summary>
    ''' Spread column this 観点 lives in. SetKantenTokuten compares it with the active column to pick
    ''' the label.
    ''' </summary>
    Public Property Col As Integer
End Class

''' <summary>
''' マウス用テンキー。押した数字を親画面の一覧(OyaFpSpread1/2 の選ばれている方)の現在のセルへ入れ、
''' Enter で次のセルへ進む。選んでいる児童・観点・得点を上に表示する。
''' </summary>
Public Class ComTenkey
    Inherits ComControl.ComHimaSubForm

    ''' <summary>テンキーの並び</summary>
    Public Enum Enumテンキー種別
        通常 = 0
        幅異なる3ボタン式
        学力調査トレーニング
    End Enum

    ''' <summary>全員満点ボタン(Cancel で取り止め)</summary>
    Public Event OnSetAllMax(ByVal sender As Object, ByVal e As CancelEventArgs)

    Public Property P_CL As ComClass.CL
    Public Property P_TC_TANGEN As ComTeacher.TC_TANGEN
    Public Property OyaFpSpread1 As ComSpread.ComSpread
    Public Property OyaFpSpread2 As ComSpread.ComSpread
    ''' <summary>観点の一覧(列ごと)</summary>
    Public ReadOnly Property KantenInfo As New List(Of TenkeyKanten)
    ''' <summary>
    ''' Defaults to 通常.
    ''' </summary>
    Public Property テンキー種別 As Enumテンキー種別 = Enumテンキー種別.通常
    Public Property Gengo As Boolean
    ''' <summary>児童ID(出席番号)の列</summary>
    Public Property JidoIdCol As Integer
    Public Property JidoOrder As ComClass.CL.児童並び順
    ''' <summary>全員満点ボタンを出す</summary>
    Public Property AllMaxFlg As Boolean
    Public Property CRT As Boolean
    Public Property P_Status As Integer

    Private ReadOnly lblJido As Label
    Private ReadOnly lblKanten As Label
    ''' <summary>
    ''' Stays hidden until OnLoad applies AllMaxFlg.
    ''' </summary>
    Private ReadOnly btnAllMax As ComControl.ComButton

    Public Sub New()
        MyBase.New()
        Me.TitleString = "マウス用テンキー"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.Gray
        Me.ClientSize = New Size(216, 330)
        ' Kept above other windows so the pad stays usable while the user clicks cells on the
        ' parent.
        Me.TopMost = True
        lblJido = New Label With {.Location = New Point(8, 44), .Size = New Size(200, 20)}
        lblKanten = New Label With {.Location = New Point(8, 66), .Size = New Size(200, 20)}
        Me.Controls.AddRange(New Control() {lblJido, lblKanten})
        ' Key_Click decides what to do from the button text, so changing an entry here changes how
        ' that key behaves.
        Dim keys() As String = {"7", "8", "9", "4", "5", "6", "1", "2", "3", "0", "C", "Enter"}
        For i As Integer = 0 To keys.Length - 1
            ' The layout uses three columns: i Mod 3 gives the column and i \ 3 the row. For
            ' example, "Enter" at i = 11 sits at column 2, row 3, with Left = 8 + 2*68 = 144 and
            ' Top = 92 + 3*48 = 236.
            Dim btn As New ComControl.ComButton With {.Text = keys(i), .Size = New Size(64, 44), .Location = New Point(8 + (i Mod 3) * 68, 92 + (i \ 3) * 48)}
            AddHandler btn.Click, AddressOf Key_Click
            Me.Controls.Add(btn)
        Next
        btnAllMax = New ComControl.ComButton With {.Text = "全員満点", .Size = New Size(200, 34), .Location = New Point(8, 288), .Visible = False}
        AddHandler btnAllMax.Click, AddressOf AllMax_Click
        Me.Controls.Add(btnAllMax)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Visibility is applied at load time, so AllMaxFlg still takes effect if it is set after
        ' New but before the form is shown.
        btnAllMax.Visible = AllMaxFlg
    End Sub

    ''' <summary>親画面の右上に出す</summary>
    Public Sub SetStartPosition(ByVal objFrm As Form)
        ' Manual is needed so the Left and Top set below are honoured.
        Me.StartPosition = FormStartPosition.Manual
        ' Aligned to the right edge of the primary screen's working area, whatever screen the
        ' parent is on.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.Top = objFrm.Top + 70
    End Sub

    ''' <summary>入力先の一覧(親画面で最後に選ばれた方)</summary>
    Private Function ActiveSpread() As ComSpread.ComSpread
        ' Spread2 is returned only when it is activated and Spread1 is absent or not activated.
        ' Otherwise Spread1 is returned, and that may be Nothing.
        If OyaFpSpread2 IsNot Nothing AndAlso OyaFpSpread2.Activate AndAlso (OyaFpSpread1 Is Nothing OrElse Not OyaFpSpread1.Activate) Then Return OyaFpSpread2
        Return OyaFpSpread1
    End Function

    Private Sub Key_Click(sender As Object, e As EventArgs)
        Dim spd = ActiveSpread()
        ' With no target spread, key presses do nothing.
        If spd Is Nothing Then Exit Sub
        Dim sheet = spd.ActiveSheet
        Dim r As Integer = sheet.ActiveRowIndex, c As Integer = sheet.ActiveColumnIndex
        Dim strKey As String = DirectCast(sender, Control).Text
        If strKey = "Enter" Then
            ' Enter moves using the spread's own EnterKeyAction, so the pad follows the same
            ' direction as the keyboard Enter key.
            spd.CustomSetNextCell(spd.EnterKeyAction, r, c, True, True)
        ElseIf Not sheet.Cells(r, c).Locked Then
            ' Digits are appended as text to the current value: a cell holding 1 plus key 2
            ' becomes "12". C clears the cell.
            Dim strNow As String = If(strKey = "C", String.Empty, Convert.ToString(sheet.Cells(r, c).Value) & strKey)
            ' An empty result is stored as Nothing rather than an empty string.
            spd.SetValue(r, c, If(strNow = String.Empty, Nothing, CObj(strNow)))
        End If
        ' Labels are refreshed after every key so they show the new cell and value.
        SetKantenTokuten(spd)
        ' Focus goes back to the spread so typing on the real keyboard continues there.
        spd.Focus()
    End Sub

    Private Sub AllMax_Click(sender As Object, e As EventArgs)
        ' Each click raises the event with a new CancelEventArgs.
        RaiseEvent OnSetAllMax(Me, New CancelEventArgs)
    End Sub

    ''' <summary>
    ''' 一覧の現在の行の児童と、列の観点・得点を表示する
    ''' </summary>
    Public Sub SetKantenTokuten(ByVal spd As FarPoint.Win.Spread.FpSpread)
        If spd Is Nothing Then Exit Sub
        Dim sheet = spd.ActiveSheet
        Dim r As Integer = sheet.ActiveRowIndex, c As Integer = sheet.ActiveColumnIndex
        ' With no active cell, or a row past RowCount, the method exits and the labels keep their
        ' previous text.
        If r < 0 OrElse c < 0 OrElse r >= sheet.RowCount Then Exit Sub
        ' The raw id text is the fallback label.
        Dim strJido As String = Convert.ToString(sheet.Cells(r, JidoIdCol).Value)
        If P_CL IsNot Nothing Then
            Dim jd = P_CL.L_JD_BASE.FindData(strJido)
            ' The label becomes "MeiboNo Name" only when P_CL is set and the 児童 is found with a
            ' non-empty name, for example 5 and a name give "5 " followed by the name.
            If jd IsNot Nothing AndAlso Not String.IsNullOrEmpty(jd.Name) Then strJido = jd.MeiboNo.ToString & " " & jd.Name
        End If
        lblJido.Text = strJido
        ' The first KantenInfo entry whose Col matches the active column wins. If none matches,
        ' the 観点 label is cleared.
        Dim tk = KantenInfo.FirstOrDefault(Function(k) k IsNot Nothing AndAlso k.Col = c)
        ' Produces, for example, "KantenNm : 3" for a cell holding 3.
        lblKanten.Text = If(tk Is Nothing, String.Empty, tk.KantenNm & " : " & Convert.ToString(sheet.Cells(r, c).Value))
    End Sub

    ''' <summary>表示を今の一覧に合わせ直す</summary>
    Public Overloads Sub Refresh(ByVal spd As FarPoint.Win.Spread.FpSpread, ByVal blnAll As Boolean)
        ' When spd is Nothing, the spread chosen by ActiveSpread is used.
        SetKantenTokuten(If(spd, ActiveSpread()))
        MyBase.Refresh()
    End Sub

    ''' <summary>児童の並び順を変えて表示し直す</summary>
    Public Sub RefreshEx(Optional ByVal order As ComClass.CL.児童並び順 = ComClass.CL.児童並び順.名簿順)
        ' The order is stored first, then the labels are refreshed against the active spread.
        JidoOrder = order
        Refresh(Nothing, True)
    End Sub
End Class
