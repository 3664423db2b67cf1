Imports Newtonsoft.Json
''' <summary>
''' Each JSON key "1" to "6" fills one list; a missing key leaves that list Nothing, and other keys
''' are dropped.
''' </summary>
Public Class Assist_Levels
    <JsonProperty("1")>
    Public Property Level1 As List(Of Level)
    <JsonProperty("2")>
    Public Property Level2 As List(Of Level)
    <JsonProperty("3")>
    Public Property Level3 As List(Of Level)
    <JsonProperty("4")>
    Public Property Level4 As List(Of Level)
    <JsonProperty("5")>
    Public Property Level5 As List(Of Level)
    <JsonProperty("6")>
    Public Property Level6 As List(Of Level)
End Class

''' <summary>
''' One definition row inside a level list. Quoted numbers such as "1" are parsed into the Integer
''' fields; a non-numeric string fails deserialization.
''' </summary>
Public Class Level
    Public Property id As Integer
    Public Property clazz_id As Integer ''"0",
    Public Property term As Integer ''"1",
    Public Property evaluation_level As Integer ''"1",
    Public Property evaluation_a As String ''"せ",
    Public Property evaluation_b As String ''"ん",
    Public Property evaluation_c As String ''"す",
    ''Newtonsoft.Json.JsonSerializationException - 404
    ''Could not create an instance of type System.Nullable`1[System.String]. Type is an interface or abstract class and cannot be instantiated.	
    ''Path 'Level1[0].evaluation_d
    Public Property evaluation_d As Object
    ''' <summary>
    ''' Like evaluation_d, typed Object so a JSON null stays Nothing; a filled value keeps its
    ''' token's runtime type, so check it before use.
    ''' </summary>
    Public Property evaluation_e As Object
    Public Property rating_level As Integer ''"4",
    ''' <summary>
    ''' rating_5 and rating_4 are Object for the same reason: both arrive null in the sample rows.
    ''' </summary>
    Public Property rating_5 As Object
    Public Property rating_4 As Object
    ''' <summary>
    ''' Kept as String even when numeric, as "1" here, so no parse happens.
    ''' </summary>
    Public Property rating_3 As String ''"1"
    Public Property rating_2 As String ''"お"
    Public Property rating_1 As String ''"と"
    Public Property created_at As String ''"2018-01-16 16:31:24"
    Public Property updated_at As String ''"2018-01-16 16:31:24"
End Class
''GETResponse	{
''    "1": [
''        {
''            "id": 1,
''            "clazz_id": "1",
''            "term": "1",
''            "evaluation_level": "1",
''            "evaluation_a": "せ",
''            "evaluation_b": "ん",
''            "evaluation_c": "す",
''            "evaluation_d": null,
''            "evaluation_e": null,
''            "rating_level": "4",
''            "rating_5": null,
''            "rating_4": null,
''            "rating_3": "1",
''            "rating_2": "お",
''            "rating_1": "と",
''            "created_at": "2018-01-16 16:31:24",
''            "updated_at": "2018-01-16 16:31:24"
''        },
''        {
''            "id": 2,
''            "clazz_id": "1",
''            "term": "1",
''            "evaluation_level": "1",
''            "evaluation_a": "ま",
''            "evaluation_b": "ん",
''            "evaluation_c": "て",
''            "evaluation_d": null,
''            "evaluation_e": null,
''            "rating_level": "5",
''            "rating_5": null,
''            "rating_4": null,
''            "rating_3": "2",
''            "rating_2": "い",
''            "rating_1": "か",
''            "created_at": "2018-01-16 16:31:24",
''            "updated_at": "2018-01-16 16:31:24"
''        }
''    ],
