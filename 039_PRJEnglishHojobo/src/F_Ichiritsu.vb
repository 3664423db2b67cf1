''' <summary>
''' A dialog form that collects two integer thresholds, A and B, in one data row of a FarPoint
''' Spread grid, and publishes them through RitsuA and RitsuB. On load, ProcInit configures the grid
''' and fills the row below the title with 80 and 40. When OK is pressed, OnOkButton calls
''' ProcExecute, which validates every data row before parsing the first one into the backing
''' fields. Until a successful OK, both properties keep their initial value of -1.
''' </summary>
Public Class F_Ichiritsu
    Inherits ComControl.ComHimaSubFormA

#Region "メンバー"
    ' 評価基準
    Private _RitsuA As Integer = -1
    ''' <summary>
    ''' Returns -1 until ProcExecute has passed validation and parsed the grid.
    ''' </summary>
    Public ReadOnly Property RitsuA As Integer
        Get
            Return _RitsuA
        End Get
    End Property

    Private _RitsuB As Integer = -1
    Public ReadOnly Property RitsuB As Integer
        Get
            Return _RitsuB
        End Get
    End Property

    ''' <summary>
    ''' True only while the Load handler runs; the Finally block clears it even if ProcInit throws.
    ''' </summary>
    Private _LoadFlg As Boolean = False

    ' タイトル行
    Private ROW_Title As Integer = 0
#End Region

#Region "定数"
    ' Ａ
    Private ReadOnly POS_RitsuA As Integer = 0
    ' Ｂ
    Private ReadOnly POS_RitsuB As Integer = 1
#End Region

#Region "コンストラクタ"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
#End Region

#Region "テスト用領域"
    Private Property FX_TEST As Object
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' ProcInit must run from Load, after InitializeComponent has created the grid in the
    ''' constructor.
    ''' </summary>
    Private Sub F_Setteiritsu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try

            _LoadFlg = True

            ' 初期処理
            ProcInit()

        Finally

            _LoadFlg = False

        End Try

    End Sub
#End Region

#Region "OKボタン押下処理"
    Protected Overrides Function OnOkButton() As Boolean

        ' Returns False when any check fails, and in that case RitsuA and RitsuB are left
        ' unchanged.
        Return ProcExecute()

    End Function
#End Region

#Region "ロジック"

#Region "入力チェック関連"
    ''' <summary> 入力チェック（更新前）</summary>
    Private Function checkInputExecute() As Boolean

        ' 入力チェック

        For intRowLp As Integer = ROW_Title + 1 To Me.FpSpread1_Sheet1.RowCount - 1

            ' 設定位置の取得
            Dim intPosRitsuA As Integer = POS_RitsuA
            Dim intPosRitsuB As Integer = POS_RitsuB

            ' A is checked before B in each row, so at most one message is shown. Focus moves to
            ' the first offending cell and the loop stops there.
            If Not checkRitsuA(intRowLp) Then

                ' 失敗時にスプレッドにフォーカスを当てる

                Me.FpSpread1_Sheet1.SetActiveCell(intRowLp, intPosRitsuA)
                Me.FpSpread1.Focus()

                Return False

            End If

            If Not checkRitsuB(intRowLp) Then

                ' 失敗時にスプレッドにフォーカスを当てる

                Me.FpSpread1_Sheet1.SetActiveCell(intRowLp, intPosRitsuB)
                Me.FpSpread1.Focus()

                Return False

            End If

        Next

        Return True
    End Function

    ''' <summary> 評価基準Ａのチェック </summary>
    Private Function checkRitsuA(ByVal intRow As Integer) As Boolean

        ' 設定位置の取得
        Dim intPosRitsuA As Integer = POS_RitsuA
        Dim intPosRitsuB As Integer = POS_RitsuB

        ' 未入力
        Dim strRitsuA As String = Me.FpSpread1_Sheet1.Cells.Item(intRow, intPosRitsuA).Text
        If String.IsNullOrEmpty(strRitsuA) Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID._0001, "評価基準Ａ")
            Return False
        End If

        Dim strRitsuB As String = Me.FpSpread1_Sheet1.Cells.Item(intRow, intPosRitsuB).Text
        ' If B is empty, the comparison is skipped and the empty B is reported next by
        ' checkRitsuB.
        If Not String.IsNullOrEmpty(strRitsuB) Then
            ' Enforces A >= B. For example, A=80 and B=40 passes, A=40 and B=40 passes, and A=30
            ' and B=40 fails with message _0241.
            If CInt(strRitsuA) < CInt(strRitsuB) Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID._0241, "評価基準Ａ", "Ｂ")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary> 評価基準Ｂのチェック </summary>
    Private Function checkRitsuB(ByVal intRow As Integer) As Boolean

        ' 設定位置の取得
        Dim intPosRitsuB As Integer = POS_RitsuB

        ' 未入力
        Dim strRitsuB As String = Me.FpSpread1_Sheet1.Cells.Item(intRow, intPosRitsuB).Text
        If String.IsNullOrEmpty(strRitsuB) Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID._0001, "評価基準Ｂ")
            Return False
        End If

        Return True
    End Function

#End Region

#Region "初期化処理"
    Private Sub ProcInit()

        ' スプレッドの再設定
        ResetSpread()

        ' 設定位置の取得
        Dim intPosRitsuA As Integer = POS_RitsuA
        Dim intPosRitsuB As Integer = POS_RitsuB

        ' 1行目の初期値設定
        Me.FpSpread1_Sheet1.Cells.Item(ROW_Title + 1, intPosRitsuA).Value = 80
        Me.FpSpread1_Sheet1.Cells.Item(ROW_Title + 1, intPosRitsuB).Value = 40

        ' 保存時色指定
        Me.FpSpread1.CustomSaveBackColorAll()

        ' 先頭セルの設定
        Me.FpSpread1_Sheet1.SetActiveCell(ROW_Title + 1, intPosRitsuA)

    End Sub
#End Region

#Region "OK処理"
    Private Function ProcExecute() As Boolean

        ' 入力エラーがある場合
        If Not checkInputExecute() Then
            Return False
        End If

        ' 設定位置の取得
        Dim intPosRitsuA As Integer = POS_RitsuA
        Dim intPosRitsuB As Integer = POS_RitsuB

        ' Only the first data row is read, and only after checkInputExecute has confirmed that
        ' every row is non-empty and A >= B.
        _RitsuA = CInt(Me.FpSpread1_Sheet1.Cells.Item(ROW_Title + 1, intPosRitsuA).Text)
        _RitsuB = CInt(Me.FpSpread1_Sheet1.Cells.Item(ROW_Title + 1, intPosRitsuB).Text)

        Return True

    End Function
#End Region

#Region "実行ボタンクリック 補助メソッド"
    ''' <summary> スプレッドの再設定 </summary>
    Private Sub ResetSpread()

        ' -----------------------------------------------
        ' フォーカス反映を設定
        '	FocusRendererプロパティ：フォーカスセル表示を設定
        ' -----------------------------------------------
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread1.InterfaceRenderer = Nothing
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        ' Cells stay in edit mode, so typed values appear immediately in the Text that the checks
        ' read.
        Me.FpSpread1.EditModePermanent = True
        ' -----------------------------------------------
        ' カスタムキー動作設定
        ' -----------------------------------------------
        Me.FpSpread1.CustomEnterKey()
        Me.FpSpread1.CustomTabKey()
        Me.FpSpread1.CustomCursorKey()

    End Sub
#End Region

#End Region

End Class
