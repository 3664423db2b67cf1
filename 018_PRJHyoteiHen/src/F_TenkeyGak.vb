' Writes the caption of a clicked button into the active cell of one of two spreads owned by a
' parent F_HyoteiHen form, while staying on top of that form. The parent form and both spreads are
' handed in through properties, and SetStartPosition places the window next to a given form's
' close button. Each value button goes through SetOyaHyokaEx or SetOyaHyoteiEx. These pick the
' active spread, skip locked cells, write only in their own column, flag the parent through
' TenkeySet1 or TenkeySet2, and then advance the active cell.
Imports ComControl.Win32API.FuncCommon
Imports ComControl.Win32API.FuncKeybd
Imports ComControl.Win32API.FuncMouse

Public Class F_TenkeyGak

    ''' <summary>
    ''' Parent form and its two spreads. All three must be assigned through the properties before
    ''' any value button is clicked, because the entry methods use them without a Nothing check.
    ''' </summary>
    Private WithEvents _OyaForm As F_HyoteiHen = Nothing
    Private WithEvents _OyaFpSpread1 As ComSpread.ComSpread = Nothing
    Private WithEvents _OyaFpSpread2 As ComSpread.ComSpread = Nothing

    Public Property OyaForm As F_HyoteiHen
        Get
            Return _OyaForm
        End Get
        Set(ByVal value As F_HyoteiHen)
            _OyaForm = value
        End Set
    End Property

    Public Property OyaFpSpread1 As ComSpread.ComSpread
        Get
            Return _OyaFpSpread1
        End Get
        Set(ByVal value As ComSpread.ComSpread)
            _OyaFpSpread1 = value
        End Set
    End Property

    Public Property OyaFpSpread2 As ComSpread.ComSpread
        Get
            Return _OyaFpSpread2
        End Get
        Set(ByVal value As ComSpread.ComSpread)
            _OyaFpSpread2 = value
        End Set
    End Property

    ''' <summary>
    ''' True only while ProcInit runs inside the Load handler. The Finally block clears it even when
    ''' ProcInit throws.
    ''' </summary>
    Dim _LoadFlg As Boolean = False

    ''' <summary>
    ''' Row and column indexes of the spread layout. The entry methods compare the active column
    ''' only with COL_Hyoka (5) and COL_Hyotei (6). COL_Hyoka1 to COL_Hyoka3 share indexes 2 to 4
    ''' with COL_TestRitsu to COL_HojoHyoka.
    ''' </summary>
    Private ReadOnly ROW_TITLE1 As Integer = 0
    Private ReadOnly ROW_TITLE2 As Integer = 1
    Private ReadOnly COL_SubjectNm As Integer = 0
    Private ReadOnly COL_KantenNm As Integer = 1
    Private ReadOnly COL_TestRitsu As Integer = 2
    Private ReadOnly COL_TestHyoka As Integer = 3
    Private ReadOnly COL_HojoHyoka As Integer = 4
    Private ReadOnly COL_Hyoka As Integer = 5
    Private ReadOnly COL_Hyotei As Integer = 6
    Private ReadOnly COL_Hyoka1 As Integer = 2
    Private ReadOnly COL_Hyoka2 As Integer = 3
    Private ReadOnly COL_Hyoka3 As Integer = 4

    Private Sub ComTenkeyTest_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            _LoadFlg = True
            ProcInit()
        Finally
            _LoadFlg = False
        End Try
    End Sub

    Private Sub btnHyoka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHyokaA.Click, _
                                                                                            btnHyokaB.Click, _
                                                                                            btnHyokaC.Click

        ' The button's caption is the value stored, so changing a caption changes what gets
        ' written into the spread.
        Dim Btn1 As ComControl.ComButton = CType(sender, ComControl.ComButton)

        SetOyaHyokaEx(Btn1.Text)

    End Sub

    Private Sub btnHyotei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHyotei1.Click, _
                                                                                             btnHyotei2.Click, _
                                                                                             btnHyotei3.Click

        Dim Btn1 As ComControl.ComButton = CType(sender, ComControl.ComButton)

        SetOyaHyoteiEx(Btn1.Text)

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub ProcInit()

        ' Keeps this window above the parent form so the buttons stay reachable while the user
        ' works in its spreads.
        Me.TopMost = True

    End Sub

    Private Sub SetOyaHyokaEx(ByVal Value As String)

        Dim fpSpreadTmp As ComSpread.ComSpread = Nothing
        Dim intCol As Integer
        Dim intRow As Integer

        ' Select Case True takes the first spread whose Activate is True, so spread 1 wins if both
        ' report active.
        Select Case True
            Case (_OyaFpSpread1.Activate)
                fpSpreadTmp = _OyaFpSpread1
            Case (_OyaFpSpread2.Activate)
                fpSpreadTmp = _OyaFpSpread2
        End Select

        intRow = fpSpreadTmp.ActiveSheet.ActiveRowIndex
        intCol = fpSpreadTmp.ActiveSheet.ActiveColumnIndex

        ' A locked cell is left untouched and focus is not moved.
        If fpSpreadTmp.ActiveSheet.Cells(intRow, intCol).Locked = True Then
            Exit Sub
        Else
            ' Outside the Hyoka column nothing is written. Focusing the parent form before the
            ' spread hands keyboard focus back from this window.
            If intCol <> COL_Hyoka Then
                '２行目以降 選択会以外ならオヤのフォーカスを戻す
                _OyaForm.Focus()
                fpSpreadTmp.Focus()
            Else
                '評価入力
                fpSpreadTmp.SetValue(intRow, intCol, Value)

                ' The identity check decides which parent flag records that a value came from
                ' here. Any spread other than spread 1 is treated as spread 2.
                If fpSpreadTmp Is _OyaFpSpread1 Then
                    _OyaForm.TenkeySet1 = True
                Else
                    _OyaForm.TenkeySet2 = True
                End If

                ' Focus returns to the spread before the move, so the next cell becomes active
                ' there, using the spread's own EnterKeyAction as the direction.
                fpSpreadTmp.Focus()
                'アクティブセル移動
                fpSpreadTmp.CustomSetNextCell(fpSpreadTmp.EnterKeyAction, intRow, intCol, True, True)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as SetOyaHyokaEx, but it writes only into COL_Hyotei (6).
    ''' </summary>
    Private Sub SetOyaHyoteiEx(ByVal Value As String)

        Dim fpSpreadTmp As ComSpread.ComSpread = Nothing
        Dim intCol As Integer
        Dim intRow As Integer

        Select Case True
            Case (_OyaFpSpread1.Activate)
                fpSpreadTmp = _OyaFpSpread1
            Case (_OyaFpSpread2.Activate)
                fpSpreadTmp = _OyaFpSpread2
        End Select

        intRow = fpSpreadTmp.ActiveSheet.ActiveRowIndex
        intCol = fpSpreadTmp.ActiveSheet.ActiveColumnIndex

        If fpSpreadTmp.ActiveSheet.Cells(intRow, intCol).Locked = True Then
            Exit Sub
        Else
            If intCol <> COL_Hyotei Then
                '２行目以降 選択会以外ならオヤのフォーカスを戻す
                _OyaForm.Focus()
                fpSpreadTmp.Focus()
            Else
                '評定入力
                fpSpreadTmp.SetValue(intRow, intCol, Value)

                If fpSpreadTmp Is _OyaFpSpread1 Then
                    _OyaForm.TenkeySet1 = True
                Else
                    _OyaForm.TenkeySet2 = True
                End If

                fpSpreadTmp.Focus()
                'アクティブセル移動
                fpSpreadTmp.CustomSetNextCell(fpSpreadTmp.EnterKeyAction, intRow, intCol, True, True)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Anchors this window's right edge at the primary screen's working-area width and its top 10
    ''' pixels below the close button of objFrm. Example: a working width of 1920, a form width of
    ''' 300, and a button at screen Y 40 with height 30 give Left 1620 and Top 80. Manual is set so
    ''' the form keeps these coordinates instead of a default placement.
    ''' </summary>
    Public Sub SetStartPosition(ByVal objFrm As ComControl.ComHimaFormB)

        '基本設定 出力位置
        Dim pControlLoc As Point = objFrm.btnClose.PointToScreen(New Point(0, 0))

        Me.StartPosition = FormStartPosition.Manual
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width)
        Me.Top = pControlLoc.Y + objFrm.btnClose.Height + 10

    End Sub


End Class
