''' <summary>
''' Prints a class-by-class score summary in which up to eight per-class detail reports sit in a
''' two-column grid of four rows, classes 0 and 1 in the first row, 2 and 3 in the second, and so
''' on. The caller sets the public properties before the run. At report start the detail reports are
''' created, then each grid row is given the height of its taller member. Detail_Format then binds
''' each class's table and header info to its sub-report.
''' </summary>
Public Class R_TokutenClass9

    Public Property C_SY As ComSys.SY
    Public Property TangenNm As String
    Public Property CountOfClass As Integer
    Public Property Ninzu As Integer()
    Public Property DataList As List(Of DataTable)
    Public Property PrintInfo As List(Of List(Of F_TOKUTENCLASS.PrintHeaderInfo))

    ''' <summary>
    ''' Stays Nothing until the ReportStart handler fills it.
    ''' </summary>
    Dim TokutenMeisai As List(Of R_TokutenClassMeisai9) = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' All eight detail reports are built up front because Detail_Format and the layout both index
    ''' them by class number.
    ''' </summary>
    Sub R_TokutenClass_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart
        TokutenMeisai = New List(Of R_TokutenClassMeisai9)
        For i As Integer = 0 To 7
            TokutenMeisai.Add(New R_TokutenClassMeisai9)
        Next
    End Sub

    ' As in R_TokutenClass: laid out at report start, after the handler above, before Detail prints.
    Sub R_TokutenClass_Layout(sender As Object, e As System.EventArgs) Handles Me.ReportStart

        ' Entries 0 to 3 are the heights of the row pairs (SubReport1, SubReport2), (3, 4), (5, 6)
        ' and (7, 8).
        Dim HeigthArray() As Single = GetReportsMaxHeight()

        SubReport1.Location = New PointF(SubReport1.Location.X, SubReport1.Location.Y)
        SubReport2.Location = New PointF(SubReport2.Location.X, SubReport2.Location.Y)
        SubReport1.Size = New SizeF(SubReport1.Size.Width, HeigthArray(0))
        SubReport2.Size = New SizeF(SubReport2.Size.Width, HeigthArray(0))
        ' A lower row's Y adds the upper row's Y and height to its own designer offset. For
        ' example, a designer Y of 0.1 and SubReport1 at Y 0.2 with a row height of 6.5 place
        ' SubReport3 at 6.8.
        SubReport3.Location = New PointF(SubReport3.Location.X, SubReport3.Location.Y + SubReport1.Location.Y + HeigthArray(0))
        SubReport4.Location = New PointF(SubReport4.Location.X, SubReport4.Location.Y + SubReport2.Location.Y + HeigthArray(0))
        SubReport3.Size = New SizeF(SubReport3.Size.Width, HeigthArray(1))
        SubReport4.Size = New SizeF(SubReport4.Size.Width, HeigthArray(1))
        SubReport5.Location = New PointF(SubReport5.Location.X, SubReport5.Location.Y + SubReport3.Location.Y + HeigthArray(1))
        SubReport6.Location = New PointF(SubReport6.Location.X, SubReport6.Location.Y + SubReport4.Location.Y + HeigthArray(1))
        SubReport5.Size = New SizeF(SubReport5.Size.Width, HeigthArray(2))
        SubReport6.Size = New SizeF(SubReport6.Size.Width, HeigthArray(2))
        SubReport7.Location = New PointF(SubReport7.Location.X, SubReport7.Location.Y + SubReport5.Location.Y + HeigthArray(2))
        SubReport8.Location = New PointF(SubReport8.Location.X, SubReport8.Location.Y + SubReport6.Location.Y + HeigthArray(2))
        SubReport7.Size = New SizeF(SubReport7.Size.Width, HeigthArray(3))
        SubReport8.Size = New SizeF(SubReport8.Size.Width, HeigthArray(3))
        ' The detail section ends 5 past the bottom of the last row, so it grows with the measured
        ' row heights.
        Detail.Height = SubReport8.Location.Y + SubReport8.Size.Height + 5
    End Sub

    Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format

        '教科名
        Dim ssu As ComSys.SY_SUBJECT = C_SY.L_SY_SUBJECT.FindData(ComShare.GL.clsGlobal.G_SubjectCd)

        ' Combines the global grade with the subject name that C_SY finds for the global subject
        ' code.
        lblclassTitle.Text = "クラス別得点集計表　" & String.Format("{0}年【{1}】", ComShare.GL.clsGlobal.G_Nen.ToString(), ssu.SubjectNm)

        lblTangenName.Text = "単元名：" & TangenNm

        lblPrintDate.Text = "出力日：" & Now.ToString("yyyy/MM/dd")

    End Sub

    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        ' Only the first CountOfClass classes are bound, so DataList and PrintInfo need at least
        ' that many entries; the remaining sub-reports get no report.
        For i As Integer = 0 To CountOfClass - 1
            TokutenMeisai(i).DataSource = DataList(i)
            TokutenMeisai(i).PrintInfo = PrintInfo(i)
            GetSubReport(i).Report = TokutenMeisai(i)
        Next
    End Sub

    Private Function GetSubReport(ByVal intClass As Integer) As GrapeCity.ActiveReports.SectionReportModel.SubReport

        ' Any index outside 0 to 7 returns Nothing.
        GetSubReport = Nothing

        Select Case intClass
            Case 0 : Return SubReport1
            Case 1 : Return SubReport2
            Case 2 : Return SubReport3
            Case 3 : Return SubReport4
            Case 4 : Return SubReport5
            Case 5 : Return SubReport6
            Case 6 : Return SubReport7
            Case 7 : Return SubReport8
        End Select

    End Function

    ''' <summary>
    ''' サブレポートの行ごとの最大の高さを取得する
    ''' </summary>
    Private Function GetReportsMaxHeight() As Single()

        'レポート高さ
        Dim Height As Single = 0
        Dim HeightArray() As Single = {0, 0, 0, 0}

        ' The upper bound is capped at the row's last index, so with CountOfClass 1 only class 0
        ' is measured.
        For i As Integer = 0 To Math.Min(CountOfClass - 1, 1)
            With TokutenMeisai(i)
                ' The height is the group header plus one detail line per count in Ninzu. For
                ' example, a header of 0.5 and a line of 0.2 with 30 gives 6.5, and the row keeps
                ' the larger of its two classes.
                Height = .GroupHeaderHeight + (.DetailHeight * Ninzu(i))
                If HeightArray(0) < Height Then HeightArray(0) = Height
            End With
        Next

        ' When CountOfClass is below 3 this loop does not run and the row keeps height 0.
        For i As Integer = 2 To Math.Min(CountOfClass - 1, 3)
            With TokutenMeisai(i)
                Height = .GroupHeaderHeight + (.DetailHeight * Ninzu(i))
                If HeightArray(1) < Height Then HeightArray(1) = Height
            End With
        Next

        For i As Integer = 4 To Math.Min(CountOfClass - 1, 5)
            With TokutenMeisai(i)
                Height = .GroupHeaderHeight + (.DetailHeight * Ninzu(i))
                If HeightArray(2) < Height Then HeightArray(2) = Height
            End With
        Next

        ' With CountOfClass 7, only class 6 sets the last row.
        For i As Integer = 6 To Math.Min(CountOfClass - 1, 7)
            With TokutenMeisai(i)
                Height = .GroupHeaderHeight + (.DetailHeight * Ninzu(i))
                If HeightArray(3) < Height Then HeightArray(3) = Height
            End With
        Next

        Return HeightArray

    End Function

End Class
