''' <summary>
''' Wraps a single pattern name, set at construction and returned unchanged by ToString.
''' </summary>
Public Class DisplayPattern
    Public Property PatternName As String
    Public Sub New(strName As String)
        MyBase.New

        PatternName = strName
    End Sub

    Public Overrides Function ToString() As String
        Return PatternName
    End Function


End Class
