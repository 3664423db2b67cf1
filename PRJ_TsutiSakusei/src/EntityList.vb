''' <summary>
''' 学年の通知票の項目の一覧
''' </summary>
Public Class EntityList
    Inherits List(Of Entity)

    ''' <summary>図形名が SubName の項目（無ければ Nothing）</summary>
    Public Function FindBySubName(ByVal SubName As String) As Entity
        Return Me.FirstOrDefault(Function(x) x.SubName = SubName)
    End Function

    ''' <summary>
    ''' 学期 Gaki に印刷する、図形 LinkName の項目のうち Fields のどれかの欄を持ち（Nothing は問わない）、
    ''' 教科が SubjectCd の（0 はどの教科でも）最初の項目
    ''' </summary>
    Public Function FindLinkItem(ByVal Gaki As Integer, ByVal LinkName As String, ByVal Fields() As String, ByVal SubjectCd As Integer) As Entity
        Return Me.FirstOrDefault(Function(x) x.LinkName = LinkName AndAlso
                                     (x.Gaki.Count = 0 OrElse x.Gaki.Contains(Gaki)) AndAlso
                                     (Fields Is Nothing OrElse x.HasField(Fields)) AndAlso
                                     (SubjectCd = 0 OrElse x.SubjectCd = 0 OrElse x.SubjectCd = SubjectCd))
    End Function

    ''' <summary>学期 Gaki に印刷する、図形 LinkName の連番 RenNo の欄を持つ項目（予備項目）</summary>
    Public Function FindLinkItem(ByVal Gaki As Integer, ByVal LinkName As String, ByVal RenNo As Integer) As Entity
        Return FindLinkItem(Gaki, LinkName, {CStr(RenNo)}, 0)
    End Function
End Class

''' <summary>
''' 入力中の児童と項目（プレビューと入力部品が共に見る）
''' </summary>
Public Class TsutiManager
    ''' <summary>入力中の児童</summary>
    Public Property P_JD_BASE As ComClass.JD_BASE
    ''' <summary>入力中の図形</summary>
    Public Property 対象図形 As String = String.Empty
    ''' <summary>入力中の欄（Nothing は項目のすべて）</summary>
    Public Property 対象フィールド As String()
    ''' <summary>入力中の予備項目の連番</summary>
    Public Property 対象連番 As Integer
    ''' <summary>プレビュー表示中</summary>
    Public Property Preview As Boolean
End Class
