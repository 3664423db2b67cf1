''' <summary>
''' システムマスタのまとめ（G_SY）。生成時に接続中のデータベースから全マスタを読む
''' </summary>
Public Class SY
    ''' <summary>
    ''' Each list below is built from DB in the order written; if any of those constructors throws,
    ''' the exception leaves New, so no partly loaded SY reaches the caller.
    ''' </summary>
    Public Property L_SY_SUBJECT As LIST_SY_SUBJECT
    Public Property L_SY_GAKI As LIST_SY_GAKI
    Public Property L_SY_KANTEN As LIST_SY_KANTEN
    Public Property L_SY_GRAPH_COLOR As LIST_SY_GRAPH_COLOR
    Public Property L_SY_MIMAMORI_TAG As LIST_SY_MIMAMORI_TAG
    Public Property L_SY_CLASS_SENKA As LIST_SY_CLASS_SENKA
    Public Property L_SY_JUNKYO As LIST_SY_JUNKYO
    Public Property L_SY_MINI As LIST_SY_MINI
    Public Property L_SY_LOGIN As LIST_SY_LOGIN

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        L_SY_SUBJECT = New LIST_SY_SUBJECT(DB)
        L_SY_GAKI = New LIST_SY_GAKI(DB)
        L_SY_KANTEN = New LIST_SY_KANTEN(DB)
        L_SY_GRAPH_COLOR = New LIST_SY_GRAPH_COLOR(DB)
        L_SY_MIMAMORI_TAG = New LIST_SY_MIMAMORI_TAG(DB)
        L_SY_CLASS_SENKA = New LIST_SY_CLASS_SENKA(DB)
        L_SY_JUNKYO = New LIST_SY_JUNKYO(DB)
        L_SY_MINI = New LIST_SY_MINI(DB)
        L_SY_LOGIN = New LIST_SY_LOGIN(DB)
    End Sub

    ''' <summary>
    ''' ミニテストの種類コンボ：先頭に空欄（SyuruiCd=-1）、続いて種類
    ''' </summary>
    Public Sub SetMiniTestCombo(ByVal cmb As ComboBox)
        ' Clearing first lets the combo be refilled many times without piling up duplicate
        ' entries.
        cmb.Items.Clear()
        ' A SY_MINI made with New keeps SyuruiCd -1 and an empty name, so index 0 shows as a blank
        ' line and stands for no type chosen.
        cmb.Items.Add(New SY_MINI)
        For Each o As SY_MINI In L_SY_MINI.LIST
            cmb.Items.Add(o)
        Next
        ' Index 0 always exists here, because the blank item is added even when L_SY_MINI.LIST has
        ' no rows.
        cmb.SelectedIndex = 0
    End Sub
End Class
