''' <summary>ページの共通項目</summary>
Public Class PageBase
    ''' <summary>出力区分</summary>
    Public Property Report As EnumReport = EnumReport.Report
End Class

''' <summary>学期ごとの評価の設定</summary>
Public Class DetailGakki
    ''' <summary>段階数（EnumDankaiType.関数 は関数）</summary>
    Public Property Dankai As Integer = 3
    ''' <summary>2列表示の割り当て</summary>
    Public Property Retsu2Type As Enum2RetsuType = Enum2RetsuType.Retsu2_5x1_ABC
    ''' <summary>評価の記号（1～5：低い順）</summary>
    Public Property HyokaKigo As String() = {"", "", "", "", "", ""}
End Class

''' <summary>評定の基本設定</summary>
Public Class HeaderKihon
    ''' <summary>評定の段階数</summary>
    Public Property HyoteiDankai As Integer = 3
End Class

''' <summary>学習の様子の設定</summary>
Public Class GakusyuYosu
    Public Property HeaderKihon As New HeaderKihon
    ''' <summary>学期(1～9)ごとの評価の設定</summary>
    Public Property DetailGakki As DetailGakki() = Enumerable.Range(0, 10).Select(Function(i) New DetailGakki).ToArray
    ''' <summary>
    ''' Filled by TsutiXml.Kigo from the comma-separated HyoteiKigo attribute, items 1 to 5 in
    ''' order; items that are missing stay empty.
    ''' </summary>
    Public Property HyoteiKigo1 As String = String.Empty
    Public Property HyoteiKigo2 As String = String.Empty
    Public Property HyoteiKigo3 As String = String.Empty
    Public Property HyoteiKigo4 As String = String.Empty
    Public Property HyoteiKigo5 As String = String.Empty
End Class

''' <summary>学習のページ</summary>
Public Class PageGakusyu
    Inherits PageBase
    Public Property GakusyuYosu As New GakusyuYosu
    ''' <summary>学期(1～9)ごとの評価の列</summary>
    Public Property GakusyuRetsuSu As EnumRetsuType() = Enumerable.Repeat(EnumRetsuType._３段階, 10).ToArray
End Class

''' <summary>学年の通知票のページ</summary>
Public Class Page
    ''' <summary>
    ''' Every page starts with Report set to Report, so a page that the layout XML does not mention
    ''' is still output.
    ''' </summary>
    Public Property HYOSHI As New PageBase
    Public Property GAKUSYU As New PageGakusyu
    Public Property SEIKATSU As New PageBase
    Public Property SYURYOSYO As New PageBase
End Class

''' <summary>学年(1～6)ごとのページ</summary>
Public Class PageList
    ''' <summary>
    ''' There are seven slots so that grades 1 to 6 index directly and slot 0 is unused; all slots
    ''' are created up front, so Item never returns Nothing for 0 to 6.
    ''' </summary>
    Private ReadOnly _Pages As Page() = Enumerable.Range(0, 7).Select(Function(i) New Page).ToArray

    Default Public ReadOnly Property Item(ByVal Nen As Integer) As Page
        Get
            ' There is no range check, so a grade outside 0 to 6 throws IndexOutOfRangeException
            ' from the array.
            Return _Pages(Nen)
        End Get
    End Property

    ''' <summary>
    ''' 読み込んだ既定値を学年 Nen に合わせる（出力しないページの学期は1学期の設定を使う）
    ''' </summary>
    Public Sub ModifyDefaultData(ByVal IsPreview As Boolean, ByVal Nen As Integer)
        Dim g As PageGakusyu = _Pages(Nen).GAKUSYU
        ' Term 0 is left untouched; for example, a layout with Report 0 and term 1 at 4 stages
        ' gives each of terms 2 to 9 the 4-stage column.
        If g.Report = EnumReport.None Then
            For i As Integer = 2 To 9
                g.GakusyuRetsuSu(i) = g.GakusyuRetsuSu(1)
                ' This copies the reference, so slots 1 to 9 then share one DetailGakki object,
                ' and editing one term's settings afterwards changes all of them.
                g.GakusyuYosu.DetailGakki(i) = g.GakusyuYosu.DetailGakki(1)
            Next
        End If
    End Sub
End Class

''' <summary>学校種別（グループ）の設定</summary>
Public Class GroupSystem
    ''' <summary>通知票（書式）名</summary>
    Public Property TsutiName As String = String.Empty
    ''' <summary>1:学年・学期ごとに別の書式を使うグループ</summary>
    Public Property IsGroup As Integer = 0
    ''' <summary>グループのメンバーの書式名（タブ区切り、学期×6学年）</summary>
    Public Property Children As String = String.Empty
End Class

''' <summary>グループの情報</summary>
Public Class GroupInfo
    Public Property SYSTEM As New GroupSystem
End Class
