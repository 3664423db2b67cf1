''' <summary>
''' A print/Excel-output settings dialog that remembers each teacher's paper size and scale per form
''' and subject in a print-default record, and in print mode prints an attached spread sheet through
''' a preview dialog. ShowDialog picks the path from _ExecMode: print mode first checks for a usable
''' printer, then after OK saves the settings through ProcExecute and, for the list layout, calls
''' PrintSpread. ProcInit runs on Load; it restores saved values and sums the spread's visible size
''' into TotalWidth and TotalHeight, so FpSpread, 学年 and 性別 must be set before the form loads.
''' PrintSpread works out a zoom, removes cell borders that fall on page edges, prints, and then
''' puts those borders back using the positions recorded in a BORDER_POS list.
''' </summary>
Public Class F_PrintSettei

    Inherits ComControl.ComMelvoraSubFormA

    Public Event RequestHeaderFooterString(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' True only while ProcInit runs inside Form_Load; the Finally block resets it even if ProcInit
    ''' throws.
    ''' </summary>
    Private _LoadFlg As Boolean = False
    ''' <summary>
    ''' Not set before showing, this keeps the enum's first value, 印刷, so the print path is the
    ''' default.
    ''' </summary>
    Private _ExecMode As F_PrintSettei.起動モード
    ''' <summary>
    ''' -1 means no fit-to-page scale has been computed yet. PrintSpread overwrites it, and from
    ''' then on PrintScale returns it instead of recomputing.
    ''' </summary>
    Private _Scale As Integer = -1
    ''' <summary>
    ''' Copied from _Title on Load and used as the caption of the print preview window.
    ''' </summary>
    Private _PrintDialogTitle As String = String.Empty
    Private _TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT = Nothing

    Private _Parent As Form = Nothing

    Private Const PAPER_SIZE_A3 As String = "A3"
    Private Const PAPER_SIZE_A4 As String = "A4"
    Private Const PAPER_SIZE_B4 As String = "B4"
    Private Const PAPER_SIZE_B5 As String = "B5"

    ''' <summary>
    ''' Fixed offsets added to PrintLeftMargin and PrintTopMargin in PrintSpread. GetScale also
    ''' subtracts them from the paper size before working out a fit-to-page scale.
    ''' </summary>
    Private Const PRINT_LEFT_MARGIN As Integer = 56
    Private Const PRINT_TOP_MARGIN As Integer = 40

    ''' <summary>
    ''' One cell border side removed before printing: intPos 0 is the right side and 1 is the
    ''' bottom. RewriteLine uses the list to restore each side afterwards.
    ''' </summary>
    Private Structure BORDER_POS
        Dim intRow As Integer
        Dim intCol As Integer
        Dim intPos As Integer
    End Structure

    ''' <summary>
    ''' Decides in ProcInit and ShowDialog whether the dialog prints the spread or only gathers
    ''' options for an Excel export.
    ''' </summary>
    Public Enum 起動モード
        印刷
        Excel
    End Enum

    Public WriteOnly Property ExecMode() As F_PrintSettei.起動モード
        Set(ByVal value As F_PrintSettei.起動モード)
            _ExecMode = value
        End Set
    End Property

    Public Enum Enum印刷種別
        一覧表
        個人カード
    End Enum

    ''' <summary>
    ''' One-based grade. ProcInit selects item 学年 - 1 of cmbNen, which holds six items, so the value
    ''' must be 1 to 6 before Load. ShowDialog writes it back from the selection after OK.
    ''' </summary>
    Public Property 学年() As Integer = 1
    ''' <summary>
    ''' Index into cmbSex's three items (0 to 2), read on Load and written after OK when the
    ''' individual-card layout is chosen.
    ''' </summary>
    Public Property 性別() As Integer = 0
    Public Property 印刷種別() As F_PrintSettei.Enum印刷種別

    ''' <summary>
    ''' タイトルの設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Title() As String
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property
    Private _Title As String = Nothing

    ''' <summary>
    ''' スプレッドシートの合計幅
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TotalWidth() As Integer = 0

    ''' <summary>
    ''' スプレッドシートの合計高さ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TotalHeight() As Integer = 0

    ''' <summary>
    ''' 用紙の上端余白
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TopMargin() As Integer = 0

    ''' <summary>
    ''' 用紙の左端余白
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LeftMargin() As Integer = 0

    ''' <summary>
    ''' 印刷日付より下の上端余白
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PrintTopMargin() As Integer = 0

    ''' <summary>
    ''' 印刷日付より右の左端余白
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PrintLeftMargin() As Integer = 0

    ''' <summary>
    ''' 印刷対象のフォーム名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property FormName() As String = ""

    ''' <summary>
    ''' 印刷時の向き
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Orientation() As FarPoint.Win.Spread.PrintOrientation = FarPoint.Win.Spread.PrintOrientation.Landscape

    ''' <summary>
    ''' 用紙の名称
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PaperName() As String
        Get
            Return cmbPaperSize.Text
        End Get
    End Property

    ''' <summary>
    ''' 用紙の幅
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PaperWidth() As Integer
        Get
            ' These widths and the heights below are passed to the System.Drawing PaperSize
            ' constructor. Any text other than the four listed sizes falls out of the Select and
            ' yields 0.
            Select Case cmbPaperSize.Text
                Case PAPER_SIZE_A3
                    Return 1169
                Case PAPER_SIZE_A4
                    Return 827
                Case PAPER_SIZE_B4
                    Return 1012
                Case PAPER_SIZE_B5
                    Return 717
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 用紙の高さ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PaperHeight() As Integer
        Get
            Select Case cmbPaperSize.Text
                Case PAPER_SIZE_A3
                    Return 1654
                Case PAPER_SIZE_A4
                    Return 1169
                Case PAPER_SIZE_B4
                    Return 1433
                Case PAPER_SIZE_B5
                    Return 1012
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 用紙種別
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PaperKind() As Integer
        Get
            ' Copied into PaperSize.RawKind in PrintSpread. An unlisted paper name returns 0.
            Select Case cmbPaperSize.Text
                Case PAPER_SIZE_A3
                    Return 8
                Case PAPER_SIZE_A4
                    Return 9
                Case PAPER_SIZE_B4
                    Return 12
                Case PAPER_SIZE_B5
                    Return 13
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 用紙に合わせてサイズ調整するかどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsOnePage() As Boolean
        Get
            Return rdbBairitsu2.Checked
        End Get
    End Property

    ''' <summary>
    ''' 印刷時の倍率
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PrintScale() As Double
        Get
            ' With a fixed scale chosen, the spin box value is used as it is. Otherwise
            ' PrintSpread's _Scale is returned, and it is only computed here while _Scale is still
            ' -1.
            If rdbBairitsu1.Checked Then
                Return numScale.Value
            Else
                If _Scale = -1 Then
                    ' Paper height is set against the sheet width and paper width against its
                    ' height, which fits a landscape page. For example, A4 with zero margins and a
                    ' 1000 by 800 sheet gives spg = 1169 / 1000 = 1.169 and spt = 827 / 800 =
                    ' 1.03375. The smaller value wins, so Fix(103.375) returns 103.
                    Dim spg = (PaperHeight - LeftMargin * 2) / TotalWidth
                    Dim spt = (PaperWidth - TopMargin * 2) / TotalHeight
                    If spg < spt Then
                        Return Fix(spg * 100)
                    Else
                        Return Fix(spt * 100)
                    End If
                Else
                    Return _Scale
                End If
            End If
        End Get
    End Property

    Private WithEvents _FpSpread As FarPoint.Win.Spread.FpSpread = Nothing

    ''' <summary>
    ''' 印刷するスプレッドの設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property FpSpread() As FarPoint.Win.Spread.FpSpread
        Set(ByVal value As FarPoint.Win.Spread.FpSpread)
            _FpSpread = value
        End Set
        Get
            Return _FpSpread
        End Get
    End Property

    ''' <summary>
    ''' 印刷ヘッダー文字列の設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property HeaderString() As String = String.Empty

    ''' <summary>
    ''' 印刷フッター文字列の設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property FooterString() As String = String.Empty

    ''' <summary>
    ''' モーダルダイアログボックスを表示します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog() As System.Windows.Forms.DialogResult
        ' Both overloads share this structure, but here ProcExecute runs right after OK and before
        ' the layout is read, so a fit-to-page scale is saved before PrintSpread computes its own
        ' _Scale.
        Select Case _ExecMode
            Case F_PrintSettei.起動モード.印刷
                Using pd As Drawing.Printing.PrintDocument = New Drawing.Printing.PrintDocument()
                    If pd.PrinterSettings Is Nothing Then
                        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.E284_プリンターがインストールされていません)
                        Me.Close()
                        Return Windows.Forms.DialogResult.Cancel
                    Else
                        ' Shows the no-printer message and cancels without opening the dialog when
                        ' the default printer is invalid while at least one printer is installed.
                        If pd.PrinterSettings.IsValid = False AndAlso Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.E284_プリンターがインストールされていません)
                            Me.Close()
                            Return Windows.Forms.DialogResult.Cancel
                        End If
                    End If
                End Using
                ' OnOkButton has already saved the settings once during the dialog, so with OK
                ' they are written a second time here.
                Dim intDia As Windows.Forms.DialogResult = MyBase.ShowDialog
                If intDia = Windows.Forms.DialogResult.OK Then
                    ProcExecute()
                    If rdbKojin.Checked Then
                        印刷種別 = F_PrintSettei.Enum印刷種別.個人カード
                        学年 = cmbNen.SelectedIndex + 1
                        性別 = cmbSex.SelectedIndex
                    Else
                        印刷種別 = F_PrintSettei.Enum印刷種別.一覧表
                        If _FpSpread IsNot Nothing Then
                            Me.PrintSpread()
                        End If
                    End If
                End If
                ' The dialog result is returned unchanged, so callers check for OK and then read
                ' 印刷種別, 学年 and 性別.
                Return intDia

            ' Excel mode skips the printer check and never prints. It only records the chosen
            ' layout and saves the settings.
            Case F_PrintSettei.起動モード.Excel
                Dim intDia As Windows.Forms.DialogResult = MyBase.ShowDialog
                If intDia = Windows.Forms.DialogResult.OK Then
                    If rdbKojin.Checked Then
                        印刷種別 = F_PrintSettei.Enum印刷種別.個人カード
                        学年 = cmbNen.SelectedIndex + 1
                        性別 = cmbSex.SelectedIndex
                    Else
                        印刷種別 = F_PrintSettei.Enum印刷種別.一覧表
                    End If
                    ProcExecute()
                End If
                Return intDia

            Case Else
                Return MyBase.ShowDialog
        End Select
    End Function

    ''' <summary>
    ''' モーダルダイアログボックスを表示します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal Parent As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult
        ' Same as the parameterless overload, except that the dialog is shown owned by Parent and
        ' the save order differs, as the comment further down explains.
        _Parent = Parent
        Select Case _ExecMode
            Case F_PrintSettei.起動モード.印刷
                Using pd As Drawing.Printing.PrintDocument = New Drawing.Printing.PrintDocument()
                    If pd.PrinterSettings Is Nothing Then
                        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.E284_プリンターがインストールされていません)
                        Me.Close()
                        Return Windows.Forms.DialogResult.Cancel
                    Else
                        ' Same printer check as the parameterless overload: cancel only when the
                        ' default printer is invalid and at least one printer is installed.
                        If pd.PrinterSettings.IsValid = False AndAlso Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.E284_プリンターがインストールされていません)
                            Me.Close()
                            Return Windows.Forms.DialogResult.Cancel
                        End If
                    End If
                End Using
                Dim intDia As Windows.Forms.DialogResult = MyBase.ShowDialog(Parent)
                If intDia = Windows.Forms.DialogResult.OK Then
                    If rdbKojin.Checked Then
                        印刷種別 = F_PrintSettei.Enum印刷種別.個人カード
                        学年 = cmbNen.SelectedIndex + 1
                        性別 = cmbSex.SelectedIndex
                    Else
                        印刷種別 = F_PrintSettei.Enum印刷種別.一覧表
                    End If
                    If _FpSpread IsNot Nothing Then
                        ' In this overload a list spread is printed first, so a fit-to-page scale
                        ' saved by ProcExecute is the one PrintSpread settled on. Settings are
                        ' saved only when a spread is set.
                        If 印刷種別 = F_PrintSettei.Enum印刷種別.一覧表 Then
                            Me.PrintSpread()
                        End If
                        ProcExecute()
                    End If
                End If
                Return intDia

            Case F_PrintSettei.起動モード.Excel
                Dim intDia As Windows.Forms.DialogResult = MyBase.ShowDialog(Parent)
                If intDia = Windows.Forms.DialogResult.OK Then
                    If rdbKojin.Checked Then
                        印刷種別 = F_PrintSettei.Enum印刷種別.個人カード
                        学年 = cmbNen.SelectedIndex + 1
                        性別 = cmbSex.SelectedIndex
                    Else
                        印刷種別 = F_PrintSettei.Enum印刷種別.一覧表
                    End If
                    ProcExecute()
                End If
                Return intDia

            Case Else
                Return MyBase.ShowDialog()

        End Select
    End Function

    ''' <summary>
    ''' ProcInit runs with _LoadFlg raised, and _Title is taken at this point, so Title must be set
    ''' before the form is shown.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '================================
        '処理概要：フォームロード処理
        '引数　　：なし
        '戻り値　：なし
        '================================
        Try
            _LoadFlg = True
            _PrintDialogTitle = _Title
            Me.ProcInit()

        Finally
            _LoadFlg = False
        End Try
    End Sub

    Private Sub numScale_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles numScale.Validating
        ' Keeps the manual scale within 1 to 400 percent when the spin box loses focus, so
        ' PrintScale and the saved S03 value stay in that range.
        If CInt(numScale.Value) > 400 Then
            numScale.Value = 400
        ElseIf CInt(numScale.Value) < 1 Then
            numScale.Value = 1
        End If
    End Sub

    Private Sub numScale_SpinUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numScale.SpinUp
        If CInt(numScale.Value) > 400 Then
            numScale.Value = 400
        End If
    End Sub

    Private Sub numScale_SpinDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numScale.SpinDown
        If CInt(numScale.Value) < 1 Then
            numScale.Value = 1
        End If
    End Sub

    ''' <summary>
    ''' On a plain Enter (no Ctrl or Shift) the value is clamped the same way. IsInputKey makes the
    ''' control treat Enter as its own input key.
    ''' </summary>
    Private Sub numScale_xxx(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles numScale.PreviewKeyDown
        If e.KeyCode = Keys.Enter AndAlso e.Control = False AndAlso e.Shift = False Then
            If CInt(numScale.Value) > 400 Then
                numScale.Value = 400
            ElseIf CInt(numScale.Value) < 1 Then
                numScale.Value = 1
            End If
            e.IsInputKey = True
        End If

    End Sub

    ''' <summary>
    ''' ProcExecute either returns True or throws, so this returns True or passes the database
    ''' exception on. The settings are saved as soon as OK is pressed.
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        If ProcExecute() = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The spin box is only editable when the fixed-scale option is selected. With fit-to-page the
    ''' scale is computed instead.
    ''' </summary>
    Private Sub rbtBairitsu1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbBairitsu1.CheckedChanged
        If rdbBairitsu1.Checked = True Then
            numScale.Enabled = True
        Else
            numScale.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The list options panel is only enabled in print mode (Excel mode hides it in ProcInit). The
    ''' individual-card panel is enabled whenever the list layout is not selected.
    ''' </summary>
    Private Sub rdbIchiran_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbIchiran.CheckedChanged
        If rdbIchiran.Checked = True Then
            If _ExecMode = F_PrintSettei.起動モード.印刷 Then
                pnlIchiran.Enabled = True
            End If
            pnlKojinCard.Enabled = False
        Else
            pnlIchiran.Enabled = False
            pnlKojinCard.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Gives the spread's preview window the same size as this dialog and lets it zoom to fit that
    ''' size.
    ''' </summary>
    Private Sub FpSpread_PrintPreviewShowing(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.PrintPreviewShowingEventArgs) Handles _FpSpread.PrintPreviewShowing
        e.PreviewDialog.Height = Me.Height
        e.PreviewDialog.Width = Me.Width
        e.PreviewControl.AutoZoom = True
    End Sub

#Region "独自プロシージャー"

    Private Sub ProcInit()
        '================================
        '処理概要：初期処理
        '引数　　：なし
        '戻り値　：なし
        '================================

        '起動モードによる画面出力項目の切り替え
        Select Case _ExecMode
            ' Excel mode hides the list panel and shrinks the base panel to 124 to close the gap
            ' the hidden panel leaves.
            Case F_PrintSettei.起動モード.印刷
                Me.IconImage = "アイコン_印刷"
                Me.TitleString = "印刷の設定"
            Case F_PrintSettei.起動モード.Excel
                Me.IconImage = "アイコン_Excel出力"
                Me.TitleString = "出力の設定"
                Me.pnlIchiran.Visible = False
                Me.pnlBase.Height = 124
        End Select
        '矢印キー動作方向設定
        Me.ArrangeValue = 5

        cmbPaperSize.Items.Add(PAPER_SIZE_A3)
        cmbPaperSize.Items.Add(PAPER_SIZE_A4)
        cmbPaperSize.Items.Add(PAPER_SIZE_B4)
        cmbPaperSize.Items.Add(PAPER_SIZE_B5)

        ' Index 1 is A4, the default until a saved paper size replaces it below.
        cmbPaperSize.SelectedIndex = 1

        '########## ↓　コンボーボックスの設定　↓ ##########
        cmbNen.Items.Clear()
        For lngNen As Integer = 1 To 6
            cmbNen.Items.Add(lngNen.ToString & "年")
        Next
        ' An out-of-range 学年 or 性別 makes these SelectedIndex assignments throw
        ' ArgumentOutOfRangeException during Load.
        cmbNen.SelectedIndex = 学年 - 1

        cmbSex.Items.Clear()
        cmbSex.Items.Add("全員")
        cmbSex.Items.Add("男子のみ")
        cmbSex.Items.Add("女子のみ")
        cmbSex.SelectedIndex = 性別
        '########## ↑　コンボーボックスの設定　↑ ##########

        pnlIchiran.Enabled = False

        ' The saved record is looked up by the form's Name. S01 holds the paper name, S02 the
        ' scale mode, S03 the scale and S04 the subject code, matching what SetTC_PRINT_DEFAULT
        ' writes.
        Dim _TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT = _
                      ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(MyBase.Name)

        If String.IsNullOrEmpty(_TC_PRINT_KENIN.S01) = False Then
            cmbPaperSize.Text = _TC_PRINT_KENIN.S01
        End If

        If String.IsNullOrEmpty(_TC_PRINT_KENIN.S04) = False Then
            ' The scale mode and value are only restored when the saved subject code equals the
            ' current one. Int32.Parse and Decimal.Parse throw if S04 or S03 is not numeric.
            If ComShare.GL.clsGlobal.G_SubjectCd = Int32.Parse(_TC_PRINT_KENIN.S04) Then
                If _TC_PRINT_KENIN.S02 = "1" Then
                    rdbBairitsu1.Checked = True
                Else
                    rdbBairitsu2.Checked = True
                End If
                numScale.Value = Decimal.Parse(_TC_PRINT_KENIN.S03)
            End If
        End If

        ' Sums the heights of visible rows and the widths of visible columns of the active sheet.
        ' PrintScale and GetScale divide by these totals, so hidden rows and columns do not count
        ' toward the fit.
        If _FpSpread IsNot Nothing Then
            Dim sp = 0
            Dim sg = 0
            For lngRow As Integer = 0 To _FpSpread.ActiveSheet.RowCount - 1
                If _FpSpread.ActiveSheet.Rows(lngRow).Visible = True Then
                    sg = sg + CInt(_FpSpread.ActiveSheet.Rows(lngRow).Height)
                End If
            Next
            For lngCol As Integer = 0 To _FpSpread.ActiveSheet.ColumnCount - 1
                If _FpSpread.ActiveSheet.Columns(lngCol).Visible = True Then
                    sp = sp + CInt(_FpSpread.ActiveSheet.Columns(lngCol).Width)
                End If
            Next
            TotalWidth = sp
            TotalHeight = sg
        End If

    End Sub

    ''' <summary>
    ''' Saves the dialog's state as the print-default record. It connects, updates inside a
    ''' transaction and commits; on failure it rolls back and rethrows, and it disconnects in every
    ''' case.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        '================================
        '処理概要：登録処理
        '引数　　：なし
        '戻り値　：処理結果
        '================================
        Me.SetTC_PRINT_DEFAULT()

        Try
            ComDB.DBGlobal.G_DB.Connect()

            Try
                ComDB.DBGlobal.G_DB.BeginTransaction()

                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                ComDB.DBGlobal.G_DB.Commit()

                Return True

            Catch ex As Exception
                '更新処理に失敗しました
                ComDB.DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' Fetches the record for this form, stamps the current teacher and the form name, and fills
    ''' the paper and scale fields only in print mode. In Excel mode the existing S01 to S04 values
    ''' stay as they were. PrintScale is read here, so the saved value depends on whether _Scale has
    ''' been computed yet.
    ''' </summary>
    Private Sub SetTC_PRINT_DEFAULT()
        '================================
        '処理概要：TC_PRINT_DEFAULT
        '引数　　：なし
        '戻り値　：なし
        '================================
        Dim _TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT = _
                          ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(MyBase.Name)
        _TC_PRINT_KENIN.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        _TC_PRINT_KENIN.Title = MyBase.Name

        If _ExecMode = F_PrintSettei.起動モード.印刷 Then
            _TC_PRINT_KENIN.S01 = cmbPaperSize.Text
            Select Case True
                Case rdbBairitsu1.Checked
                    _TC_PRINT_KENIN.S02 = "1"
                Case rdbBairitsu2.Checked
                    _TC_PRINT_KENIN.S02 = "2"
            End Select
            _TC_PRINT_KENIN.S03 = PrintScale.ToString()
            _TC_PRINT_KENIN.S04 = ComShare.GL.clsGlobal.G_SubjectCd.ToString
        End If

        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_KENIN)

    End Sub

    ''' <summary>
    ''' スプレッドの印刷
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrintSpread()

        ' The PrintDocument is only used to read the default printer's name and hard margins.
        ' Printing itself goes through the spread's PrintInfo.
        Dim pd = New Drawing.Printing.PrintDocument
        Dim pi = New FarPoint.Win.Spread.PrintInfo
        pi.PaperSize = New Drawing.Printing.PaperSize(PaperName, PaperWidth, PaperHeight)
        pi.PaperSize.RawKind = PaperKind
        pi.Printer = pd.PrinterSettings.PrinterName
        ' In fit-to-page mode the scale starts 5 above GetScale's result. The loop further down
        ' then lowers it one step at a time until the sheet fits on one page.
        _Scale = Me.GetScale(pd)
        If Me.IsOnePage Then
            _Scale += 5
        End If
        ' PrintScale is a percentage; for example 103 becomes a zoom factor of 1.03.
        pi.ZoomFactor = Me.PrintScale / 100
        pi.Orientation = Me.Orientation '縦か横か
        pi.ShowPrintDialog = True
        pi.Preview = True
        pi.Colors = New System.Drawing.Color() {System.Drawing.Color.Black, _
                                                System.Drawing.Color.Red, _
                                                System.Drawing.Color.Green}
        ' Raised synchronously, so handlers can set HeaderString and FooterString before they are
        ' read on the next lines.
        RaiseEvent RequestHeaderFooterString(Me, EventArgs.Empty)
        pi.Header = _HeaderString
        pi.Footer = _FooterString
        ' Top and left margins add the fixed offsets to the caller's extra margins. Right and
        ' bottom use the printer's hard margins.
        pi.Margin.Top = PRINT_TOP_MARGIN + Me.PrintTopMargin
        pi.Margin.Left = PRINT_LEFT_MARGIN + Me.PrintLeftMargin
        pi.Margin.Right = pd.DefaultPageSettings.HardMarginX
        pi.Margin.Bottom = pd.DefaultPageSettings.HardMarginY
        Dim printDialog As New PrintPreviewDialog()
        printDialog.Text = _PrintDialogTitle
        printDialog.StartPosition = FormStartPosition.CenterScreen
        printDialog.MinimizeBox = False
        printDialog.MaximizeBox = False
        printDialog.FormBorderStyle = FormBorderStyle.FixedSingle
        printDialog.WindowState = FormWindowState.Maximized
        printDialog.ShowIcon = False
        ' The preview toolbar is found by its position in the dialog's controls, and items 3 to 7
        ' are hidden by position.
        Dim tool = TryCast(printDialog.Controls(1), ToolStrip)
        If tool IsNot Nothing Then ' Mono の PrintPreviewDialog は ToolStrip を持たない
        tool.Items(3).Visible = False
        tool.Items(4).Visible = False
        tool.Items(5).Visible = False
        tool.Items(6).Visible = False
        tool.Items(7).Visible = False
        End If
        _FpSpread.SetPrintPreview(printDialog)
        _FpSpread.ActiveSheet.PrintInfo = pi

        Dim x_index() As Integer = Nothing
        Dim y_index() As Integer = Nothing

        ' Column and row page breaks for sheet 0 are taken after PrintInfo is set, so they reflect
        ' the chosen paper and zoom.
        x_index = _FpSpread.GetColumnPageBreaks(0)
        y_index = _FpSpread.GetRowPageBreaks(0)

        Dim lstBreakPos As List(Of Integer) = Nothing
        Dim lstBorderPos As List(Of BORDER_POS) = Nothing
        If Me.IsOnePage = False Then
            ' At a scale other than 100, the spread's own column breaks are only recorded so their
            ' borders can be removed. At exactly 100, existing breaks are cleared and rebuilt by
            ' PageBreakSet, using the first break column as the page width.
            If Me.PrintScale <> 100 Then
                '倍率変更
                lstBreakPos = New List(Of Integer)
                For Each intCol As Integer In x_index
                    lstBreakPos.Add(intCol)
                Next
            ElseIf x_index.Length > 0 Then
                For Each intCol As Integer In x_index
                    _FpSpread.ActiveSheet.SetColumnPageBreak(intCol, False)
                Next
                lstBreakPos = Me.PageBreakSet(x_index(0))
            Else
                lstBreakPos = New List(Of Integer)
            End If
        Else
            '強制改ページがかかっている場合、ページ数が変わることがある
            While _FpSpread.GetPrintPageCount(0) > 1 AndAlso _Scale > 1
                _Scale = _Scale - 1
                pi.ZoomFactor = Me.PrintScale / 100
                _FpSpread.ActiveSheet.PrintInfo = pi
            End While
            y_index = _FpSpread.GetRowPageBreaks(0)
        End If

        lstBorderPos = New List(Of BORDER_POS)

        ' Right borders on column breaks are only removed when printing across several pages. The
        ' right edge of the last column and the bottom of each page are always removed.
        If Me.IsOnePage = False Then
            Me.EraseRightLine(lstBreakPos, lstBorderPos)
        End If
        Me.EraseRightLine(lstBorderPos)
        Me.EraseBottomLine(y_index, lstBorderPos)
        Me.EraseBottomLine(lstBorderPos)
        _FpSpread.PrintSheet(_FpSpread.ActiveSheet)

        ' Breaks that PageBreakSet added at scale 100 are cleared again after printing, so the
        ' on-screen sheet keeps no extra page breaks.
        If Me.IsOnePage = False AndAlso Me.PrintScale = 100 AndAlso lstBreakPos IsNot Nothing Then
            For Each intCol As Integer In lstBreakPos
                _FpSpread.ActiveSheet.SetColumnPageBreak(intCol, False)
            Next
        End If
        ' Puts back every border side removed before printing, so the sheet looks the same after
        ' printing as before.
        Me.RewriteLine(lstBorderPos)
        printDialog.Dispose()
        pd.Dispose()
    End Sub

    ''' <summary>
    ''' Walks row 0 of the sheet one column span at a time, starting after the frozen columns, and
    ''' counts columns from FrozenColumnCount. When the count plus the next span reaches intMaxCols,
    ''' a break is placed before that span and the count restarts at the frozen count plus that
    ''' span. For example, with 2 frozen columns, intMaxCols 10 and spans of 3, the counts go 5 and
    ''' 8, then 8 + 3 = 11 puts a break at column 8, and counting restarts at 5.
    ''' </summary>
    Private Function PageBreakSet(ByVal intMaxCols As Integer) As List(Of Integer)
        '================================
        '処理概要：ページブレーク設定
        '引数　　：印刷したい幅
        '戻り値　：改ページ位置
        '================================
        Dim intBreakCols As New List(Of Integer)
        Dim intNewCols As Integer = _FpSpread.ActiveSheet.FrozenColumnCount

        Dim _FrozenColumnCount As Integer = _FpSpread.ActiveSheet.FrozenColumnCount
        While intNewCols < _FpSpread.ActiveSheet.ColumnCount
            If _FrozenColumnCount + _FpSpread.ActiveSheet.Cells(0, intNewCols).ColumnSpan >= intMaxCols Then
                _FpSpread.ActiveSheet.SetColumnPageBreak(intNewCols, True)
                intBreakCols.Add(intNewCols)
                _FrozenColumnCount = _FpSpread.ActiveSheet.FrozenColumnCount + _FpSpread.ActiveSheet.Cells(0, intNewCols).ColumnSpan
            Else
                _FrozenColumnCount += _FpSpread.ActiveSheet.Cells(0, intNewCols).ColumnSpan
            End If
            intNewCols = intNewCols + _FpSpread.ActiveSheet.Cells(0, intNewCols).ColumnSpan
        End While

        Return intBreakCols

    End Function

    ''' <summary>
    ''' Converts the printable paper size (paper minus fixed margins, and minus the printer's hard
    ''' margin across the width) with a factor of 96/100 and divides it by the spread totals. The
    ''' smaller ratio is passed to ToRoundDown. For example, landscape A4 with a hard margin of 0
    ''' and a 1000 by 600 sheet gives spg = 1113 × 96 / 100000 = 1.06848 and spt = 747 × 96 / 60000
    ''' = 1.1952, so 106.848 is passed in.
    ''' </summary>
    Public Function GetScale(ByVal printDoc As System.Drawing.Printing.PrintDocument) As Integer
        Dim spg, spt As Double

        If Me.Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape Then
            spg = ((Me.PaperHeight - PRINT_LEFT_MARGIN - _
                   printDoc.DefaultPageSettings.HardMarginX) _
                   * 96) / (TotalWidth * 100)
            spt = ((Me.PaperWidth - PRINT_TOP_MARGIN - PRINT_TOP_MARGIN) _
                   * 96) / (TotalHeight * 100)
        Else
            spg = ((Me.PaperWidth - PRINT_LEFT_MARGIN - _
                   printDoc.DefaultPageSettings.HardMarginX) _
                   * 96) / (TotalWidth * 100)
            spt = ((Me.PaperHeight - PRINT_TOP_MARGIN - PRINT_TOP_MARGIN) _
                   * 96) / (TotalHeight * 100)
        End If

        If spg < spt Then
            Return ComShare.clsUtil.ToRoundDown(spg * 100, 0)
        Else
            Return ComShare.clsUtil.ToRoundDown(spt * 100, 0)
        End If
    End Function

    ''' <summary>
    ''' For each break column, removes the right border of the cell just left of the break on every
    ''' row. If that cell lies inside a span, the border is taken from the span's anchor column.
    ''' </summary>
    Private Sub EraseRightLine(ByVal lstBreakPos As List(Of Integer), ByVal lstBorderPos As List(Of BORDER_POS))
        Dim intTargetCol As Integer
        For Each intCol As Integer In lstBreakPos
            For intRow As Integer = 0 To _FpSpread.ActiveSheet.RowCount - 1
                Dim objCr As FarPoint.Win.Spread.Model.CellRange = _FpSpread.ActiveSheet.GetSpanCell(intRow, intCol - 1)
                intTargetCol = intCol - 1
                If objCr IsNot Nothing Then
                    If objCr.Column <> intCol - 1 Then
                        intTargetCol = objCr.Column
                    End If
                End If
                Me.EraseLine(intRow, intTargetCol, lstBorderPos, 0)
            Next
        Next

    End Sub

    Private Sub EraseRightLine(ByVal lstBorderPos As List(Of BORDER_POS))
        ' Finds the last visible column. If none is visible, the last column index is used.
        Dim intLastCol As Integer = _FpSpread.ActiveSheet.ColumnCount - 1
        For intCol As Integer = _FpSpread.ActiveSheet.ColumnCount - 1 To 0 Step -1
            If _FpSpread.ActiveSheet.Columns(intCol).Visible = True Then
                intLastCol = intCol
                Exit For
            End If
        Next

        Dim intTargetCol As Integer
        For intRow As Integer = 0 To _FpSpread.ActiveSheet.RowCount - 1
            Dim objCr As FarPoint.Win.Spread.Model.CellRange = _FpSpread.ActiveSheet.GetSpanCell(intRow, intLastCol)
            intTargetCol = intLastCol
            If objCr IsNot Nothing Then
                If objCr.Column <> intLastCol Then
                    intTargetCol = objCr.Column
                End If
            End If
            Me.EraseLine(intRow, intTargetCol, lstBorderPos, 0)
        Next
    End Sub

    ''' <summary>
    ''' Only a LineBorder with the requested side drawn is changed (intPos 0 is right, any other
    ''' value is bottom). The border is rebuilt with that side off and the position is recorded. A
    ''' cell already handled has the side off, so a second call returns early and the list gets no
    ''' duplicate.
    ''' </summary>
    Private Sub EraseLine(ByVal intRow As Integer, ByVal intCol As Integer, ByVal lstBorderPos As List(Of BORDER_POS), ByVal intPos As Integer)
        If _FpSpread.ActiveSheet.Cells(intRow, intCol).Border Is Nothing Then
            Return
        End If
        If TypeOf _FpSpread.ActiveSheet.Cells(intRow, intCol).Border Is FarPoint.Win.LineBorder = False Then
            Return
        End If
        Dim obj As FarPoint.Win.LineBorder = _FpSpread.ActiveSheet.Cells(intRow, intCol).Border
        If intPos = 0 Then
            If obj.Right = False Then
                Return
            End If
            _FpSpread.ActiveSheet.Cells(intRow, intCol).Border = _
                New FarPoint.Win.LineBorder(obj.Color, obj.Thickness, obj.Left, obj.Top, False, obj.Bottom)
        Else
            If obj.Bottom = False Then
                Return
            End If
            _FpSpread.ActiveSheet.Cells(intRow, intCol).Border = _
                    New FarPoint.Win.LineBorder(obj.Color, obj.Thickness, obj.Left, obj.Top, obj.Right, False)
        End If


        Dim objBorder As New BORDER_POS
        objBorder.intRow = intRow
        objBorder.intCol = intCol
        objBorder.intPos = intPos
        lstBorderPos.Add(objBorder)
    End Sub

    ''' <summary>
    ''' Removes the bottom border of the row above each row break. Cells inside a vertical span are
    ''' handled at the span's anchor row.
    ''' </summary>
    Private Sub EraseBottomLine(ByVal lstBreakPos() As Integer, ByVal lstBorderPos As List(Of BORDER_POS))
        Dim intTargetRow As Integer
        For Each intRow As Integer In lstBreakPos
            For intCol As Integer = 0 To _FpSpread.ActiveSheet.ColumnCount - 1
                Dim objCr As FarPoint.Win.Spread.Model.CellRange = _FpSpread.ActiveSheet.GetSpanCell(intRow - 1, intCol)
                intTargetRow = intRow - 1
                If objCr IsNot Nothing Then
                    If objCr.Row <> intRow - 1 Then
                        intTargetRow = objCr.Row
                    End If
                End If
                Me.EraseLine(intTargetRow, intCol, lstBorderPos, 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Removes the bottom border along the sheet's last row, whether or not that row is visible.
    ''' Spans are again resolved to their anchor row.
    ''' </summary>
    Private Sub EraseBottomLine(ByVal lstBorderPos As List(Of BORDER_POS))
        Dim intTargetRow As Integer
        For intCol As Integer = 0 To _FpSpread.ActiveSheet.ColumnCount - 1
            Dim objCr As FarPoint.Win.Spread.Model.CellRange = _FpSpread.ActiveSheet.GetSpanCell(_FpSpread.ActiveSheet.RowCount - 1, intCol)
            intTargetRow = _FpSpread.ActiveSheet.RowCount - 1
            If objCr IsNot Nothing Then
                If objCr.Row <> _FpSpread.ActiveSheet.RowCount - 1 Then
                    intTargetRow = objCr.Row
                End If
            End If
            Me.EraseLine(intTargetRow, intCol, lstBorderPos, 1)
        Next
    End Sub

    ''' <summary>
    ''' Turns each recorded side back on. It relies on the cell still having a LineBorder, since the
    ''' border is read directly without a type check.
    ''' </summary>
    Private Sub RewriteLine(ByVal lstBorderPos As List(Of BORDER_POS))
        Dim obj As FarPoint.Win.LineBorder
        For Each objPos As BORDER_POS In lstBorderPos
            obj = _FpSpread.ActiveSheet.Cells(objPos.intRow, objPos.intCol).Border
            If objPos.intPos = 0 Then
                _FpSpread.ActiveSheet.Cells(objPos.intRow, objPos.intCol).Border = _
                    New FarPoint.Win.LineBorder(obj.Color, obj.Thickness, obj.Left, obj.Top, True, obj.Bottom)
            Else
                _FpSpread.ActiveSheet.Cells(objPos.intRow, objPos.intCol).Border = _
                        New FarPoint.Win.LineBorder(obj.Color, obj.Thickness, obj.Left, obj.Top, obj.Right, True)
            End If
        Next
    End Sub


#End Region

End Class
