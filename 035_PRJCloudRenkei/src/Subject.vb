''' <summary>
''' Holds one subject record: id, clazz_id, a text subject code, term, other_name, sort order, and
''' created and updated timestamps kept as plain strings.
''' </summary>
Public Class Subject
    Public Property id As Integer
    Public Property clazz_id As Integer ''"1",
    Public Property subject_code As String ''"A1",
    Public Property term As Integer ''1
    Public Property other_name As String ''"試験教科2　3"
    Public Property sort As Integer ''1
    Public Property created_at As String ''"2018-01-16 16:42:24",
    Public Property updated_at As String ''"2018-01-16 16:42:24"
End Class
