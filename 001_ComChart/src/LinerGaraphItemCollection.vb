''' <summary>
''' Named list type that holds LinerGraphItem entries and adds no members of its own.
''' </summary>
Public Class LinerGaraphItemCollection
    Inherits List(Of LinerGraphItem)
End Class
