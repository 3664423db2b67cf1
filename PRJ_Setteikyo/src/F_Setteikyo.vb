Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComTeacher

''' <summary>
''' 目標（到達率）の設定：選んだ教科の単元ごとに、目標の到達率（A になる率）とそれによる目標の得点を設定する。
''' 率は単元の学期・教科の全観点（観点 99、テスト区分 1）の M_SAIYO_KANTEN.RitsuA に保存し、
''' 学習到達度シートの目標の得点・目標の到達率（GetTangenInfo の TokutenA / BaseTotatuA）はここから読まれる。
''' </summary>
Public Class F_Setteikyo

    ''' <summary>単元全体（全観点）の率の観点コード</summary>
    Friend Const C_全観点 As Integer = 99
    ''' <summary>テストの率のテスト区分</summary>
    Friend Const C_テスト区分 As Integer = 1
    ''' <summary>率が無いときの A・B の率</summary>
    Friend Const C_RitsuA As Integer = 80
    ''' <summary>
    ''' Used only when SetRitsuA creates a new row. An existing B rate is kept.
    ''' </summary>
    Friend Const C_RitsuB As Integer = 50

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 教科の単元を一覧に出す（単元名、学期、配点合計、目標の到達率、目標の得点）
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        ' The grid is cleared first, so it stays empty when no teacher grade data is loaded.
        grdTangen.Rows.Clear()
        If C_TCN Is Nothing Then Exit Sub
        ' Each row's Tag holds its unit, which the edit handler needs to know the row's term.
        For Each tp As TC_TANGEN In C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, clsGlobal.G_SubjectCd)
            ' The rate is stored per term and subject, so every unit of one term shows the same
            ' rate.
            Dim intRitsu As Integer = GetRitsuA(tp.Gaki)
            Dim idx As Integer = grdTangen.Rows.Add(tp.TangenNm, tp.Gaki, tp.BaseHaitenGoukei, intRitsu, TokutenA(tp.BaseHaitenGoukei, intRitsu))
            grdTangen.Rows(idx).Tag = tp
        Next
    End Sub

    ''' <summary>学期・教科の目標の到達率（無ければ C_RitsuA）</summary>
    Friend Function GetRitsuA(ByVal Gaki As Integer) As Integer
        ' Key: term, current subject, test type 1, viewpoint 99.
        Dim sk As TC_SAIYOKANTEN = C_TCN.L_TC_SAIYOKANTEN.FindData(Gaki, clsGlobal.G_SubjectCd, C_テスト区分, C_全観点)
        ' An empty TeacherId is taken to mean no stored row. A rate of 0 or below also falls back
        ' to 80.
        If String.IsNullOrEmpty(sk.TeacherId) OrElse sk.RitsuA <= 0 Then Return C_RitsuA
        Return CInt(sk.RitsuA)
    End Function

    ''' <summary>目標の得点 = 配点 × 率 ÷ 100（切り上げ）</summary>
    Friend Shared Function TokutenA(ByVal Haiten As Integer, ByVal Ritsu As Integer) As Integer
        ' Decimal division, rounded up. For example, 95 × 80 / 100 = 76, and 97 × 80 / 100 = 77.6
        ' becomes 78.
        Return CInt(Math.Ceiling(Haiten * Ritsu / 100D))
    End Function

    ''' <summary>
    ''' 目標の到達率を変えた：1～100 の整数なら同じ学期の行の率と目標の得点をそろえ、一覧（C_TCN）に入れる。それ以外は元に戻す
    ''' </summary>
    Private Sub grdTangen_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdTangen.CellValueChanged
        ' Skips while _LoadFlag is set, which the loop below uses too, and skips header and
        ' non-rate cells.
        If _LoadFlag OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> colRitsuA.Index Then Exit Sub
        Dim tp As TC_TANGEN = CType(grdTangen.Rows(e.RowIndex).Tag, TC_TANGEN)
        If tp Is Nothing Then Exit Sub
        Dim intRitsu As Integer
        ' Text that is not a whole number from 1 to 100 is not stored. The shown rate returns to
        ' the stored value, or to 80.
        If Not Integer.TryParse(CStr(grdTangen.Rows(e.RowIndex).Cells(colRitsuA.Index).Value), intRitsu) OrElse intRitsu < 1 OrElse intRitsu > 100 Then
            intRitsu = GetRitsuA(tp.Gaki)
        Else
            SetRitsuA(tp.Gaki, intRitsu)
        End If
        ' _LoadFlag stops the cell writes below from running this handler again. Finally clears it
        ' even after an error.
        _LoadFlag = True
        Try
            For Each row As DataGridViewRow In grdTangen.Rows
                ' All rows of the same term get the new rate, since there is only one rate per
                ' term.
                If CType(row.Tag, TC_TANGEN).Gaki <> tp.Gaki Then Continue For
                row.Cells(colRitsuA.Index).Value = intRitsu
                ' The target score is recomputed from each row's own total points.
                row.Cells(colTokutenA.Index).Value = TokutenA(CInt(row.Cells(colHaiten.Index).Value), intRitsu)
            Next
        Finally
            _LoadFlag = False
        End Try
    End Sub

    ''' <summary>学期・教科の目標の到達率を一覧（C_TCN.L_TC_SAIYOKANTEN）に入れる（B の率は今の値、無ければ C_RitsuB）</summary>
    Friend Sub SetRitsuA(ByVal Gaki As Integer, ByVal Ritsu As Integer)
        Dim sk As TC_SAIYOKANTEN = C_TCN.L_TC_SAIYOKANTEN.FindData(Gaki, clsGlobal.G_SubjectCd, C_テスト区分, C_全観点)
        ' With no stored row, the keys and the default B rate are filled in before the A rate is
        ' set.
        If String.IsNullOrEmpty(sk.TeacherId) Then
            sk.TeacherId = clsGlobal.G_TeacherId
            sk.Nen = clsGlobal.G_Nen
            sk.Gaki = Gaki
            sk.SubjectCd = clsGlobal.G_SubjectCd
            sk.TestKbn = C_テスト区分
            sk.KantenCd = C_全観点
            sk.RitsuB = C_RitsuB
        End If
        sk.RitsuA = Ritsu
        C_TCN.L_TC_SAIYOKANTEN.SetData(sk, True, False)
    End Sub

    ''' <summary>戻る：設定した率を M_SAIYO_KANTEN に保存する</summary>
    Protected Overrides Function OnCloseButton() As Boolean
        ' EndEdit commits a cell still being edited, so its change handler runs before the save.
        grdTangen.EndEdit()
        ' With nothing loaded there is nothing to save, and the form just closes.
        If C_TCN Is Nothing Then Return True
        G_DB.Connect()
        Try
            G_DB.BeginTransaction()
            Try
                ' All changed rate rows are written in one transaction. A failure is rolled back
                ' and rethrown, so close is not reported.
                C_TCN.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN(G_DB)
                G_DB.Commit()
            Catch
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
        Return True
    End Function

End Class
