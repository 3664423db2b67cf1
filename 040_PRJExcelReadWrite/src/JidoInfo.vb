' Pairs a JD_BASE record with its row number, defaulting to 0.
Imports ComClass

Public Class JidoInfo


    Public Sub New()
    End Sub

    Public Property DAT As JD_BASE = Nothing

    Public Property Row As Integer = 0


End Class
