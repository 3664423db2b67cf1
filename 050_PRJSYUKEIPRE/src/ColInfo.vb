''' <summary>
''' 集計表の1列分の情報（列の種類、属する単元・観点、グループの幅と先頭）。
''' ProcSearch で各列の Tag に置き、列の処理はそこから読み戻す。
''' </summary>
Public Class ColInfo

    ''' <summary>列の種類</summary>
    Public Enum Enum列種類
        単元観点
        合計
        到達率
        評価
        学期観点
        学期合計
        学期到達率
        学期評価
    End Enum

    ''' <summary>列の種類</summary>
    Public Property ColType As Enum列種類
    ''' <summary>列のグループ（観点列＋合計・到達率・評価）の列数</summary>
    Public Property ColSpan As Integer
    ''' <summary>グループの先頭列のとき True</summary>
    Public Property Break As Boolean
    ''' <summary>グループの先頭列の、列一覧での位置</summary>
    Public Property StartIndex As Integer
    ''' <summary>シート上の列番号</summary>
    Public Property ColIndex As Integer
    ''' <summary>単元（学期の列は Nothing）</summary>
    Public Property TC_TANGEN As ComTeacher.TC_TANGEN
    ''' <summary>観点（合計・到達率・評価の列は Nothing）</summary>
    Public Property TC_KANTEN As ComTeacher.TC_KANTEN
    ''' <summary>観点のマスタ（合計・到達率・評価の列は Nothing）</summary>
    Public Property SY_KANTEN As ComSys.SY_KANTEN

End Class
