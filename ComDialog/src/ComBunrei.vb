Imports System.IO

''' <summary>
''' 文例集の保存先(教科・文例区分ごとの 1 行 1 文例のテキスト、GL.Path.P_XmlPass の下)
''' </summary>
Friend Module BunreiStore
    ''' <summary>
    ''' Each subject and bunrei-kbn pair has its own file. For example, subject 3 with kbn 1 maps to
    ''' Bunrei_3_1.txt, so Load and Add for the same pair always meet in the same file.
    ''' </summary>
    Friend Function FilePath(ByVal intSubjectCd As Integer, ByVal intBunreiKbn As Integer) As String
        ' If P_XmlPass is empty, the file goes to the temp folder instead. Load and Add only share
        ' data while both see the same GL.Path values.
        Dim strDir As String = If(String.IsNullOrEmpty(GL.Path.P_XmlPass), GL.Path.P_TemporaryPath, GL.Path.P_XmlPass)
        Return Path.Combine(strDir, String.Format("Bunrei_{0}_{1}.txt", intSubjectCd, intBunreiKbn))
    End Function

    ''' <summary>
    ''' A missing file gives an empty list rather than Nothing, so callers can add the result
    ''' straight into a ListBox.
    ''' </summary>
    Friend Function Load(ByVal intSubjectCd As Integer, ByVal intBunreiKbn As Integer) As List(Of String)
        Dim strFile As String = FilePath(intSubjectCd, intBunreiKbn)
        If Not File.Exists(strFile) Then Return New List(Of String)
        ' The file is read as UTF-8. Only lines that are exactly empty are dropped, so a line
        ' holding just spaces still comes back as an item.
        Return File.ReadAllLines(strFile, Text.Encoding.UTF8).Where(Function(s) s <> String.Empty).ToList
    End Function

    Friend Sub Add(ByVal intSubjectCd As Integer, ByVal intBunreiKbn As Integer, ByVal strText As String)
        ' CRLF is replaced before a lone LF so each CRLF becomes a single space. For example, "a"
        ' CRLF "b" is stored as "a b". This keeps every entry on one line, which is how Load
        ' splits them back apart.
        File.AppendAllText(FilePath(intSubjectCd, intBunreiKbn), strText.Replace(vbCrLf, " ").Replace(vbLf, " ") & Environment.NewLine, Text.Encoding.UTF8)
    End Sub
End Module

''' <summary>
''' 文例集。一覧の文例をダブルクリック(貼付ボタン)で PasteBunreiText を起こす。
''' </summary>
Public Class ComJidoBunrei
    Inherits ComControl.ComHimaSubForm

    ''' <summary>文例を貼り付ける(PasteEvent が True の時)</summary>
    Public Event PasteBunreiText(ByVal strPasteText As String)

    ''' <summary>
    ''' Passed in by the host; nothing in this class reads it.
    ''' </summary>
    Public Property C_TCN As ComTeacher.TCN
    ''' <summary>
    ''' SubjectCd and BunreiKbn choose the file that ModuleInitialize reads. Changing them later
    ''' does not reload the list until ModuleInitialize runs again.
    ''' </summary>
    Public Property SubjectCd As Integer
    Public Property BunreiKbn As Integer
    ''' <summary>PasteBunreiText を起こす</summary>
    Public Property PasteEvent As Boolean

    ''' <summary>
    ''' The items are the plain strings from BunreiStore.Load, which lets Paste read SelectedItem
    ''' back with CStr.
    ''' </summary>
    Private ReadOnly lstBunrei As ListBox
    Private ReadOnly btnPaste As ComControl.ComButton

    Public Sub New()
        MyBase.New()
        Me.TitleString = "文例集"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.水色
        Me.ClientSize = New Size(320, 460)
        lstBunrei = New ListBox With {.Location = New Point(8, 48), .Size = New Size(304, 360), .HorizontalScrollbar = True}
        btnPaste = New ComControl.ComButton With {.Text = "貼り付け", .Location = New Point(8, 414), .Size = New Size(304, 36)}
        ' Double-click and the button both go to Paste, so the two gestures behave the same way.
        AddHandler lstBunrei.DoubleClick, AddressOf Paste
        AddHandler btnPaste.Click, AddressOf Paste
        Me.Controls.AddRange(New Control() {lstBunrei, btnPaste})
    End Sub

    ''' <summary>
    ''' The list is cleared before refilling so repeated initialization does not duplicate items.
    ''' The file is re-read each time, so entries added through ComBunreiAdd appear the next time
    ''' this runs.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        lstBunrei.Items.Clear()
        lstBunrei.Items.AddRange(BunreiStore.Load(SubjectCd, BunreiKbn).ToArray)
    End Sub

    Private Sub Paste(sender As Object, e As EventArgs)
        ' Nothing happens unless PasteEvent is True and an item is selected. PasteEvent defaults
        ' to False, so a host that never sets it never receives PasteBunreiText.
        If PasteEvent AndAlso lstBunrei.SelectedItem IsNot Nothing Then RaiseEvent PasteBunreiText(CStr(lstBunrei.SelectedItem))
    End Sub
End Class

''' <summary>
''' 文例集への追加
''' </summary>
Public Class ComBunreiAdd
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' The text saved is whatever this box holds when OK is pressed, not the strText passed in, so
    ''' the user's edits are what gets stored.
    ''' </summary>
    Private ReadOnly txtBunrei As TextBox

    Public Sub New()
        MyBase.New()
        Me.TitleString = "文例集に追加"
        Me.ClientSize = New Size(445, 260)
        txtBunrei = New TextBox With {.Multiline = True, .Location = New Point(8, 48), .Size = New Size(429, 140), .ScrollBars = ScrollBars.Vertical}
        Me.Controls.Add(txtBunrei)
    End Sub

    ''' <summary>
    ''' strText を確かめさせ、OK なら教科・文例区分の文例集に足す
    ''' </summary>
    Public Function AddNewBunrei(ByVal owner As IWin32Window, ByVal intSubjectCd As Integer, ByVal intBunreiKbn As Integer, ByVal strText As String) As Boolean
        ' The box is prefilled so the user can edit the text before it is saved.
        txtBunrei.Text = strText
        ' A cancelled dialog, or text that is blank after trimming, returns False without touching
        ' the file.
        If Me.ShowDialog(owner) <> DialogResult.OK OrElse txtBunrei.Text.Trim = String.Empty Then Return False
        ' The saved text is trimmed at both ends, and BunreiStore.Add then turns its line breaks
        ' into spaces.
        BunreiStore.Add(intSubjectCd, intBunreiKbn, txtBunrei.Text.Trim)
        Return True
    End Function
End Class

''' <summary>
''' レーダーチャートに出す観点(先生の M_SENSEI_FNC の Crt1～4Flg)の設定
''' </summary>
Public Class ComSetRaderChart
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>言語を1つの観点として扱う(漢字・言葉に分けない)</summary>
    Public Property UseGengo As Boolean
    ''' <summary>国語・算数のプリント用</summary>
    Public Property 国算プリント As Boolean

    ''' <summary>
    ''' Index i stands for both the 観点 with code i + 1 and the flag Crt(i+1)Flg.
    ''' </summary>
    Private ReadOnly chkCrt() As CheckBox

    Public Sub New()
        MyBase.New()
        Me.TitleString = "レーダーチャートの設定"
        Me.ClientSize = New Size(320, 230)
        ' In VB the 3 is the upper bound, so this array has four elements, 0 to 3.
        chkCrt = New CheckBox(3) {}
        For i As Integer = 0 To 3
            chkCrt(i) = New CheckBox With {.Text = "観点" & (i + 1).ToString, .AutoSize = True, .Location = New Point(20, 50 + i * 28)}
            Me.Controls.Add(chkCrt(i))
        Next
    End Sub

    ''' <summary>
    ''' Looks up the row keyed by the current teacher and G_Nen. ModuleInitialize and OnOkButton
    ''' both call this, so they read and write the same row as long as the globals stay the same in
    ''' between.
    ''' </summary>
    Private Function Fnc() As ComTeacher.TC_FNC
        Return G_TC.L_TC_FNC.FindData(GL.clsGlobal.G_TeacherId, GL.clsGlobal.G_Nen)
    End Function

    Protected Overrides Sub ModuleInitialize()
        ' Without G_TC the boxes keep their constructor labels (観点1 to 観点4) and stay unchecked.
        If G_TC Is Nothing Then Exit Sub
        For i As Integer = 0 To 3 ' 観点1～4 は観点コード 1～4（関心・意欲・態度、思考・判断・表現、技能、言語）
            ' Labels come from L_SY_KANTEN entries with first key 1 and 観点 codes 1 to 4.
            chkCrt(i).Text = G_SY.L_SY_KANTEN.FindData(1, i + 1).KantenNm
        Next
        Dim f = Fnc()
        ' A box is checked only when its flag is exactly 1; any other stored value shows as
        ' unchecked.
        chkCrt(0).Checked = f.Crt1Flg = 1 : chkCrt(1).Checked = f.Crt2Flg = 1
        chkCrt(2).Checked = f.Crt3Flg = 1 : chkCrt(3).Checked = f.Crt4Flg = 1
    End Sub

    Protected Overrides Function OnOkButton() As Boolean
        ' With no G_TC this reports success without saving anything.
        If G_TC Is Nothing Then Return True
        Dim f = Fnc()
        ' If the row found has no TeacherId, it is stamped with the current teacher and grade and
        ' added to L_TC_FNC.LIST before the flags are written.
        If String.IsNullOrEmpty(f.TeacherId) Then
            f.TeacherId = GL.clsGlobal.G_TeacherId
            f.Nen = GL.clsGlobal.G_Nen
            G_TC.L_TC_FNC.LIST.Add(f)
        End If
        ' A checked box is written as 1 and an unchecked one as 0, which is the reverse of the
        ' mapping in ModuleInitialize.
        f.Crt1Flg = If(chkCrt(0).Checked, 1, 0) : f.Crt2Flg = If(chkCrt(1).Checked, 1, 0)
        f.Crt3Flg = If(chkCrt(2).Checked, 1, 0) : f.Crt4Flg = If(chkCrt(3).Checked, 1, 0)
        G_DB.Connect()
        ' DisConnect is in Finally so the connection closes even if updateM_SENSEI_FNC throws. The
        ' exception still reaches the caller.
        Try
            G_TC.L_TC_FNC.updateM_SENSEI_FNC(G_DB)
        Finally
            G_DB.DisConnect(True)
        End Try
        Return True
    End Function
End Class
