''' <summary>
''' Shows TokobiString1 of the previous and current entries where TokoPanel detects a change.
''' </summary>
Public Class TokoSeparator2
    Public Sub SetContentes(ByVal prmContents1 As ComClass.JD_MIMAMORI, ByVal prmContents2 As ComClass.JD_MIMAMORI)
        Me.lblDate1.Text = prmContents1.TokobiString1
        Me.lblDate2.Text = prmContents2.TokobiString1
    End Sub
End Class
