' Shrinks a font in half-point steps until the text, wrapped by character at width w, fits height
' h. Returns the chosen font and its measured height as a two-element array.
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section

Public Class ReportUtility
    Public Shared Function GetReportSize(ByVal strText As String, ByVal f As System.Drawing.Font, ByVal w As Single, ByVal h As Single, ByVal sngMinSize As Single) As Object()
        ' Null or empty text returns the caller's font and h unchanged.
        If String.IsNullOrEmpty(strText) Then Return New Object(1) {f, h}
        Dim objPage As New GrapeCity.ActiveReports.Document.Section.Page
        Dim objSize As System.Drawing.SizeF
        Dim obj(1) As Object
        Dim fOrig As System.Drawing.Font = f
        With objPage
            .WrapMode = WrapMode.CharWrap
            .Width = w
            .Height = h * 4
        End With
        Do While True
            With objPage
                .Font = f
                objSize = .MeasureParagraphHeight(strText, w)
                ' The minimum size ends the loop even if the text still overflows. For example,
                ' going from 10 to a minimum of 6 takes at most eight steps.
                If (objSize.Width <= w AndAlso objSize.Height <= h) OrElse f.Size <= sngMinSize Then
                    obj(0) = f
                    obj(1) = objSize.Height
                    Return obj
                End If
                Dim fPrev As System.Drawing.Font = f
                f = New System.Drawing.Font(fPrev.FontFamily, fPrev.Size - 0.5, fPrev.Style, fPrev.Unit)
                ' Intermediate fonts are disposed, but the caller's font is kept.
                If fPrev IsNot fOrig Then fPrev.Dispose()
            End With
        Loop
        Return New Object(1) {f, h}
    End Function
End Class
