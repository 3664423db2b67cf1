''' <summary>
''' Labels the top of a page with the given entry's TokobiString1 text.
''' </summary>
Public Class TokoSeparator1
    Public Sub SetContentes(ByVal prmContents As ComClass.JD_MIMAMORI)
        Me.lblDate.Text = prmContents.TokobiString1
    End Sub
End Class
