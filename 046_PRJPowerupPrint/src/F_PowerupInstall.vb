' Dialog that opens the version-up URL or confirms installation; after it closes, the caller reads
' Installed, which only the install button sets to True.
Imports ComShare.GL.clsGlobal

Public Class F_PowerupInstall

    Private _Installed As Boolean = False

    Public ReadOnly Property Installed() As Boolean
        Get
            Return _Installed
        End Get
    End Property

    Private Sub btnAccess_Click() Handles btnAccess.Click

        Try
            ' Any failure to launch the URL is caught and ignored, leaving the dialog open.
            System.Diagnostics.Process.Start(G_VersionUpUrl)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub btnInstall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstall.Click

        ' Set before closing so Installed already reads True once the dialog returns.
        _Installed = True
        Me.Close()

    End Sub
End Class
