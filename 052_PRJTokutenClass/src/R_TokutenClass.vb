' Prints up to eight class detail reports on one page, in three rows of subreport slots holding
' three, three and two classes. At report start eight detail reports are made, each row is sized
' to its tallest class, and each later row is pushed down below the one before it. When Detail
' formats, the first CountOfClass detail reports get their data table and header info and are
' placed in their slots. Ninzu, DataList and PrintInfo are all read by the same class index, so
' each needs at least CountOfClass entries.
Imports System.Collections.Generic
Imports System.Data
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Public Class R_TokutenClass


    Property C_SY As ComSys.SY

    Property TangenNm As String

    Property CountOfClass As Integer

    ''' <summary>
    ''' Holds one entry per class index, which GetReportsMaxHeight multiplies by the detail row
    ''' height to estimate how tall that class's report grows.
    ''' </summary>
    Property Ninzu As Integer()
    Property DataList As List(Of DataTable)
    Property PrintInfo As List(Of List(Of F_TOKUTENCLASS.PrintHeaderInfo))
    ''' <summary>
    ''' Once ReportStart runs this list holds eight entries, one per slot, even when CountOfClass is
    ''' smaller; only the first CountOfClass entries are bound to data.
    ''' </summary>
    Private TokutenMeisai As List(Of R_TokutenClassMeisai) = Nothing
    Private Sub R_TokutenClass_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        TokutenMeisai = New List(Of R_TokutenClassMeisai)
        For intReport As Integer = 0 To 7
            TokutenMeisai.Add(New R_TokutenClassMeisai)
        Next
    End Sub

    ' The rows are laid out at report start, after R_TokutenClass_ReportStart above has made the
    ' detail reports and before Detail is printed; at ReportEnd the pages are already made.
    Private Sub R_TokutenClass_Layout(sender As Object, e As EventArgs) Handles Me.ReportStart
        Dim fltHeight As Single() = GetReportsMaxHeight()

        SubReport1.Location = New System.Drawing.PointF(SubReport1.Location.X, SubReport1.Location.Y)
        SubReport2.Location = New System.Drawing.PointF(SubReport2.Location.X, SubReport2.Location.Y)
        SubReport3.Location = New System.Drawing.PointF(SubReport3.Location.X, SubReport3.Location.Y)

        SubReport1.Size = New Drawing.SizeF(SubReport1.Size.Width, fltHeight(0))
        SubReport2.Size = New Drawing.SizeF(SubReport2.Size.Width, fltHeight(0))
        SubReport3.Size = New Drawing.SizeF(SubReport3.Size.Width, fltHeight(0))

        ' Row two starts at its own designed Y plus row one's top plus row one's height; for
        ' example, a designed Y of 0.1, a row-one top of 0.2 and a height of 6.5 place SubReport4
        ' at 6.8.
        SubReport4.Location = New System.Drawing.PointF(SubReport4.Location.X, SubReport4.Location.Y + SubReport1.Location.Y + fltHeight(0))
        SubReport5.Location = New System.Drawing.PointF(SubReport5.Location.X, SubReport5.Location.Y + SubReport2.Location.Y + fltHeight(0))
        SubReport6.Location = New System.Drawing.PointF(SubReport6.Location.X, SubReport6.Location.Y + SubReport3.Location.Y + fltHeight(0))

        SubReport4.Size = New Drawing.SizeF(SubReport4.Size.Width, fltHeight(1))
        SubReport5.Size = New Drawing.SizeF(SubReport5.Size.Width, fltHeight(1))
        SubReport6.Size = New Drawing.SizeF(SubReport6.Size.Width, fltHeight(1))

        SubReport7.Location = New System.Drawing.PointF(SubReport7.Location.X, SubReport7.Location.Y + SubReport4.Location.Y + fltHeight(1))
        SubReport8.Location = New System.Drawing.PointF(SubReport8.Location.X, SubReport8.Location.Y + SubReport5.Location.Y + fltHeight(1))

        SubReport7.Size = New Drawing.SizeF(SubReport7.Size.Width, fltHeight(2))
        SubReport8.Size = New Drawing.SizeF(SubReport8.Size.Width, fltHeight(2))

        ' The Detail band is stretched to end 5 units below the bottom of SubReport8.
        Me.Detail.Height = SubReport8.Location.Y + SubReport8.Size.Height + 5
    End Sub

    Private Sub PageHeader_Format(sender As Object, e As EventArgs) Handles PageHeader.Format
        Dim csub As ComSys.SY_SUBJECT = C_SY.L_SY_SUBJECT.FindData(ComShare.GL.clsGlobal.G_SubjectCd)
        ' The title combines the global year with the subject name found by the global subject
        ' code.
        lblclassTitle.Text = "クラス別得点集計表　" & String.Format("{0}年【{1}】", ComShare.GL.clsGlobal.G_Nen.ToString(), csub.SubjectNm)
        lblTangenName.Text = "単元名：" & TangenNm
        ' The date comes from the local clock at the moment the header formats.
        lblPrintDate.Text = "出力日：" & Now.ToString("yyyy/MM/dd")
    End Sub

    ''' <summary>
    ''' Slots at or beyond CountOfClass get no report assigned here, but they keep the sizes set at
    ''' report start.
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        For i As Integer = 0 To CountOfClass - 1
            TokutenMeisai(i).DataSource = DataList(i)
            TokutenMeisai(i).PrintInfo = PrintInfo(i)
            GetSubReport(i).Report = TokutenMeisai(i)
        Next
    End Sub

    ''' <summary>
    ''' Maps class index 0 to 7 onto its fixed slot in reading order, and any other index returns
    ''' Nothing.
    ''' </summary>
    Private Function GetSubReport(ByVal intClass As Integer) As SubReport
        Select Case intClass
            Case 0
                Return SubReport1
            Case 1
                Return SubReport2
            Case 2
                Return SubReport3
            Case 3
                Return SubReport4
            Case 4
                Return SubReport5
            Case 5
                Return SubReport6
            Case 6
                Return SubReport7
            Case 7
                Return SubReport8
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Returns one height per row, where the rows hold classes 0–2, 3–5 and 6–7. Each height is the
    ''' largest GroupHeaderHeight + DetailHeight × Ninzu in that row; for example, a header of 0.5,
    ''' a detail of 0.2 and a Ninzu of 30 give 6.5.
    ''' </summary>
    Private Function GetReportsMaxHeight() As Single()
        Dim btHeight As Single() = {0.0, 0.0, 0.0}
        Dim Result = btHeight

        '1行目のクラスの一番大きいセクションの高さを取得
        For intRpt As Integer = 0 To System.Math.Min(CountOfClass - 1, 2)
            If TokutenMeisai(intRpt).GroupHeaderHeight + TokutenMeisai(intRpt).DetailHeight * Ninzu(intRpt) > Result(0) Then
                Result(0) = TokutenMeisai(intRpt).GroupHeaderHeight + TokutenMeisai(intRpt).DetailHeight * Ninzu(intRpt)
            End If
        Next

        '2行目のクラスの一番大きいセクションの高さを取得
        For intRpt As Integer = 3 To System.Math.Min(CountOfClass - 1, 5)
            If TokutenMeisai(intRpt).GroupHeaderHeight + TokutenMeisai(intRpt).DetailHeight * Ninzu(intRpt) > Result(1) Then
                Result(1) = TokutenMeisai(intRpt).GroupHeaderHeight + TokutenMeisai(intRpt).DetailHeight * Ninzu(intRpt)
            End If
        Next

        '3行目のクラスの一番大きいセクションの高さを取得
        For intRpt As Integer = 6 To System.Math.Min(CountOfClass - 1, 7)
            If TokutenMeisai(intRpt).GroupHeaderHeight + TokutenMeisai(intRpt).DetailHeight * Ninzu(intRpt) > Result(2) Then
                Result(2) = TokutenMeisai(intRpt).GroupHeaderHeight + TokutenMeisai(intRpt).DetailHeight * Ninzu(intRpt)
            End If
        Next
        Return Result
    End Function
End Class
