''' <summary>
''' Pairs an optional subject code and two display texts with an integer KantenCd; CopyProperty
''' copies only KantenCd from the given instance.
''' </summary>
Public Class KantenCdMap

    Public Property evaluation_entry_subject_code As Integer? ''"A1",
    Public Property evaluation_entry_display_1 As String ''"試験教科2　3"
    Public Property evaluation_entry_display_2 As String ''"試験教科2　3"
    Public Property KantenCd As Integer
    Public Sub CopyProperty(ByVal prmDAT As KantenCdMap)
        KantenCd = prmDAT.KantenCd
    End Sub

End Class
