' Shows an editing grid with one row per entry of C_CL.L_JD_BASE.LIST, with two free-text columns
' ("study" and "school life") for the current term G_Gaki, and writes the text back to L_JD_INFO
' records. ProcSearch clears the sheet, builds the layout through SetSpread, and then fills the
' rows through SetJidoInfo. The hidden JIDO_ID column ties each row to its record. SetJD_INFO
' copies the grid into the records, and SavePrintSetting does the same inside a database
' transaction before close, class reload, term change and clear. Print and Excel output first sync
' the grid, then ask F_WhereI for a range, then build a SyokenPrintData table for a report viewer
' or an Excel template.
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.clsUtil
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.MS.clsMsg
Imports ComClass
Imports ComSys
Imports ComTeacher

Public Class F_SyokenL
  Inherits ComControl.ComHimaFormC
  ''' <summary>
  ''' Row numbers in the Excel template are 1-based; row 1 is the title row that MakeExcelFileGaki
  ''' fills at columns 1 and 3.
  ''' </summary>
  Private Enum ExcelRow
    TITLE = 1           'タイトル行                
  End Enum

  ''' <summary>
  ''' Excel template columns are 1-based and are passed to ExlR1C1ToA1 for each pupil row.
  ''' </summary>
  Private Enum ExcelCol
    JIDO_NAME = 1               '児童名列
    STUDY = 2                   '学習列
    LIFE = 3                    '生活列
  End Enum

  ''' <summary>
  ''' Grid columns are zero-based. JIDO_ID is hidden, and it is the key that SetJD_INFO, print,
  ''' Excel and word conversion read to match a row to its record.
  ''' </summary>
  Private Enum SpreadCol
    MEIBO_NO = 0                '名簿番号列
    JIDO_NM = 1                 '児童名列
    STUDY = 2                   '学習のようす列
    LIFE = 3                    '学校生活のようす列
    JIDO_ID = 4                 '児童ID列
  End Enum

  ''' <summary>
  ''' Row 0 is the header, so the pupil at list position k (0-based) sits at grid row k + 1.
  ''' </summary>
  Private Enum SpreadRow
    COL_HEADER = 0              '列見出し行
    JIDO_NM_START = 1           '児童開始行
  End Enum

  ''' <summary>
  ''' Column widths and row heights are applied in SetSpreadCellSize.
  ''' </summary>
  Private Enum SpreadSize
    WIDTH_MEIBO_NO = 25             '幅（名簿番号列）
    WIDTH_JIDO_NM = 135             '幅（児童名列）
    WIDTH_STUDY = 342
    WIDTH_LIFE = 342
    HEIGHT_COL_HEADER = 20          '高さ（列見出し行）
    HEIGHT_DATA = 60                '高さ（データ行）
    PRINT_MARGIN_LEFT = 56          '印刷の左側の余白
    PRINT_MARGIN_TOP = 40           '印刷の上側の余白
  End Enum

  ''' <summary>
  ''' Freezing two columns keeps the number and name visible while scrolling to the text columns;
  ''' one frozen row keeps the header in view.
  ''' </summary>
  Private Enum SpreadCount
    FROZEN_COL = 2                  '固定列数
    PRINT_FROZEN_COL = 0            '印刷時の固定列数
    FROZEN_ROW = 1                  '固定行数
  End Enum

  '-------------------------------------------------------------------------------
  ' 定数                                                                         |
  '-------------------------------------------------------------------------------
  Private ReadOnly EXL_SAVE_FILE As String = "日常の記録（所見用）【{0}】.xlsx"
  ''' <summary>
  ''' This template name is handed to ExcelSaveFileDialog; EXL_SAVE_FILE above gets the term name in
  ''' {0} in ProcExcel.
  ''' </summary>
  Private ReadOnly EXL_TMP_FILE_GAKI As String = "所見用記録ノート【学期別】.xlsx" 'テンプレートファイル名

  ''' <summary>
  ''' There is one editor type per text column. SetSpreadStyle sets it up on grid row 1 only, and
  ''' SetJidoInfo copies it to every data row via GetSpreadCellStyle.
  ''' </summary>
  Private TextCellTypeStudy As New FarPoint.Win.Spread.CellType.TextCellType()
  Private TextCellTypeLife As New FarPoint.Win.Spread.CellType.TextCellType()

#Region " ボタンイベント "

  ''' <summary>
  ''' After confirmation, every pupil's study and life text is blanked and saved at once through
  ''' SavePrintSetting, so the clear reaches the database immediately rather than at close.
  ''' </summary>
  Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
    '全児童、所見用の記録をクリア
    If ShowMessage(Me, メッセージID.MSG020, "全児童の日常の記録（所見用）") = Windows.Forms.DialogResult.No Then Exit Sub
    AllClearUndoRedo()
    CrearAllText()
    ' SavePrintSetting reads the now-empty cells back through SetJD_INFO before committing.
    SavePrintSetting()
    ' Focus returns to the study cell of the first pupil row.
    sprBody.CustomSetActiveCell(1, SpreadCol.STUDY, True)
    sprBody.Focus()
  End Sub

#End Region

#Region " C/S間インターフェース "

  ''' <summary>
  ''' The grid text is copied into the records before the output dialog so the records hold the
  ''' latest edits.
  ''' </summary>
  Protected Overrides Sub OnPrintButton()
    SetJD_INFO()
    sprBody.Focus()
    ProcPrint()
  End Sub

  Protected Overrides Sub OnExcelButton()
    SetJD_INFO()
    sprBody.Focus()
    ProcExcel()
  End Sub

  ''' <summary>
  ''' Each pre-action hook returns SavePrintSetting's result. That method returns True or rethrows,
  ''' so a database failure surfaces as an exception, not as False.
  ''' </summary>
  Protected Overrides Function OnCloseButton() As Boolean
    Return SavePrintSetting()
  End Function

  ''' <summary>
  ''' Saves edits before class data is reloaded, so a reload does not discard grid text.
  ''' </summary>
  Protected Overrides Function OnPreClassDataReload() As Boolean
    Return SavePrintSetting()
  End Function

  ''' <summary>
  ''' Saves under the current term before the term changes; SetJD_INFO keys records by G_Gaki.
  ''' </summary>
  Protected Overrides Function OnPreGakiChanged() As Boolean
    Return SavePrintSetting()
  End Function

#End Region

#Region " 初期処理 "

  ''' <summary>
  ''' Replaces the grid's default renderers once, at module start.
  ''' </summary>
  Protected Overrides Sub ModuleInitialize()
    sprBody.InterfaceRenderer = Nothing
    sprBody.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
  End Sub

#End Region

#Region " スプレッド "

#Region " 初期設定 "

  ''' <summary>
  ''' Builds the grid layout with 1 header row plus one row per list entry, and 5 columns (4 visible
  ''' and the hidden ID). For example, 30 pupils give 31 rows.
  ''' </summary>
  Private Sub SetSpread()
    Dim totalRowCount As Short
    Dim totalColCount As Short
    totalRowCount = CType(1 + C_CL.L_JD_BASE.LIST.Count, Short)
    totalColCount = 5
    sprBody.HilightColumns = 2
    sprBody.HilightRows = 1
    sprBody.HilightStaColumn = 0
    sprBody.HilightStaRow = 0

    ' Counts must be set first, because the sizing, span and style steps below index rows and
    ' columns that must already exist.
    SetSpreadRowCount(totalRowCount)
    SetSpreadColCount(totalColCount)
    SetSpreadCellSize(totalColCount)
    MergeSpreadRowHeader()
    SetSpreadStyle()
    SetSpreadHeaderText()
  End Sub

  Private Sub SetSpreadRowCount(ByVal prmTotalRowCount As Short)
    '行数設定
    sprBody_Sheet1.RowCount = prmTotalRowCount
    '先頭の行を固定
    sprBody_Sheet1.FrozenRowCount = SpreadCount.FROZEN_ROW
  End Sub

  Private Sub SetSpreadColCount(ByVal prmTotalColCount As Short)
    '列数設定
    sprBody_Sheet1.ColumnCount = prmTotalColCount
    '先頭の列を固定
    sprBody_Sheet1.FrozenColumnCount = SpreadCount.FROZEN_COL
    '児童IDの不可視
    sprBody_Sheet1.Columns(SpreadCol.JIDO_ID).Visible = False
  End Sub

  ''' <summary>
  ''' The header cell at row 0, column 0 spans 1 row and 2 columns, so the single "名前" heading
  ''' covers both the number and name columns.
  ''' </summary>
  Private Sub MergeSpreadRowHeader()
    'ヘッダーのセル結合
    sprBody_Sheet1.AddSpanCell(SpreadRow.COL_HEADER, SpreadCol.MEIBO_NO, 1, 2)
  End Sub

  ''' <summary>
  ''' Only the first data row's height is set directly; the row axis model then copies row 1's
  ''' settings onto the rest.
  ''' </summary>
  Private Sub SetSpreadCellSize(ByVal prmTotalColCount As Integer)
    '列の幅の設定
    sprBody_Sheet1.Columns(SpreadCol.MEIBO_NO).Width = SpreadSize.WIDTH_MEIBO_NO          '名簿番号
    sprBody_Sheet1.Columns(SpreadCol.JIDO_NM).Width = SpreadSize.WIDTH_JIDO_NM           '児童名
    sprBody_Sheet1.Columns(SpreadCol.STUDY).Width = SpreadSize.WIDTH_STUDY        '学習
    sprBody_Sheet1.Columns(SpreadCol.LIFE).Width = SpreadSize.WIDTH_LIFE         '生活
    '行の高さの設定
    sprBody_Sheet1.Rows(SpreadRow.COL_HEADER).Height = SpreadSize.HEIGHT_COL_HEADER      '列見出し行
    Dim modelRows As FarPoint.Win.Spread.Model.DefaultSheetAxisModel = New FarPoint.Win.Spread.Model.DefaultSheetAxisModel
    ' The sheet's live row-axis model is used so that Copy changes the displayed rows.
    modelRows = sprBody_Sheet1.Models.RowAxis
    If C_CL.L_JD_BASE.LIST.Count > 0 Then
      sprBody_Sheet1.Rows(SpreadRow.JIDO_NM_START).Height = SpreadSize.HEIGHT_DATA        '開始行
      ' Example: with 30 pupils, Copy(1, 2, 29) gives rows 2 to 30 the 60-unit height of row 1.
      ' With one pupil nothing is copied, and with none only the header is sized.
      If C_CL.L_JD_BASE.LIST.Count > 1 Then
        'データ行が複数ある場合
        modelRows.Copy(SpreadRow.JIDO_NM_START, 2, CType(C_CL.L_JD_BASE.LIST.Count - 1, Integer))        'コピー
      End If
    End If
  End Sub

  ''' <summary>
  ''' Styles the header cells and then grid row 1, which acts as the style template that SetJidoInfo
  ''' copies to every data row.
  ''' </summary>
  Private Sub SetSpreadStyle()
    '行列の見出し非表示
    sprBody_Sheet1.RowHeader.Visible = False
    sprBody_Sheet1.ColumnHeader.Visible = False

    '   0行目
    'A.名簿番号プロパティ設定
    sprBody.CustomCellSetText(SpreadRow.COL_HEADER, SpreadCol.MEIBO_NO, _
                              FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                              FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                              "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                              System.Windows.Forms.ImeMode.Disable, True, False)
    sprBody_Sheet1.Cells(SpreadRow.COL_HEADER, SpreadCol.MEIBO_NO).BackColor = clsCst.Color_強調タイトルベース
    sprBody.CustomCellSetLineOnly(SpreadRow.COL_HEADER, SpreadCol.MEIBO_NO, Color.Black, 1, True, True, True, True)
    'B.学習のようすプロパティ設定
    sprBody.CustomCellSetText(SpreadRow.COL_HEADER, SpreadCol.STUDY, _
                              FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                              FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                              "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                              System.Windows.Forms.ImeMode.Disable, True, False)
    sprBody_Sheet1.Cells(SpreadRow.COL_HEADER, SpreadCol.STUDY).BackColor = clsCst.Color_強調タイトルベース
    sprBody.CustomCellSetLineOnly(SpreadRow.COL_HEADER, SpreadCol.STUDY, Color.Black, 1, False, True, True, True)
    'C.学校生活のようすプロパティ設定
    sprBody.CustomCellSetText(SpreadRow.COL_HEADER, SpreadCol.LIFE, _
                              FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                              FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                              "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                              System.Windows.Forms.ImeMode.Disable, True, False)
    sprBody_Sheet1.Cells(SpreadRow.COL_HEADER, SpreadCol.LIFE).BackColor = clsCst.Color_強調タイトルベース
    sprBody.CustomCellSetLineOnly(SpreadRow.COL_HEADER, SpreadCol.LIFE, Color.Black, 1, False, True, True, True)

    ' With an empty list there is no row 1, so data-row styling is skipped.
    If C_CL.L_JD_BASE.LIST.Count > 0 Then
      '所見用
      '学習
      TextCellTypeStudy.WordWrap = True
      TextCellTypeStudy.Multiline = True
      TextCellTypeStudy.ScrollBars = ScrollBars.Vertical
      TextCellTypeStudy.FocusPosition = CType(FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
      TextCellTypeStudy.MaxLength = 32767

      '生活
      TextCellTypeLife.WordWrap = True
      TextCellTypeLife.Multiline = True
      TextCellTypeLife.ScrollBars = ScrollBars.Vertical
      TextCellTypeLife.FocusPosition = CType(FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
      TextCellTypeLife.MaxLength = 32767

      'A.名簿番号プロパティ設定
      sprBody.CustomCellSetText(SpreadRow.JIDO_NM_START, SpreadCol.MEIBO_NO, _
                                FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                                System.Windows.Forms.ImeMode.Disable, True, False)
      'B.児童名プロパティ設定
      sprBody.CustomCellSetText(SpreadRow.JIDO_NM_START, SpreadCol.JIDO_NM, _
                                FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                                System.Windows.Forms.ImeMode.Disable, True, False)
      '学習プロパティ設定
      sprBody.CustomCellSetText(SpreadRow.JIDO_NM_START, SpreadCol.STUDY, _
                                FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                                System.Windows.Forms.ImeMode.Hiragana, False, True)
      '学習プロパティ設定
      sprBody_Sheet1.Cells(SpreadRow.JIDO_NM_START, SpreadCol.STUDY).CellType = TextCellTypeStudy
      '学校生活プロパティ設定
      sprBody.CustomCellSetText(SpreadRow.JIDO_NM_START, SpreadCol.LIFE, _
                                FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, _
                                System.Windows.Forms.ImeMode.Hiragana, False, True)
      '学校生活プロパティ設定
      sprBody_Sheet1.Cells(SpreadRow.JIDO_NM_START, SpreadCol.LIFE).CellType = TextCellTypeLife
    End If
  End Sub

  ''' <summary>
  ''' Copies chosen properties of one cell into a new StyleInfo. SetJidoInfo passes False for
  ''' borders, so row 1's border is not carried over and each row's borders are drawn separately.
  ''' </summary>
  Private Function GetSpreadCellStyle(ByVal prmRowIndex As Integer, ByVal prmColIndex As Integer, _
                                      Optional ByVal prmIsBorderCopy As Boolean = True) As FarPoint.Win.Spread.StyleInfo
    Dim style As New FarPoint.Win.Spread.StyleInfo()
    Dim cell As FarPoint.Win.Spread.Cell = sprBody_Sheet1.Cells(prmRowIndex, prmColIndex)
    style.BackColor = cell.BackColor
    style.ForeColor = cell.ForeColor
    style.HorizontalAlignment = cell.HorizontalAlignment
    style.VerticalAlignment = cell.VerticalAlignment
    style.CellType = cell.CellType
    style.Font = cell.Font
    style.ImeMode = cell.ImeMode

    style.Locked = cell.Locked
    style.TabStop = cell.TabStop
    style.CellType = cell.CellType

    If prmIsBorderCopy = True Then
      style.Border = cell.Border
    End If
    cell = Nothing
    Return style
  End Function

  ''' <summary>
  ''' The name heading is written only in column 0, because the span from MergeSpreadRowHeader
  ''' covers column 1.
  ''' </summary>
  Private Sub SetSpreadHeaderText()
    '0行目：列見出し
    sprBody_Sheet1.Cells(SpreadRow.COL_HEADER, SpreadCol.MEIBO_NO).Value = "名前"
    sprBody_Sheet1.Cells(SpreadRow.COL_HEADER, SpreadCol.STUDY).Value = "学習のようす"
    sprBody_Sheet1.Cells(SpreadRow.COL_HEADER, SpreadCol.LIFE).Value = "学校生活のようす"
  End Sub

  ''' <summary>
  ''' Sets a two-row alternating pattern on the sheet's style model, with Color_通常ベース_2 as the
  ''' background for slot 0. It is called only when pupils exist.
  ''' </summary>
  Private Sub SetSpreadAppearancce()
    Dim modelStyleDef As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = New FarPoint.Win.Spread.Model.DefaultSheetStyleModel
    modelStyleDef = sprBody_Sheet1.Models.Style
    modelStyleDef.AltRowCount = 2

    Dim infoTmp As FarPoint.Win.Spread.StyleInfo = New FarPoint.Win.Spread.StyleInfo
    infoTmp.BackColor = clsCst.Color_通常ベース_2
    modelStyleDef.SetDirectAltRowInfo(0, infoTmp)
  End Sub

#End Region

#Region " セル操作 "

  ''' <summary>
  ''' Undoes SetCellBackColor. It clears the highlight on the cell, on its row's number and name
  ''' cells, and on its column header, but only for cells that can take focus.
  ''' </summary>
  Private Sub ResetCellBackColor(ByVal prmRowIndex As Integer, ByVal prmColIndex As Integer)
    Dim sheet As FarPoint.Win.Spread.SheetView = sprBody.ActiveSheet

    If sheet.Cells(prmRowIndex, prmColIndex).CanFocus = True Then
      'セルのリセット
      sheet.Cells(prmRowIndex, prmColIndex).ResetBackColor()
      sheet.Cells(prmRowIndex, SpreadCol.MEIBO_NO).ResetBackColor()
      sheet.Cells(prmRowIndex, SpreadCol.JIDO_NM).ResetBackColor()
      sheet.Cells(SpreadRow.COL_HEADER, prmColIndex).ResetBackColor()
    End If

    sheet = Nothing
  End Sub

  ''' <summary>
  ''' Paints the active cell, its row's number and name cells, and its column header light yellow
  ''' (255, 255, 128) so the current pupil and column stand out.
  ''' </summary>
  Private Sub SetCellBackColor(ByVal prmRowIndex As Integer, ByVal prmColIndex As Integer)
    Dim sheet As FarPoint.Win.Spread.SheetView = sprBody.ActiveSheet

    If sheet.Cells(prmRowIndex, prmColIndex).CanFocus = True Then
      'セルの背景色設定
      sheet.Cells(prmRowIndex, prmColIndex).BackColor = Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
      sheet.Cells(prmRowIndex, SpreadCol.MEIBO_NO).BackColor = Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
      sheet.Cells(prmRowIndex, SpreadCol.JIDO_NM).BackColor = Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
      sheet.Cells(SpreadRow.COL_HEADER, prmColIndex).BackColor = Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
    End If

    sheet = Nothing
  End Sub

  ''' <summary>
  ''' Blanks both text columns in rows 1 to Count; the names and hidden IDs stay.
  ''' </summary>
  Private Sub CrearAllText()
    Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sprBody_Sheet1.Models.Data

    Dim i As Short
    ' 1 + Count - 1 equals Count. With an empty list the loop runs from 1 to 0 and does nothing.
    ' The Short counter caps the rows at 32767.
    For i = 1 To 1 + C_CL.L_JD_BASE.LIST.Count - 1
      model.SetValue(CType(i, Integer), SpreadCol.STUDY, String.Empty)  '学習を消す
      model.SetValue(CType(i, Integer), SpreadCol.LIFE, String.Empty)  '生活を消す
    Next i
  End Sub

#End Region

#End Region

#Region " 表示処理 "

  ''' <summary>
  ''' Rebuilds the whole grid from the records, with layout suspended until the end. When pupils
  ''' exist, it moves the active cell off the header or the number/name columns onto the first study
  ''' cell and moves the highlight with it.
  ''' </summary>
  Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
    sprBody.SuspendLayout()
    ' Reset drops the spans, styles and values of the previous display, so repeated loads do not
    ' build up on one another.
    sprBody_Sheet1.Reset()
    sprBody.TabStop = False
    SetSpread()
    If C_CL.L_JD_BASE.LIST.Count > 0 Then
      SetSpreadAppearancce()
      SetJidoInfo()
      Me.ActiveControl = sprBody
      With sprBody.ActiveSheet
        ' The highlight is cleared at the old position before a possible move, then set again at
        ' the final cell below.
        Call ResetCellBackColor(.ActiveRowIndex, .ActiveColumnIndex)
        If .ActiveRowIndex = SpreadRow.COL_HEADER OrElse .ActiveColumnIndex = SpreadCol.MEIBO_NO OrElse .ActiveColumnIndex = SpreadCol.JIDO_NM Then
          .ActiveRowIndex = SpreadRow.JIDO_NM_START
          .ActiveColumnIndex = SpreadCol.STUDY
        End If
        Call SetCellBackColor(.ActiveRowIndex, .ActiveColumnIndex)
      End With
      sprBody.CustomSetActiveCell(sprBody_Sheet1.ActiveRowIndex, sprBody_Sheet1.ActiveColumnIndex, True)
    End If
    sprBody.ResumeLayout(True)
  End Sub

#Region " 児童情報の設定 "

  ''' <summary>
  ''' Fills each row from the list in order: styles copied from template row 1, the number, the name
  ''' and the hidden ID, borders, and the saved text of that pupil for the current term.
  ''' </summary>
  Private Sub SetJidoInfo()
    If C_CL.L_JD_BASE.LIST Is Nothing Then Return

    Dim model As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = New FarPoint.Win.Spread.Model.DefaultSheetStyleModel
    model = sprBody_Sheet1.Models.Style
    Dim modelData As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sprBody_Sheet1.Models.Data

      Dim styleMeiboNo As FarPoint.Win.Spread.StyleInfo = GetSpreadCellStyle(SpreadRow.JIDO_NM_START, SpreadCol.MEIBO_NO, False)    '名簿番号
      Dim styleJidoNm As FarPoint.Win.Spread.StyleInfo = GetSpreadCellStyle(SpreadRow.JIDO_NM_START, SpreadCol.JIDO_NM, False)      '児童名
      Dim styleStudy As FarPoint.Win.Spread.StyleInfo = GetSpreadCellStyle(SpreadRow.JIDO_NM_START, SpreadCol.STUDY, False)
      Dim styleLife As FarPoint.Win.Spread.StyleInfo = GetSpreadCellStyle(SpreadRow.JIDO_NM_START, SpreadCol.LIFE, False)

      ' The current term's records are fetched once, before the loop, and filtered per pupil
      ' inside it.
      Dim infoList As List(Of JD_INFO) = C_CL.L_JD_INFO.FindList(ComShare.GL.clsGlobal.G_Gaki)
      Dim rowIndex As Integer = 0
      For Each rowData As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
        rowIndex += 1
        'A.名簿番号プロパティ設定
        model.SetDirectInfo(rowIndex, SpreadCol.MEIBO_NO, styleMeiboNo)
        modelData.SetValue(rowIndex, SpreadCol.MEIBO_NO, rowData.MeiboNo)
        'B.児童名プロパティ設定
        model.SetDirectInfo(rowIndex, SpreadCol.JIDO_NM, styleJidoNm)
        modelData.SetValue(rowIndex, SpreadCol.JIDO_NM, rowData.Name)
        modelData.SetValue(rowIndex, SpreadCol.JIDO_ID, rowData.JidoId)
        '学習プロパティ設定
        model.SetDirectInfo(rowIndex, SpreadCol.STUDY, styleStudy)
        '学校生活プロパティ設定
        model.SetDirectInfo(rowIndex, SpreadCol.LIFE, styleLife)

        ' 1 + Count - 1 is Count, the last pupil row; for example, with 30 pupils it is row 30.
        ' The last row gets a different border set from the rows above it.
        If rowIndex = 1 + C_CL.L_JD_BASE.LIST.Count - 1 Then
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.MEIBO_NO, Color.Black, 1, True, False, False, True)
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.JIDO_NM, Color.Black, 1, False, False, True, True)
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.STUDY, Color.Black, 1, False, False, True, True)
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.LIFE, Color.Black, 1, False, False, True, True)
        Else
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.MEIBO_NO, Color.Black, 1, True, False, False, False)
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.JIDO_NM, Color.Black, 1, False, False, True, False)
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.STUDY, Color.Black, 1, False, False, True, False)
          sprBody.CustomCellSetLineOnly(rowIndex, SpreadCol.LIFE, Color.Black, 1, False, False, True, False)
        End If

        ' If several records share a JidoId, only the first one is shown; with none, both text
        ' cells stay empty.
        Dim info As List(Of JD_INFO) = infoList.Where(Function(row) row.JidoId = rowData.JidoId).Select(Function(row) row).ToList()
        If info.Count > 0 Then
          modelData.SetValue(rowIndex, SpreadCol.STUDY, info(0).Study)
          modelData.SetValue(rowIndex, SpreadCol.LIFE, info(0).Life)
        End If
      Next
  End Sub

  ''' <summary>
  ''' Copies the grid into the records and writes them with updateD_JIDO_INFO in one transaction. On
  ''' any exception it rolls back and rethrows, and the Finally disconnects on both paths.
  ''' </summary>
  Private Function SavePrintSetting() As Boolean
    Try
      G_DB.Connect()
      Try
        G_DB.BeginTransaction()
        SetJD_INFO()
        C_CL.L_JD_INFO.updateD_JIDO_INFO()
        G_DB.Commit()
        Return True
      Catch ex As Exception
        G_DB.RollBack()
        Throw
      End Try
    Finally
      G_DB.DisConnect(True)
    End Try
  End Function

  ''' <summary>
  ''' Walks rows 1 to Count, finds each pupil's record for the current term by the hidden ID, and
  ''' overwrites Study and Life with the cell text. This changes records only; SavePrintSetting does
  ''' the database write.
  ''' </summary>
  Private Sub SetJD_INFO()
    Dim modelData As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sprBody_Sheet1.Models.Data
    Dim infoData As ComClass.JD_INFO
    Dim jidoId As String = String.Empty
    Dim i As Short
    For i = 1 To 1 + C_CL.L_JD_BASE.LIST.Count - 1
      jidoId = CStr(modelData.GetValue(i, SpreadCol.JIDO_ID))
      infoData = C_CL.L_JD_INFO.FindData(ComShare.GL.clsGlobal.G_Gaki, jidoId)
      ' A record returned with an empty JidoId is taken as new: the ID and term are filled in and
      ' it is registered with SetData before its text is assigned.
      If String.IsNullOrEmpty(infoData.JidoId) Then
        infoData.JidoId = jidoId
        infoData.Gaki = ComShare.GL.clsGlobal.G_Gaki
        C_CL.L_JD_INFO.SetData(infoData)
      End If
      infoData.Study = CStr(modelData.GetValue(i, SpreadCol.STUDY))  '学習のようす
      infoData.Life = CStr(modelData.GetValue(i, SpreadCol.LIFE))    '学校生活のようす
    Next i
  End Sub

#End Region

#End Region

#Region "印刷処理"

  ''' <summary>
  ''' Asks F_WhereI for the output range, starting from the active row's pupil, and returns on
  ''' Cancel. It then builds the print data for the current year, term and class, binds it to the
  ''' report, and shows it in a modal viewer. The report is disposed in Finally.
  ''' </summary>
  Private Sub ProcPrint()
    Using csrFrm As New F_WhereI
      Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sprBody_Sheet1.Models.Data
      csrFrm.C_TCN = Me.C_TCN
      csrFrm.C_CL = Me.C_CL
      csrFrm.JidoId = CStr(model.GetValue(sprBody_Sheet1.ActiveRowIndex, SpreadCol.JIDO_ID))
      If csrFrm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
        Return
      End If

      ' rpt is declared as Object, so DataSource and Dispose are bound late, at run time.
      Dim rpt As Object = Nothing
      rpt = New R_SyokenGakki
      Try

       Dim prtData As SyokenPrintData = New SyokenPrintData()
        prtData.C_TC = G_TC
        prtData.C_CL = Me.C_CL
        prtData.Nen = clsGlobal.G_Nen                '年度
        prtData.Gaki = clsGlobal.G_Gaki              '学期           
        prtData.ClassId = Me.cmbClass.SelectedValue
        Dim cls As ComTeacher.TC_CLASS = G_TC.L_TC_CLASS.FindData(clsGlobal.G_TeacherId, Me.cmbClass.SelectedValue)
        ' For example, Nen 3 and Kumi 2 give "3 年 2 組".
        prtData.ClassName = String.Format("{0} 年 {1} 組", cls.Nen, cls.Kumi)
        ' For a single pupil, both bounds take the active row's roster number; for example, row
        ' number 7 gives Min = Max = 7.
        If csrFrm.SelectedJidoOnly Then
          prtData.MinMeiboNo = CType(model.GetValue(sprBody_Sheet1.ActiveRowIndex, SpreadCol.MEIBO_NO), Integer)
          prtData.MaxMeiboNo = CType(model.GetValue(sprBody_Sheet1.ActiveRowIndex, SpreadCol.MEIBO_NO), Integer)
        Else
          prtData.MinMeiboNo = csrFrm.MinMeiboNo
          prtData.MaxMeiboNo = csrFrm.MaxMeiboNo
        End If
        Using source As DataTable = prtData.GetPrintDataGaki()
          rpt.DataSource = source
          Using viewer As New ComReport.ComViewer
            viewer.Title = Me.Title + Me.SubTitle
            viewer.Report = rpt
            viewer.ShowDialog()
          End Using
        End Using

      Finally
        If rpt IsNot Nothing Then
          rpt.Dispose()
          rpt = Nothing
        End If
      End Try
    End Using

  End Sub
#End Region

#Region " Excel処理 "

  ''' <summary>
  ''' Like printing, but the range dialog runs with PrintMode False, and the output is an Excel copy
  ''' of the term template saved where the user chooses.
  ''' </summary>
  Private Sub ProcExcel()
    Using csrFrm As New F_WhereI
      Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sprBody_Sheet1.Models.Data
      csrFrm.C_TCN = Me.C_TCN
      csrFrm.C_CL = Me.C_CL
      csrFrm.JidoId = CStr(model.GetValue(sprBody_Sheet1.ActiveRowIndex, SpreadCol.JIDO_ID))
      csrFrm.PrintMode = False
      If csrFrm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
        Return
      End If

      Dim strTmpExcel, strSaveName, BookTitle As String
      strTmpExcel = EXL_TMP_FILE_GAKI


      Dim BookName As SY_GAKI
      BookName = C_CL.SY.L_SY_GAKI.FindData(C_CL.TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki)

      ' For example, a 4th-year class 1 with term name "1学期" gives the default name
      ' "4年1組_日常の記録（所見用）【1学期】.xlsx".
      strSaveName = String.Format(EXL_SAVE_FILE, BookName.NmGaki)                         '保存名
      BookTitle = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
      strSaveName = BookTitle & strSaveName
      Dim strFname As String = clsUtil.ExcelSaveFileDialog(Me, strTmpExcel, strSaveName)
      ' An empty path means the save dialog was left, so no file is made and no message is shown.
      If Not String.IsNullOrEmpty(strFname) Then
        MakeExcelFileGaki(strFname, csrFrm)
        ShowMessage(Me, メッセージID.MSG016)
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Fills the saved workbook with the same range logic as printing. The sheet is named after the
  ''' class, the title row is written, and one row per pupil starts at row 5. An empty result exits
  ''' before the book is opened.
  ''' </summary>
  Private Sub MakeExcelFileGaki(ByVal strExcelName As String, _
                           ByVal objFrm As F_WhereI)
    Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sprBody_Sheet1.Models.Data
    Dim prtData As SyokenPrintData = New SyokenPrintData()
    prtData.C_TC = G_TC
    prtData.C_CL = Me.C_CL
    prtData.Nen = clsGlobal.G_Nen                '年度
    prtData.Gaki = clsGlobal.G_Gaki              '学期           
    prtData.ClassId = Me.cmbClass.SelectedValue
    Dim cls As ComTeacher.TC_CLASS = G_TC.L_TC_CLASS.FindData(clsGlobal.G_TeacherId, Me.cmbClass.SelectedValue)
    prtData.ClassName = String.Format("{0} 年 {1} 組", cls.Nen, cls.Kumi)
    If objFrm.SelectedJidoOnly Then
      prtData.MinMeiboNo = CType(model.GetValue(sprBody_Sheet1.ActiveRowIndex, SpreadCol.MEIBO_NO), Integer)
      prtData.MaxMeiboNo = CType(model.GetValue(sprBody_Sheet1.ActiveRowIndex, SpreadCol.MEIBO_NO), Integer)
    Else
      prtData.MinMeiboNo = objFrm.MinMeiboNo
      prtData.MaxMeiboNo = objFrm.MaxMeiboNo
    End If
    Dim msg As String

    Using data As DataTable = prtData.GetPrintDataGaki()
      If data.Rows.Count = 0 Then
        Exit Sub
      End If
      With XlsCreator1
        .OpenBook(strExcelName, "")
        .SheetName = data.Rows(0).Item("ClassName").ToString()

        ' StrConv with vbWide turns the half-width spaces into full-width ones, spacing the class
        ' name, term name and output date across the title cell.
        msg = data.Rows(0).Item("ClassName").ToString() + StrConv(Space(14), vbWide) + data.Rows(0).Item("GakkiName").ToString() + StrConv(Space(23), vbWide) + data.Rows(0).Item("OutputDate").ToString()
        .Cell(ExlR1C1ToA1(ExcelRow.TITLE, 3)).Value = msg
        .Cell(ExlR1C1ToA1(ExcelRow.TITLE, 1)).Value = data.Rows(0).Item("ReportName")

        Dim rowNo As Integer = 5
        Dim cnt As Integer = 0
        For Each dataRow As DataRow In data.Rows
          .Cell(ExlR1C1ToA1(rowNo, ExcelCol.JIDO_NAME)).Value = String.Format("{0}番　{1}", dataRow.Item("Syuseki").ToString(), dataRow.Item("SeitoName").ToString())
          .Cell(ExlR1C1ToA1(rowNo, ExcelCol.STUDY)).Value = dataRow.Item("Gakusyu").ToString()
          .Cell(ExlR1C1ToA1(rowNo, ExcelCol.LIFE)).Value = dataRow.Item("Seikatsu").ToString()
          rowNo += 1
          cnt += 1
          ' RowCopy from row 4 runs after every row except the last. For 3 rows, the targets are
          ' rows 5 and 6 and nothing follows row 7.
          If cnt <= data.Rows.Count - 1 Then
            .RowCopy(4, rowNo - 1)
          End If
        Next

        ' CloseBook(True) writes the workbook to the chosen path.
        .CloseBook(True)
      End With
    End Using
  End Sub


#End Region

#Region "子供の言葉を変換処理"
  ''' <summary>
  ''' Runs the word-ending conversion dialog in Syoken mode. On OK, it syncs the grid into the
  ''' records, converts Study and Life for all pupils or only the active row's pupil, then redraws.
  ''' The result is not saved here but at the next SavePrintSetting.
  ''' </summary>
  Private Sub btn_SidoWordChanged_Click(sender As System.Object, e As System.EventArgs) Handles btnWordChanged.Click
    AllClearUndoRedo()

    Dim result As DialogResult = DialogResult.Cancel

    Using f As New PRJ_Sido.F_EndWordChangedSettei()
      f.kidoMode = PRJ_Sido.F_EndWordChangedSettei.Mode.Syoken
      result = f.ShowDialog(Me) '画面表示'
      If result = DialogResult.OK Then
        AllClearUndoRedo()
        ' Copying the grid first makes the conversion act on text typed but not yet stored.
        SetJD_INFO()
        Dim study As PRJ_Sido.EndWordChanged
        Dim life As PRJ_Sido.EndWordChanged
        For Each r As JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
          ' Column 4 is SpreadCol.JIDO_ID, the hidden key of the active row.
          Dim jidoId As String = CType(sprBody_Sheet1.Cells(sprBody_Sheet1.ActiveRowIndex, 4).Value, String)
          If f.Jido <> PRJ_Sido.F_PasteOption.児童.全児童 AndAlso r.JidoId <> jidoId Then
            Continue For '児童選択でない場合、選択児童のみ変換'
          End If
          Dim info As JD_INFO = C_CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, r.JidoId)
          study = New PRJ_Sido.EndWordChanged(info.Study) '子供の言葉インスタンス作成
          life = New PRJ_Sido.EndWordChanged(info.Life)
          info.Study = study.getEndWordChanged(f.changedDto)  '学習のようす'
          info.Life = life.getEndWordChanged(f.changedDto)    '学校生活のようす'
          ' A record with an empty JidoId is not passed to SetData, so it stays unregistered.
          If String.IsNullOrEmpty(info.JidoId) Then Continue For
          C_CL.L_JD_INFO.SetData(info)
        Next
        ' Reloads the grid from L_JD_INFO so the converted text appears in the cells.
        ProcSearch(ComControl.ComHimaFormB.画面表示理由.表示指示, Nothing)
      End If
    End Using
  End Sub
#End Region

End Class
