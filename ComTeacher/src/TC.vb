Imports ComLib.DB
Imports ComShare

''' <summary>
''' 先生ごとのデータ（教科によらないもの）。起動時に選んだ先生・学年で読む（ComDB.DBGlobal.G_TC）。
''' </summary>
Public Class TC

    ''' <summary>読み書きするデータベース</summary>
    Private ReadOnly _DB As clsDB

    ''' <summary>先生</summary>
    Public Property TeacherId As String
    ''' <summary>学年</summary>
    Public Property Nen As Integer
    ''' <summary>システムマスタ</summary>
    Public Property SY As ComSys.SY

    ''' <summary>先生の情報（M_SENSEI）</summary>
    Public Property D_TC_INFO As TC_INFO
    Public Property L_TC_PRINT_DEFAULT As LIST_TC_PRINT_DEFAULT
    Public Property L_TC_CLASS As LIST_TC_CLASS
    Public Property L_TC_SENKA As LIST_TC_SENKA
    Public Property L_TC_FNC As LIST_TC_FNC
    Public Property L_TC_TANGEN_MINI As LIST_TC_TANGEN_MINI
    Public Property L_TC_KANTEN_MINI As LIST_TC_KANTEN_MINI
    Public Property L_TC_SYOSIKI As LIST_TC_SYOSIKI
    Public Property L_TC_NEN As LIST_TC_NEN

    ''' <summary>
    ''' 先生のデータを読む（接続していなければ自分で接続して切る）
    ''' </summary>
    Public Sub New(ByVal DB As clsDB, ByVal SY As ComSys.SY, ByVal TeacherId As String, ByVal Nen As Integer)
        _DB = DB
        Me.SY = SY
        Me.TeacherId = TeacherId
        Me.Nen = Nen
        ' All the loading runs inside TCDB.Open, so every list in Reload reads through the same
        ' connection.
        TCDB.Open(DB, Sub() Reload())
    End Sub

    ''' <summary>
    ''' すべて読み直す
    ''' </summary>
    Public Sub Reload()
        ' The list is filtered to this teacher, and FindData then picks the teacher's own row.
        D_TC_INFO = New LIST_TC_INFO(_DB, TeacherId).FindData(TeacherId)
        ' 画面が一覧に入れた（まだ書いていない）印刷設定の行は、読み直しても残す
        Dim print As LIST_TC_PRINT_DEFAULT = L_TC_PRINT_DEFAULT
        L_TC_PRINT_DEFAULT = New LIST_TC_PRINT_DEFAULT(_DB, TeacherId)
        ' The saved rows are put into the newly read list through SetData, on top of what was read
        ' from the database.
        If print IsNot Nothing Then print.LIST.ForEach(AddressOf L_TC_PRINT_DEFAULT.SetData)
        L_TC_CLASS = New LIST_TC_CLASS(_DB, TeacherId)
        ' The -1 passes no year, so the subject rows of every year are loaded, and CheckSubject
        ' filters them by year later.
        L_TC_SENKA = New LIST_TC_SENKA(_DB, TeacherId, -1)
        L_TC_FNC = New LIST_TC_FNC(_DB, TeacherId)
        L_TC_TANGEN_MINI = New LIST_TC_TANGEN_MINI(_DB, TeacherId)
        L_TC_KANTEN_MINI = New LIST_TC_KANTEN_MINI(_DB, TeacherId)
        L_TC_SYOSIKI = New LIST_TC_SYOSIKI(_DB)
        ' L_TC_NEN is built from the class list, so it must come after L_TC_CLASS is loaded.
        L_TC_NEN = New LIST_TC_NEN(L_TC_CLASS)
        ' Without this link, GetAllKanten always returns an empty list.
        L_TC_TANGEN_MINI.KantenMini = L_TC_KANTEN_MINI
    End Sub

    ''' <summary>
    ''' 先生がこの学年でこの教科を受け持つか（L_TC_SENKA.CheckSubject）
    ''' </summary>
    Public Function CheckSenkaSubject(ByVal Nen As Integer, ByVal SubjectCd As Integer) As Boolean
        Return L_TC_SENKA.CheckSubject(D_TC_INFO, SubjectCd, Nen)
    End Function

    ''' <summary>
    ''' 先生がいまの学年でこの教科を受け持つか
    ''' </summary>
    Public Function CheckSenkaSubject(ByVal SubjectCd As Integer) As Boolean
        Return CheckSenkaSubject(Nen, SubjectCd)
    End Function

    ''' <summary>
    ''' 先生の学期制の学期（値 = 学期番号）をコンボに入れる
    ''' </summary>
    Public Sub SetGakiCombo(ByVal cmb As ComboBox)
        SetGaki(cmb, False)
    End Sub

    ''' <summary>
    ''' 学期に学年（総合、値 9）を足してコンボに入れる
    ''' </summary>
    Public Sub SetGakiSougouCombo(ByVal cmb As ComboBox)
        SetGaki(cmb, True)
    End Sub

    Private Sub SetGaki(ByVal cmb As ComboBox, ByVal withYear As Boolean)
        Dim items As New List(Of KeyValuePair(Of String, String))
        ' The terms shown depend on the teacher's term system, Gakisei.
        For Each g As ComSys.SY_GAKI In SY.L_SY_GAKI.FindList(D_TC_INFO.Gakisei)
            items.Add(New KeyValuePair(Of String, String)(g.Gaki.ToString, g.NmGaki))
        Next
        If withYear Then
            Dim y As ComSys.SY_GAKI = SY.L_SY_GAKI.FindData(D_TC_INFO.Gakisei, 9)
            ' If the system master has no row for term 9 in this term system, the label falls back
            ' to "学年".
            items.Add(New KeyValuePair(Of String, String)("9", If(y.Gaki = 9, y.NmGaki, "学年")))
        End If
        SetCombo(cmb, items)
    End Sub

    ''' <summary>
    ''' 値と表示の組をコンボに入れる（SelectedValue が値になる）
    ''' </summary>
    Friend Shared Sub SetCombo(ByVal cmb As ComboBox, ByVal items As List(Of KeyValuePair(Of String, String)))
        ' DataSource is cleared first because Items.Clear cannot be used while a combo is bound.
        cmb.DataSource = Nothing
        cmb.Items.Clear()
        cmb.DisplayMember = "Value"
        ' The members are set before binding, so the new list is shown by Value and selected by
        ' Key.
        cmb.ValueMember = "Key"
        cmb.DataSource = items
    End Sub

    ''' <summary>
    ''' ミニテストの単元とその観点を、学期・種類・教科で消す（M_TANGEN_MINI、M_KANTEN_MINI）。一覧からも除く。
    ''' </summary>
    Public Sub DeleteM_TANGEN_MINI(ByVal DB As clsDB, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer)
        For Each t As TC_TANGEN_MINI In L_TC_TANGEN_MINI.FindList(Nen, Gaki, MiniKbn, SubjectCd)
            For Each k As TC_KANTEN_MINI In L_TC_KANTEN_MINI.FindList(MiniKbn, t.TangenCd)
                ' Each viewpoint is flagged and saved before its unit, and each row is saved at
                ' once rather than in one batch.
                k.DelFlg = 1
                k.Save(DB)
                ' Removing the rows from the in-memory lists keeps later lookups from finding
                ' them.
                L_TC_KANTEN_MINI.LIST.Remove(k)
            Next
            t.DelFlg = 1
            t.Save(DB)
            L_TC_TANGEN_MINI.LIST.Remove(t)
        Next
    End Sub

End Class
