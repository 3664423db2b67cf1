''' <summary>
''' Maps an optional subject code to SubjectCd; CopyProperty copies only SubjectCd.
''' </summary>
Public Class SubjectCdMap

    Public Property evaluation_entry_subject_code As Integer? ''"A1",
    Public Property SubjectCd As Integer
    Public Sub CopyProperty(ByVal prmDAT As SubjectCdMap)
        SubjectCd = prmDAT.SubjectCd
    End Sub

End Class
