''' <summary>
''' クラス別得点集計表の1クラス分（R_TokutenClass9 の SubReport）：見出しと児童ごとの得点9列。
''' DataSource は F_TOKUTENCLASS.ProcPrint が作るクラスの表、PrintInfo はその列の見出し（画面の列 3～11、隠れた列も空で含む）。
''' </summary>
Partial Public Class R_TokutenClassMeisai9

    ''' <summary>各列の見出し（観点名・配点・平均・種別）。列 i は Tokuten(i+1)</summary>
    Public Property PrintInfo As List(Of F_TOKUTENCLASS.PrintHeaderInfo)

    ''' <summary>グループヘッダ（クラス名と見出し）の高さ</summary>
    Public ReadOnly Property GroupHeaderHeight As Single
        Get
            Return GroupHeader1.Height
        End Get
    End Property

    ''' <summary>明細（児童1人）の高さ</summary>
    Public ReadOnly Property DetailHeight As Single
        Get
            Return Detail.Height
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run before any Format event, because the handler looks controls up
    ''' by name.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Because hidden columns are present as empty entries, list index i-1 stays aligned with
    ''' Tokuten i, and hidden columns get empty headings instead of their bound values.
    ''' </summary>
    Private Sub GroupHeader1_Format(sender As Object, e As EventArgs) Handles GroupHeader1.Format
        R_TokutenClassLayout.SetHeader(GroupHeader1, Detail, SLOT_COUNT, PrintInfo)
    End Sub

End Class
