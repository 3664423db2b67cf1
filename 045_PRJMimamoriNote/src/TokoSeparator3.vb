' Displays a JD_MIMAMORI record's TokobiString1 in lblDate.
Imports ComClass

Public Class TokoSeparator3

    Public Sub SetContentes(ByVal prmContents As JD_MIMAMORI)

        ' Each call replaces the label's earlier text.
        lblDate.Text = prmContents.TokobiString1

    End Sub

End Class
