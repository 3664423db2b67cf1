''' <summary>
''' Shows the search results of L_JD_MIMAMORI as a paged stack of child controls and builds a print
''' table from the same list. MakeTokoContents runs the search, stores the criteria and the page
''' count, and calls TokoSet. TokoSet lays out up to ten TokoItem controls with date separators and
''' refreshes the assigned buttons and page label. Page buttons and item delete/paste events all go
''' back through the same Clear-then-TokoSet path or are forwarded to the host. Because of this,
''' L_JD_MIMAMORI, PageText, PreviousButton and NextButton must be set before the first
''' MakeTokoContents call.
''' </summary>
Public Class TokoPanel
    Inherits Panel
    ''' <summary>
    ''' Raised with the entry of the TokoItem whose PasteMimamori event fired, so the host form can
    ''' use its contents.
    ''' </summary>
    Public Event PasteMimamoriNote(ByVal Contents As ComClass.JD_MIMAMORI)
    Public Property L_JD_MIMAMORI As ComClass.LIST_JD_MIMAMORI
    ''' <summary>
    ''' Set only by a Tag指定 search, to the TokoNo of the first entry found, or empty when nothing is
    ''' found; other modes leave it unchanged.
    ''' </summary>
    Public Property LastNo As String = String.Empty
    ''' <summary>
    ''' Copied into each TokoItem's 貼り付けボタン as it is built, so a change shows only after the next
    ''' rebuild.
    ''' </summary>
    Public Property 貼り付け As Boolean = False
    Public Property PageText As Label
    ''' <summary>
    ''' Assigning a button also wires its Click to the private PreviousPage handler; TokoSet then
    ''' sets its visibility.
    ''' </summary>
    Public Property PreviousButton As ComControl.ComHimaButton
        Set(value As ComControl.ComHimaButton)
            _PreviousButton = value
            If _PreviousButton IsNot Nothing Then AddHandler _PreviousButton.Click, AddressOf PreviousPage
        End Set
        Get
            Return _PreviousButton
        End Get
    End Property
    ''' <summary>
    ''' Wired the same way as PreviousButton, to the private NextPage handler.
    ''' </summary>
    Public Property NextButton As ComControl.ComHimaButton
        Set(value As ComControl.ComHimaButton)
            _NextButton = value
            If _NextButton IsNot Nothing Then AddHandler _NextButton.Click, AddressOf NextPage
        End Set
        Get
            Return _NextButton
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Private _PreviousButton As ComControl.ComHimaButton = Nothing
    <System.ComponentModel.Browsable(False)> _
    Private _NextButton As ComControl.ComHimaButton = Nothing
    ''' <summary>
    ''' Click handler. Scrolling and layout are switched off while the page is rebuilt, then
    ''' restored, unlike the public parameterless overload.
    ''' </summary>
    Private Sub PreviousPage(sender As Object, e As EventArgs)
        _PageNo -= 1
        Me.AutoScroll = False
        Me.SuspendLayout()
        Clear()
        TokoSet()
        Me.ResumeLayout(True)
        Me.AutoScroll = True
    End Sub
    Private Sub NextPage(sender As Object, e As EventArgs)
        _PageNo += 1
        Me.AutoScroll = False
        Me.SuspendLayout()
        Clear()
        TokoSet()
        Me.ResumeLayout(True)
        Me.AutoScroll = True
    End Sub
    ''' <summary>
    ''' Handles a TokoItem's ContentsDeleted, so sender must be that TokoItem. After confirmation
    ''' (ID279; No cancels), it deletes the entry and repeats the stored search while keeping the
    ''' scroll position, then shows ID280.
    ''' </summary>
    Private Sub DeleteContents(sender As Object, e As EventArgs)
        If ComShare.MS.clsMsg.ShowMessage(Me.FindForm, ComShare.MS.clsMsg.メッセージID.ID279) = Windows.Forms.DialogResult.No Then Exit Sub
        Dim Contents As TokoItem
        Contents = sender
        L_JD_MIMAMORI.Delete(Contents.Contents)
        MakeTokoContents(_Mode, _Filter, _Value, True)
        ComShare.MS.clsMsg.ShowMessage(Me.FindForm, ComShare.MS.clsMsg.メッセージID.ID280)
        Me.FindForm.Cursor = Cursors.Default
    End Sub
    Private Sub PasteMimamori(sender As Object, e As EventArgs)
        Dim Contents As TokoItem
        Contents = sender
        RaiseEvent PasteMimamoriNote(Contents.Contents)
    End Sub
    ''' <summary>
    ''' Criteria of the last MakeTokoContents call, kept so DeleteContents can repeat the same
    ''' search.
    ''' </summary>
    Private _Mode As ComClass.LIST_JD_MIMAMORI.検索モード
    Private _Value As String
    ''' <summary>
    ''' One-based current page; a new search does not reset it, only clamps it to the new page
    ''' count.
    ''' </summary>
    Private _PageNo As Integer = 1
    Private _PageCount As Integer = 0
    Private _Filter() As Boolean = Nothing
    ''' <summary>
    ''' Entries per page; TokoSet also adds this value as the pixel gap between stacked controls.
    ''' </summary>
    Private Const _ItemsInPage As Integer = 10
    Public Sub MakeTokoContents(ByVal prmMode As ComClass.LIST_JD_MIMAMORI.検索モード, _
                                ByVal blnFilter() As Boolean, _
                                Optional ByVal prmValue As String = "", _
                                Optional ByVal blnKeepPosition As Boolean = False)
        Dim OriginalAutoScrollPosition As Point
        OriginalAutoScrollPosition = Me.AutoScrollPosition
        ' Scrolling and layout are suspended so removing and adding many controls does not reflow
        ' the panel after each change.
        Me.AutoScroll = False
        Me.SuspendLayout()
        Clear()
        _Mode = prmMode
        _Filter = blnFilter
        _Value = prmValue
        L_JD_MIMAMORI.SelectAll(prmMode, blnFilter, prmValue)
        If prmMode = ComClass.LIST_JD_MIMAMORI.検索モード.Tag指定 Then
            If L_JD_MIMAMORI.LIST.Count > 0 Then
                LastNo = L_JD_MIMAMORI.LIST(0).TokoNo
            Else
                LastNo = String.Empty
            End If
        End If
        ' Count / 10, e.g. 2.3 for 23 entries, goes to ToRoundUp with zero places to give the page
        ' count.
        _PageCount = ComShare.clsUtil.ToRoundUp(L_JD_MIMAMORI.LIST.Count / _ItemsInPage, 0)
        If _PageNo = 0 Then _PageNo = 1
        ' Keeps the stored page within the new count, e.g. page 4 becomes 3 when a new search
        ' yields 3 pages.
        If _PageNo > _PageCount Then _PageNo = _PageCount
        TokoSet()
        Me.ResumeLayout(True)
        Me.AutoScroll = True
        If blnKeepPosition = True Then
            ' AutoScrollPosition reads back negative offsets while the setter takes positive ones:
            ' scrolled 200 px down reads Y = -200 and is set back as 200.
            Me.AutoScrollPosition = New Point(0, -OriginalAutoScrollPosition.Y)
        End If
    End Sub
    ''' <summary>
    ''' Works on a ToArray snapshot because disposing a child removes it from Controls during the
    ''' loop. TokoItem handlers are detached first so discarded items keep no link to this panel.
    ''' </summary>
    Private Sub Clear()
        For Each ctl As Control In Me.Controls.Cast(Of Control)().ToArray()
            If TypeOf ctl Is TokoItem Then
                With DirectCast(ctl, TokoItem)
                    RemoveHandler .ContentsDeleted, AddressOf DeleteContents
                    RemoveHandler .PasteMimamori, AddressOf PasteMimamori
                End With
            End If
            ctl.Dispose()
        Next
        Me.Controls.Clear()
    End Sub
    ''' <summary>
    ''' Lays out the current page top to bottom, tracking the next free Y in MaxHeight. A
    ''' TokoSeparator1 goes above the first entry and a TokoSeparator2 wherever IsSameTokobi reports
    ''' a change from the previous entry. Each TokoItem is indented 36 px, and a TokoSeparator3
    ''' follows the last one.
    ''' </summary>
    Private Sub TokoSet()
        If _PageCount > 0 Then
            Dim MyTokobi As ComClass.JD_MIMAMORI = Nothing
            Dim MaxHeight As Integer = 0
            ' Zero-based slice of the list for this page: page 3 of 23 entries gives 20 to 29,
            ' clamped to 22.
            Dim StartIndex As Integer = (_PageNo - 1) * _ItemsInPage
            Dim EndIndex As Integer = StartIndex + _ItemsInPage - 1
            If EndIndex > L_JD_MIMAMORI.LIST.Count - 1 Then
                EndIndex = L_JD_MIMAMORI.LIST.Count - 1
            End If

            For i As Integer = StartIndex To EndIndex
                Dim MyContents As ComClass.JD_MIMAMORI = L_JD_MIMAMORI.LIST(i)
                ' MyTokobi is Nothing only for the first entry of the page.
                If MyTokobi Is Nothing Then
                    Dim MySeparator1 As New TokoSeparator1
                    MySeparator1.SetContentes(MyContents)
                    MySeparator1.Location = New Point(0, 0)
                    Me.Controls.Add(MySeparator1)
                    MaxHeight += MySeparator1.Size.Height + _ItemsInPage
                Else
                    If MyContents.IsSameTokobi(MyTokobi) = False Then
                        Dim MySeparator2 As New TokoSeparator2
                        MySeparator2.SetContentes(MyTokobi, MyContents)
                        MySeparator2.Location = New Point(0, MaxHeight)
                        Me.Controls.Add(MySeparator2)
                        MaxHeight += MySeparator2.Size.Height + _ItemsInPage
                    End If
                End If
                MyTokobi = MyContents

                Dim MyToko As New TokoItem
                MyToko.P_Filter = _Filter
                MyToko.貼り付けボタン = 貼り付け
                MyToko.SetContents(MyContents)
                MyToko.Location = New Point(36, MaxHeight)
                AddHandler MyToko.ContentsDeleted, AddressOf DeleteContents
                AddHandler MyToko.PasteMimamori, AddressOf PasteMimamori
                Me.Controls.Add(MyToko)
                MaxHeight += MyToko.Size.Height + _ItemsInPage
            Next

            ' MyTokobi now holds the page's last entry; the closing separator sits at the final
            ' MaxHeight.
            If Not MyTokobi Is Nothing Then
                Dim MySeparator3 As New TokoSeparator3
                MySeparator3.SetContentes(MyTokobi)
                MySeparator3.Location = New Point(0, MaxHeight)
                Me.Controls.Add(MySeparator3)
            End If
        End If

        ' Runs even when there are no pages, so after an empty search both buttons are hidden and
        ' the label is emptied.
        PreviousButton.Visible = HavePreviousPage()
        NextButton.Visible = HaveNextPage()
        PageText.Text = GetPageText()
    End Sub
    Public Function HavePreviousPage() As Boolean
        If _PageNo = 1 OrElse _PageCount = 0 Then Return False
        Return True
    End Function
    Public Function HaveNextPage() As Boolean
        If _PageNo = _PageCount OrElse _PageCount = 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Public overload: it neither suspends layout or scrolling nor checks bounds, so
    ''' HavePreviousPage is the caller's guard.
    ''' </summary>
    Public Sub PreviousPage()
        _PageNo -= 1
        Clear()
        TokoSet()
    End Sub
    ''' <summary>
    ''' Same as PreviousPage but forward; HaveNextPage is the caller's guard.
    ''' </summary>
    Public Sub NextPage()
        _PageNo += 1
        Clear()
        TokoSet()
    End Sub
    ''' <summary>
    ''' ページ情報の文字列を返します。[X件中x～x件目を表示しています。]
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPageText() As String
        ' Uses the same slice as TokoSet. With 21 entries, page 3 gives 20..20, so the single form
        ' "21件中21件目" is returned; with 23 entries it gives "23件中21～23件目".
        If L_JD_MIMAMORI.LIST.Count = 0 Then Return String.Empty
        Dim StartIndex As Integer = (_PageNo - 1) * _ItemsInPage
        Dim EndIndex As Integer = StartIndex + _ItemsInPage - 1
        If EndIndex > L_JD_MIMAMORI.LIST.Count - 1 Then
            EndIndex = L_JD_MIMAMORI.LIST.Count - 1
        End If
        If StartIndex = EndIndex Then
            Return String.Format("{0}件中{1}件目を表示しています。", L_JD_MIMAMORI.LIST.Count, StartIndex + 1)
        Else
            Return String.Format("{0}件中{1}～{2}件目を表示しています。", L_JD_MIMAMORI.LIST.Count, StartIndex + 1, EndIndex + 1)
        End If
    End Function
    ''' <summary>
    ''' Builds one row per entry in the whole search result, not only the visible page, with every
    ''' field already formatted as text.
    ''' </summary>
    Public Function GetPrintData() As DataTable
        Dim dtList As New DataTable
        Dim sep As String = vbCrLf

        With dtList
            .Columns.Add("TokoDate", Type.GetType("System.String"))     '年月日（曜日）"yyyy年MM月dd日（曜）"
            .Columns.Add("OutputDate", Type.GetType("System.String"))   '出力日年月日  "出力日：yyyy/MM/dd"
            .Columns.Add("NenKumi", Type.GetType("System.String"))      '生徒年組　　　　"y年k組"
            .Columns.Add("Name", Type.GetType("System.String"))         '自動正式名称　　"あああ　あああ"
            .Columns.Add("comment", Type.GetType("System.String"))      'コメント
            .Columns.Add("Tag", Type.GetType("System.String"))
            .Columns.Add("Sensei", Type.GetType("System.String"))
        End With

        For Each TokoData As ComClass.JD_MIMAMORI In L_JD_MIMAMORI.LIST
            Dim Row As DataRow = dtList.NewRow

            ''登降所情報
            '出力日
            Row("OutputDate") = "出力日：" & Now.ToString("yyyy/MM/dd")

            '日付(年月曜日)
            Dim TokoDate As New DateTime(TokoData.TokoNen, TokoData.TokoTuki, TokoData.TokoHi)
            Dim strWeek As String = String.Empty

            ' Sunday falls to Case Else.
            Select Case TokoDate.DayOfWeek
                Case DayOfWeek.Monday
                    strWeek = "月"
                Case DayOfWeek.Tuesday
                    strWeek = "火"
                Case DayOfWeek.Wednesday
                    strWeek = "水"
                Case DayOfWeek.Thursday
                    strWeek = "木"
                Case DayOfWeek.Friday
                    strWeek = "金"
                Case DayOfWeek.Saturday
                    strWeek = "土"
                Case Else
                    strWeek = "日"
            End Select

            ' Month and day are padded with spaces to two characters, so month 3 and day 5 give "
            ' 3月 5日", followed by the weekday in full-width brackets.
            Row("TokoDate") = TokoData.TokoNen.ToString &
                              "年" &
                              TokoData.TokoTuki.ToString.PadLeft(2, " ") &
                              "月" &
                              TokoData.TokoHi.ToString.PadLeft(2, " ") &
                              "日" &
                              "（" & strWeek & "）"

            '生徒年クラ
            Row("NenKumi") = TokoData.Nen.ToString & "年" & TokoData.Kumi & "組"

            '氏名
            Row("Name") = TokoData.JidoNm

            'コメント
            Row("Comment") = TokoData.Comment

            'グループ
            Dim strGroup As String = String.Empty
            ' List index i corresponds to GetTagOnOff(i + 1), so tag numbers are one-based; names
            ' of the tags that are on are joined with CRLF.
            For i As Integer = 0 To ComDB.DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST.Count - 1
                Dim S As ComSys.SY_MIMAMORI_TAG = ComDB.DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST(i)
                If TokoData.GetTagOnOff(i + 1) = True Then
                    If Not String.IsNullOrEmpty(strGroup) Then
                        strGroup = strGroup & sep
                    End If
                    strGroup = strGroup & S.TagName
                End If
            Next
            Row("Tag") = strGroup

            Row("Sensei") = TokoData.TeacherNm & "先生"
            dtList.Rows.Add(Row)
        Next
        Return dtList
    End Function
End Class '<--TokoPanel
