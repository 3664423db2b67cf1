Option Strict Off

Namespace ComZenkou

''' <summary>
''' M_CLASS の1行。
''' </summary>
Partial Public Class ZN_CLASS
    ''' <summary>
    ''' Nendo starts at -1 rather than 0, so a row whose Nendo was never assigned can be told apart
    ''' from one holding 0 or any positive value; every row class here that has a Nendo uses the
    ''' same -1 default.
    ''' </summary>
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    Public Property ClassId As String = ""
    Public Property GakiSei As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    ''' <summary>
    ''' C_TABLE, C_KEYS and C_COLUMNS together map each row class to its table. In every class here,
    ''' each name in C_KEYS also appears in C_COLUMNS, and each name matches a property of the class
    ''' exactly. AddFlg, ModFlg and DelFlg are never listed, so they stay with the object. ReadOnly
    ''' fixes only the array references, not their elements, so code in this assembly must treat the
    ''' arrays as constants.
    ''' </summary>
    Friend Shared ReadOnly C_TABLE As String = "M_CLASS"
    ''' <summary>
    ''' ClassId and GakiSei are not in the key, so rows with the same Nendo, Nen and Kumi count as
    ''' the same row even when ClassId differs.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "Nen", "Kumi"}
    ''' <summary>
    ''' Columns follow the order of the properties above. A new property that should be stored must
    ''' be added here too, and also to C_KEYS if it identifies the row.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Kumi", "ClassId", "GakiSei"}
End Class

''' <summary>
''' D_JIDO の1行。
''' </summary>
Partial Public Class ZN_JIDO
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    Public Property MeiboNo As Integer = 0
    Public Property ManagementNo As String = ""
    Public Property Name As String = ""
    Public Property FName As String = ""
    Public Property Sex As Integer = 0
    Public Property Syuseki As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_JIDO"
    ''' <summary>
    ''' The key is Nendo, Nen and ManagementNo. Kumi and MeiboNo are plain columns, so changing them
    ''' on a row leaves its key the same.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "Nen", "ManagementNo"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Kumi", "MeiboNo", "ManagementNo", "Name", "FName", "Sex", "Syuseki"}
    ''' <summary>一覧の表示（出席番号(2桁)＋空白2つ＋氏名、ComListJido と同じ）</summary>
    Public Overrides Function ToString() As String
        ' PadLeft only pads and never truncates. MeiboNo 5 with Name "A" gives " 5  A", 12 gives
        ' "12  A", and 123 gives "123  A", so a three-digit number moves the name one place to the
        ' right.
        Return MeiboNo.ToString.PadLeft(2, " "c) & Space(2) & Name
    End Function
End Class

''' <summary>
''' D_MANAGEMENT の1行。
''' </summary>
Partial Public Class ZN_MANAGEMENT
    ''' <summary>
    ''' ManagementNo is the only key column here, and it also appears in the keys of ZN_JIDO and
    ''' ZN_JIDO_SEISEKI; this class has no Nendo, so there is one row per ManagementNo.
    ''' </summary>
    Public Property ManagementNo As String = ""
    ''' <summary>
    ''' Numeric fields here default to 0 and text fields to an empty string; none of them uses the
    ''' -1 default found in the other row classes.
    ''' </summary>
    Public Property Seinen As Integer = 0
    Public Property Seituki As Integer = 0
    Public Property Seihi As Integer = 0
    Public Property Tennen As Integer = 0
    Public Property Tentuki As Integer = 0
    Public Property Tenhi As Integer = 0
    Public Property Hogo As String = ""
    Public Property Kankei As String = ""
    Public Property Yubin As String = ""
    Public Property Adre As String = ""
    Public Property Tel As String = ""
    Public Property Fax As String = ""
    Public Property Telkin1 As String = ""
    Public Property Telkin2 As String = ""
    Public Property Renraku As String = ""
    Public Property Family1 As String = ""
    Public Property FKankei1 As String = ""
    Public Property Family2 As String = ""
    Public Property FKankei2 As String = ""
    Public Property Family3 As String = ""
    Public Property FKankei3 As String = ""
    Public Property Family4 As String = ""
    Public Property FKankei4 As String = ""
    Public Property Family5 As String = ""
    Public Property FKankei5 As String = ""
    Public Property FMemo As String = ""
    Public Property RenkeiNo As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_MANAGEMENT"
    Friend Shared ReadOnly C_KEYS As String() = {"ManagementNo"}
    ''' <summary>
    ''' All 28 data properties are listed in declaration order; only the three flags are left out.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"ManagementNo", "Seinen", "Seituki", "Seihi", "Tennen", "Tentuki", "Tenhi", "Hogo", "Kankei", "Yubin", "Adre", "Tel", "Fax", "Telkin1", "Telkin2", "Renraku", "Family1", "FKankei1", "Family2", "FKankei2", "Family3", "FKankei3", "Family4", "FKankei4", "Family5", "FKankei5", "FMemo", "RenkeiNo"}
End Class

''' <summary>
''' D_JIDO_SEISEKI の1行。
''' </summary>
Partial Public Class ZN_JIDO_SEISEKI
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    Public Property MeiboNo As Integer = 0
    Public Property ManagementNo As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    Public Property PKantenCd As Integer = 0
    Public Property CKantenCd As Integer = 0
    ''' <summary>
    ''' Tokuten, Haiten and Totatsu start at -1, so 0 remains a real value that differs from a row
    ''' where they were never set.
    ''' </summary>
    Public Property Tokuten As Integer = -1
    Public Property Haiten As Integer = -1
    Public Property Totatsu As Decimal = -1
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_JIDO_SEISEKI"
    ''' <summary>
    ''' The key uses Nendo and ManagementNo but not Nen, Kumi or MeiboNo, so a row keeps its key
    ''' when those three change. PKantenCd and CKantenCd are plain columns as well.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "ManagementNo", "Gaki", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Kumi", "MeiboNo", "ManagementNo", "Gaki", "SubjectCd", "KantenCd", "PKantenCd", "CKantenCd", "Tokuten", "Haiten", "Totatsu"}
End Class

''' <summary>
''' D_NEN_SEISEKI の1行。
''' </summary>
Partial Public Class ZN_NEN_SEISEKI
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    ''' <summary>
    ''' Totatsu defaults to -1 as in the other result classes, while Ninzu defaults to 0.
    ''' </summary>
    Public Property Totatsu As Decimal = -1
    Public Property Ninzu As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_NEN_SEISEKI"
    ''' <summary>
    ''' Unlike the three class-level tables below, this key has no Kumi, so there is one row per
    ''' Nendo, Nen, Gaki, SubjectCd and KantenCd.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "Nen", "Gaki", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Gaki", "SubjectCd", "KantenCd", "Totatsu", "Ninzu"}
End Class

''' <summary>
''' D_CLASS_TANGEN の1行。
''' </summary>
Partial Public Class ZN_CLASS_TANGEN
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    ''' <summary>
    ''' TangenCd is a String key column, unlike the Integer KantenCd in the neighbouring tables;
    ''' TangenNm is stored but is not part of the key.
    ''' </summary>
    Public Property TangenCd As String = ""
    Public Property TangenNm As String = ""
    Public Property Totatsu As Decimal = -1
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_CLASS_TANGEN"
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "TangenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "TangenCd", "TangenNm", "Totatsu"}
End Class

''' <summary>
''' D_CLASS_KANTEN の1行。
''' </summary>
Partial Public Class ZN_CLASS_KANTEN
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    Public Property Totatsu As Decimal = -1
    Public Property Ninzu As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_CLASS_KANTEN"
    ''' <summary>
    ''' ZN_CLASS_KANTEN and ZN_CLASS_SEISEKI use the same six key columns in the same order.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "KantenCd", "Totatsu", "Ninzu"}
End Class

''' <summary>
''' D_CLASS_SEISEKI の1行。
''' </summary>
Partial Public Class ZN_CLASS_SEISEKI
    Public Property Nendo As Integer = -1
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    ''' <summary>
    ''' CntA, CntB and CntC default to 0, while Totatsu defaults to -1.
    ''' </summary>
    Public Property CntA As Integer = 0
    Public Property CntB As Integer = 0
    Public Property CntC As Integer = 0
    Public Property Totatsu As Decimal = -1
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_CLASS_SEISEKI"
    Friend Shared ReadOnly C_KEYS As String() = {"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"Nendo", "Nen", "Kumi", "Gaki", "SubjectCd", "KantenCd", "CntA", "CntB", "CntC", "Totatsu"}
End Class
End Namespace
