Option Strict Off

Namespace ComClass

''' <summary>
''' M_CLASS の1行。
''' </summary>
Partial Public Class CL_INFO
    ''' <summary>
    ''' ClassId is the only entry in C_KEYS, so it alone identifies a class row.
    ''' </summary>
    Public Property ClassId As String = ""
    Public Property TeacherId As String = ""
    Public Property Nendo As Integer = 0
    Public Property Nen As Integer = 0
    Public Property Kumi As String = ""
    ''' <summary>
    ''' ClassKbn, ClassNo and SubjectCd default to 0 rather than a -1 marker.
    ''' </summary>
    Public Property ClassKbn As Integer = 0
    Public Property ClassNo As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property Biko As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>使わなくなった学級（少人数クラスの設定で外した組）なら1。行は名前ごと残す。</summary>
    Public Property DelFlg As Integer = 0
    ''' <summary>
    ''' The table name, key list and column list together describe M_CLASS.
    ''' </summary>
    Friend Shared ReadOnly C_TABLE As String = "M_CLASS"
    Friend Shared ReadOnly C_KEYS As String() = {"ClassId"}
    ''' <summary>
    ''' Unlike every other row class in this file, DelFlg is listed as a stored column, which
    ''' matches its comment that unused classes keep their row. AddFlg and ModFlg are not listed.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"ClassId", "TeacherId", "Nendo", "Nen", "Kumi", "ClassKbn", "ClassNo", "SubjectCd", "Biko", "DelFlg"}
End Class

''' <summary>
''' D_JIDO_INFO の1行。
''' </summary>
Partial Public Class JD_INFO
    ''' <summary>
    ''' JidoId with Gaki forms the key, so there is one such record per child and Gaki value.
    ''' </summary>
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property Syoken As String = ""
    Public Property DotokuSyoken As String = ""
    Public Property Study As String = ""
    Public Property Life As String = ""
    Public Property Koudou1 As String = ""
    Public Property Koudou2 As String = ""
    Public Property Koudou3 As String = ""
    Public Property Koudou4 As String = ""
    Public Property Koudou5 As String = ""
    Public Property Koudou6 As String = ""
    Public Property Koudou7 As String = ""
    Public Property Koudou8 As String = ""
    Public Property Koudou9 As String = ""
    Public Property Koudou10 As String = ""
    Public Property Koudoubiko As String = ""
    Public Property Biko As String = ""
    Public Property Gkatsu As String = ""
    Public Property GkatsuM As String = ""
    Public Property Jkatsu As String = ""
    Public Property JkatsuM As String = ""
    Public Property Ckatsu As String = ""
    Public Property CkatsuM As String = ""
    Public Property Gyoji As String = ""
    Public Property GyojiM As String = ""
    Public Property GKatsudo As String = ""
    Public Property GKanten As String = ""
    Public Property GHyouka As String = ""
    Public Property GSyoken As String = ""
    Public Property SGnaiyo As String = ""
    Public Property SKanten As String = ""
    Public Property SHyouka As String = ""
    Public Property TSyoken As String = ""
    ''' <summary>
    ''' Jnichi through Syuseki are counts that default to 0, not -1, so an unentered count looks the
    ''' same as zero.
    ''' </summary>
    Public Property Jnichi As Integer = 0
    Public Property TeiKib As Integer = 0
    Public Property YouSyuseki As Integer = 0
    Public Property Kesseki As Integer = 0
    Public Property Syuseki As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_JIDO_INFO"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki"}
    ''' <summary>
    ''' The list starts with the two key names in C_KEYS order. Every entry spells a property of
    ''' this class exactly, so renaming one side leaves them out of step, and the three update flags
    ''' are left out.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "Syoken", "DotokuSyoken", "Study", "Life", "Koudou1", "Koudou2", "Koudou3", "Koudou4", "Koudou5", "Koudou6", "Koudou7", "Koudou8", "Koudou9", "Koudou10", "Koudoubiko", "Biko", "Gkatsu", "GkatsuM", "Jkatsu", "JkatsuM", "Ckatsu", "CkatsuM", "Gyoji", "GyojiM", "GKatsudo", "GKanten", "GHyouka", "GSyoken", "SGnaiyo", "SKanten", "SHyouka", "TSyoken", "Jnichi", "TeiKib", "YouSyuseki", "Kesseki", "Syuseki"}
End Class

''' <summary>
''' D_TOKUTEN の1行。
''' </summary>
Partial Public Class JD_TEST
    ''' <summary>
    ''' Seven fields, JidoId through KantenCd, make up the key, so one score is held per child,
    ''' Gaki, subject, TangenCd, Status, Nyujun and KantenCd.
    ''' </summary>
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property TangenCd As String = ""
    Public Property Status As Integer = 0
    Public Property Nyujun As Integer = 0
    Public Property KantenCd As Integer = 0
    ''' <summary>
    ''' Tokuten starts at -1, the same no-score marker JD_RESULT skips, so 0 remains a real score.
    ''' </summary>
    Public Property Tokuten As Integer = -1
    ''' <summary>
    ''' Ketsu is held apart from Tokuten, so an absent row carries its own flag while Tokuten stays
    ''' -1.
    ''' </summary>
    Public Property Ketsu As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_TOKUTEN"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd", "TangenCd", "Status", "Nyujun", "KantenCd"}
    ''' <summary>
    ''' Only Tokuten and Ketsu follow the key columns, so a rewrite of an existing row can change
    ''' only these two values.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "TangenCd", "Status", "Nyujun", "KantenCd", "Tokuten", "Ketsu"}
End Class

''' <summary>
''' D_TOKUTEN_HOJO の1行。
''' </summary>
Partial Public Class JD_TOKUTEN_HOJO
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property TangenCd As String = ""
    ''' <summary>
    ''' RenNo, not KantenCd, is part of the key, so several rows in one unit may carry the same
    ''' KantenCd and are told apart by RenNo.
    ''' </summary>
    Public Property RenNo As Integer = 0
    Public Property KantenCd As Integer = 0
    ''' <summary>
    ''' PKantenCd and CKantenCd sit beside KantenCd as plain columns; none of the three appears in
    ''' C_KEYS.
    ''' </summary>
    Public Property PKantenCd As Integer = 0
    Public Property CKantenCd As Integer = 0
    Public Property Tokuten As Integer = -1
    ''' <summary>
    ''' Hyoka is stored as text next to Tokuten, so a row can hold a letter while Tokuten stays at
    ''' its -1 default.
    ''' </summary>
    Public Property Hyoka As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_TOKUTEN_HOJO"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd", "TangenCd", "RenNo"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "TangenCd", "RenNo", "KantenCd", "PKantenCd", "CKantenCd", "Tokuten", "Hyoka"}
End Class

''' <summary>
''' D_TOKUTEN_MINI の1行。
''' </summary>
Partial Public Class JD_TOKUTEN_MINI
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    ''' <summary>
    ''' MiniKbn sits between Gaki and SubjectCd in both lists, so the same subject, TangenCd and
    ''' KantenCd can hold a separate score for each MiniKbn value.
    ''' </summary>
    Public Property MiniKbn As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property TangenCd As String = ""
    Public Property KantenCd As Integer = 0
    Public Property Tokuten As Integer = -1
    Public Property Ketsu As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_TOKUTEN_MINI"
    ''' <summary>
    ''' Unlike JD_TEST, the key has no Status or Nyujun, so there is at most one row per MiniKbn,
    ''' subject, TangenCd and KantenCd for a child within a Gaki.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "MiniKbn", "SubjectCd", "TangenCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "MiniKbn", "SubjectCd", "TangenCd", "KantenCd", "Tokuten", "Ketsu"}
End Class

''' <summary>
''' D_TOKUTEN_SYO の1行。
''' </summary>
Partial Public Class JD_TOKUTEN_SYO
    Public Property JidoId As String = ""
    ''' <summary>
    ''' TGKbn takes the key position that Gaki holds in the other score rows; this class has no Gaki
    ''' field.
    ''' </summary>
    Public Property TGKbn As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property TangenCd As String = ""
    Public Property RenNo As Integer = 0
    Public Property PKantenCd As Integer = 0
    Public Property CKantenCd As Integer = 0
    ''' <summary>
    ''' NyuJun is spelled this way both here and in C_COLUMNS, unlike Nyujun in JD_TEST, and it is a
    ''' plain column, not part of the key.
    ''' </summary>
    Public Property NyuJun As Integer = 0
    Public Property Tokuten As Integer = -1
    Public Property Ketsu As Integer = 0
    Public Property Hyoka As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_TOKUTEN_SYO"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "TGKbn", "SubjectCd", "TangenCd", "RenNo"}
    ''' <summary>
    ''' The row stores Tokuten, Ketsu and Hyoka together, with RenNo as the last key part.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "TGKbn", "SubjectCd", "TangenCd", "RenNo", "PKantenCd", "CKantenCd", "NyuJun", "Tokuten", "Ketsu", "Hyoka"}
End Class

''' <summary>
''' D_AYUMI_JIDO の1行。
''' </summary>
Partial Public Class JD_AYUMI_JIDO
    ''' <summary>
    ''' There is one row per JidoId and Gaki, and every other field is text that defaults to an
    ''' empty string.
    ''' </summary>
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property Syoken As String = ""
    Public Property DotokuSyoken As String = ""
    Public Property GSyoken As String = ""
    Public Property KoryuSyoken As String = ""
    Public Property Sougou As String = ""
    Public Property SKanten As String = ""
    Public Property SHyouka As String = ""
    Public Property Language As String = ""
    Public Property LKanten As String = ""
    Public Property LHyouka As String = ""
    Public Property LSyoken As String = ""
    ''' <summary>
    ''' Yobi1 to Yobi10 are in C_COLUMNS like the named fields, so they belong to the stored row
    ''' even when empty.
    ''' </summary>
    Public Property Yobi1 As String = ""
    Public Property Yobi2 As String = ""
    Public Property Yobi3 As String = ""
    Public Property Yobi4 As String = ""
    Public Property Yobi5 As String = ""
    Public Property Yobi6 As String = ""
    Public Property Yobi7 As String = ""
    Public Property Yobi8 As String = ""
    Public Property Yobi9 As String = ""
    Public Property Yobi10 As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_AYUMI_JIDO"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "Syoken", "DotokuSyoken", "GSyoken", "KoryuSyoken", "Sougou", "SKanten", "SHyouka", "Language", "LKanten", "LHyouka", "LSyoken", "Yobi1", "Yobi2", "Yobi3", "Yobi4", "Yobi5", "Yobi6", "Yobi7", "Yobi8", "Yobi9", "Yobi10"}
End Class

''' <summary>
''' D_AYUMI_HYOKA の1行。
''' </summary>
Partial Public Class JD_AYUMI_HYOKA
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    Public Property Hyoka As String = ""
    ''' <summary>
    ''' KakuteiFlg is a stored column, unlike the three update flags below, and defaults to 0.
    ''' </summary>
    Public Property KakuteiFlg As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_AYUMI_HYOKA"
    ''' <summary>
    ''' There is one Hyoka per child, Gaki, subject and KantenCd.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "KantenCd", "Hyoka", "KakuteiFlg"}
End Class

''' <summary>
''' D_AYUMI_HYOTEI の1行。
''' </summary>
Partial Public Class JD_AYUMI_HYOTEI
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    ''' <summary>
    ''' Hyotei is a plain Integer that uses -1 for empty; JD_SIDO_HYOTEI keeps the same -1 but
    ''' exposes it through a nullable property.
    ''' </summary>
    Public Property Hyotei As Integer = -1
    Public Property KakuteiFlg As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_AYUMI_HYOTEI"
    ''' <summary>
    ''' The key is one level coarser than JD_AYUMI_HYOKA, with no KantenCd, giving one Hyotei per
    ''' child, Gaki and subject.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "Hyotei", "KakuteiFlg"}
End Class

''' <summary>
''' D_AYUMI_SEIKATSU の1行。
''' </summary>
Partial Public Class JD_AYUMI_SEIKATSU
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    ''' <summary>
    ''' RenNo in the key lets one child and Gaki hold many Hyoka rows, one for each RenNo.
    ''' </summary>
    Public Property RenNo As Integer = 0
    Public Property Hyoka As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_AYUMI_SEIKATSU"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "RenNo"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "RenNo", "Hyoka"}
End Class

''' <summary>
''' D_AYUMI_TOKUGAKU の1行。
''' </summary>
Partial Public Class JD_AYUMI_TOKUGAKU
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    ''' <summary>
    ''' Komoku is stored text, not a key, so there is one Komoku and one Hyoka per child, Gaki and
    ''' subject.
    ''' </summary>
    Public Property Komoku As String = ""
    Public Property Hyoka As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_AYUMI_TOKUGAKU"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "Komoku", "Hyoka"}
End Class

''' <summary>
''' D_SIDO_HYOKA の1行。
''' </summary>
Partial Public Class JD_SIDO_HYOKA
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    Public Property Hyoka As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    ''' <summary>
    ''' The key has the same shape as JD_AYUMI_HYOKA, but C_COLUMNS has no KakuteiFlg.
    ''' </summary>
    Friend Shared ReadOnly C_TABLE As String = "D_SIDO_HYOKA"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "KantenCd", "Hyoka"}
End Class

''' <summary>
''' D_SIDO_HYOTEI の1行。
''' </summary>
Partial Public Class JD_SIDO_HYOTEI
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property SubjectCd As Integer = 0
    ''' <summary>
    ''' This backing field never holds Nothing; -1 is its empty value.
    ''' </summary>
    Private _Hyotei As Integer = -1
    ''' <summary>評定（-1 = 空。空の入力 Nothing（clsUtil.gfncNullDefInt）も -1 として空のまま保存・表示する）</summary>
    Public Property Hyotei As Integer?
        Get
            ' The getter widens the value to Integer?, so an empty value reads as -1, not Nothing,
            ' and HasValue is always True.
            Return _Hyotei
        End Get
        Set(value As Integer?)
            ' If(value, -1) turns Nothing into -1. Example: assigning Nothing then reading gives
            ' -1, assigning 4 gives 4, and assigning -1 directly is the same as assigning Nothing.
            _Hyotei = If(value, -1)
        End Set
    End Property
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_SIDO_HYOTEI"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "SubjectCd"}
    ''' <summary>
    ''' Hyotei is the only non-key column, and unlike JD_AYUMI_HYOTEI there is no KakuteiFlg.
    ''' </summary>
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "SubjectCd", "Hyotei"}
End Class

''' <summary>
''' D_SIDO_TOKUGAKU の1行。
''' </summary>
Partial Public Class JD_SIDO_TOKUGAKU
    ''' <summary>
    ''' JidoId alone is the key, so each child has one row holding Hyoka and Hyoka1 to Hyoka8, with
    ''' no Gaki or subject split.
    ''' </summary>
    Public Property JidoId As String = ""
    Public Property Hyoka As String = ""
    Public Property Hyoka1 As String = ""
    Public Property Hyoka2 As String = ""
    Public Property Hyoka3 As String = ""
    Public Property Hyoka4 As String = ""
    Public Property Hyoka5 As String = ""
    Public Property Hyoka6 As String = ""
    Public Property Hyoka7 As String = ""
    Public Property Hyoka8 As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_SIDO_TOKUGAKU"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Hyoka", "Hyoka1", "Hyoka2", "Hyoka3", "Hyoka4", "Hyoka5", "Hyoka6", "Hyoka7", "Hyoka8"}
End Class

''' <summary>
''' D_DOTOKU_HOJOBO の1行。
''' </summary>
Partial Public Class JD_DOTOKU_HOJOBO
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property KyozaiCd As String = ""
    ''' <summary>
    ''' RenNo lets one child hold several CheckPoint rows under the same KyozaiCd within a Gaki.
    ''' </summary>
    Public Property RenNo As Integer = 0
    Public Property CheckPoint As String = ""
    ''' <summary>
    ''' Jyugyobi is kept as a string, and this class does no date parsing or checking.
    ''' </summary>
    Public Property Jyugyobi As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_DOTOKU_HOJOBO"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "KyozaiCd", "RenNo"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "KyozaiCd", "RenNo", "CheckPoint", "Jyugyobi"}
End Class

''' <summary>
''' D_DOTOKU_MEMO の1行。
''' </summary>
Partial Public Class JD_DOTOKU_MEMO
    Public Property JidoId As String = ""
    Public Property KyozaiCd As String = ""
    Public Property Memo As String = ""
    Public Property Jyugyobi As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_DOTOKU_MEMO"
    ''' <summary>
    ''' The key has no Gaki, so there is one Memo per child and KyozaiCd regardless of Gaki.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "KyozaiCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "KyozaiCd", "Memo", "Jyugyobi"}
End Class

''' <summary>
''' D_GAKUTORE の1行。
''' </summary>
Partial Public Class JD_GAKUTORE
    ''' <summary>
    ''' There is no Gaki field; rows for a child are told apart by subject, TangenCd, Status and
    ''' Syosetsu.
    ''' </summary>
    Public Property JidoId As String = ""
    Public Property SubjectCd As Integer = 0
    Public Property TangenCd As String = ""
    Public Property Status As Integer = 0
    Public Property Syosetsu As Integer = 0
    ''' <summary>
    ''' TokutenA, TokutenB, Goukei and Totatsu each default to -1, so an unentered part stays
    ''' distinct from 0. Nothing in this class derives Goukei or Totatsu from the other values.
    ''' </summary>
    Public Property TokutenA As Integer = -1
    Public Property TokutenB As Integer = -1
    Public Property Goukei As Integer = -1
    Public Property Totatsu As Integer = -1
    Public Property Ketsu As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_GAKUTORE"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "SubjectCd", "TangenCd", "Status", "Syosetsu"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "SubjectCd", "TangenCd", "Status", "Syosetsu", "TokutenA", "TokutenB", "Goukei", "Totatsu", "Ketsu"}
End Class

''' <summary>
''' D_CRT の1行。
''' </summary>
Partial Public Class JD_CRT
    Public Property JidoId As String = ""
    Public Property SubjectCd As Integer = 0
    Public Property KantenCd As Integer = 0
    Public Property Tokuten As Integer = -1
    Public Property Ketsu As Integer = 0
    Public Property Hyoka As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_CRT"
    ''' <summary>
    ''' The key holds only child, subject and KantenCd, with no Gaki or TangenCd, so there is one
    ''' Tokuten, Ketsu and Hyoka per such triple.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "SubjectCd", "KantenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "SubjectCd", "KantenCd", "Tokuten", "Ketsu", "Hyoka"}
End Class

''' <summary>
''' D_HOJO_MEMO の1行。
''' </summary>
Partial Public Class JD_HOJO_MEMO
    Public Property JidoId As String = ""
    Public Property SubjectCd As Integer = 0
    Public Property TangenCd As String = ""
    Public Property Memo As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_HOJO_MEMO"
    ''' <summary>
    ''' Memo is the only non-key column, giving one memo per child, subject and TangenCd, with no
    ''' Gaki.
    ''' </summary>
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "SubjectCd", "TangenCd"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "SubjectCd", "TangenCd", "Memo"}
End Class

''' <summary>
''' D_SYUSSEKI_M の1行。
''' </summary>
Partial Public Class JD_SYUSSEKI_M
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    ''' <summary>
    ''' Month in the key gives one set of counts per child, Gaki and Month.
    ''' </summary>
    Public Property Month As Integer = 0
    Public Property Jnichi As Integer = 0
    ''' <summary>
    ''' Every counter defaults to 0, so an unentered month looks the same as a month of zeros.
    ''' </summary>
    Public Property Teishi As Integer = 0
    Public Property Kibiki As Integer = 0
    Public Property Byouki As Integer = 0
    Public Property Jiko As Integer = 0
    Public Property Chikoku As Integer = 0
    Public Property Soutai As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_SYUSSEKI_M"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki", "Month"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "Month", "Jnichi", "Teishi", "Kibiki", "Byouki", "Jiko", "Chikoku", "Soutai"}
End Class

''' <summary>
''' D_SYUSSEKI_S の1行。
''' </summary>
Partial Public Class JD_SYUSSEKI_S
    ''' <summary>
    ''' This row has the same counters as JD_SYUSSEKI_M but no Month, so there is one row per child
    ''' and Gaki; nothing in this class sums the monthly rows into it.
    ''' </summary>
    Public Property JidoId As String = ""
    Public Property Gaki As Integer = 0
    Public Property Jnichi As Integer = 0
    Public Property Teishi As Integer = 0
    Public Property Kibiki As Integer = 0
    Public Property Byouki As Integer = 0
    Public Property Jiko As Integer = 0
    Public Property Chikoku As Integer = 0
    Public Property Soutai As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_SYUSSEKI_S"
    Friend Shared ReadOnly C_KEYS As String() = {"JidoId", "Gaki"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"JidoId", "Gaki", "Jnichi", "Teishi", "Kibiki", "Byouki", "Jiko", "Chikoku", "Soutai"}
End Class

''' <summary>
''' M_ZASEKI の1行。
''' </summary>
Partial Public Class JD_ZASEKI
    ''' <summary>
    ''' ClassId alone is the key in M_ZASEKI, so each class has one layout row.
    ''' </summary>
    Public Property ClassId As String = ""
    Public Property TukueYoko As Integer = 0
    Public Property TukueTate As Integer = 0
    Public Property Haiti As Integer = 0
    ''' <summary>
    ''' KyoTak and KyotakuIti are stored integers, and this class does no range checks on them.
    ''' </summary>
    Public Property KyoTak As Integer = 0
    Public Property KyotakuIti As Integer = 0
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "M_ZASEKI"
    Friend Shared ReadOnly C_KEYS As String() = {"ClassId"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"ClassId", "TukueYoko", "TukueTate", "Haiti", "KyoTak", "KyotakuIti"}
End Class

''' <summary>
''' D_MIMAMORI の1行。
''' </summary>
Partial Public Class JD_MIMAMORI
    ''' <summary>
    ''' TokoNo alone is the key, so JidoId is an ordinary column and one child can have many rows.
    ''' </summary>
    Public Property TokoNo As Integer = 0
    Public Property JidoId As String = ""
    Public Property TeacherNm As String = ""
    Public Property Icon As String = ""
    Public Property Comment As String = ""
    ''' <summary>
    ''' The date is split across TokoNen, TokoTuki and TokoHi, which default to 0, and nothing here
    ''' checks that they form a valid date.
    ''' </summary>
    Public Property TokoNen As Integer = 0
    Public Property TokoTuki As Integer = 0
    Public Property TokoHi As Integer = 0
    Public Property TagFlag As String = ""
    ''' <summary>
    ''' ImagePath is plain text stored with the row and is not checked in this class.
    ''' </summary>
    Public Property ImagePath As String = ""
    ''' <summary>更新時に追加する行なら1。</summary>
    Public Property AddFlg As Integer = 0
    ''' <summary>更新時に書き直す行なら1。</summary>
    Public Property ModFlg As Integer = 0
    ''' <summary>更新時に削除する行なら1。</summary>
    Public Property DelFlg As Integer = 0
    Friend Shared ReadOnly C_TABLE As String = "D_MIMAMORI"
    Friend Shared ReadOnly C_KEYS As String() = {"TokoNo"}
    Friend Shared ReadOnly C_COLUMNS As String() = {"TokoNo", "JidoId", "TeacherNm", "Icon", "Comment", "TokoNen", "TokoTuki", "TokoHi", "TagFlag", "ImagePath"}
End Class
End Namespace
