' Lays out up to 56 seat positions in a grid for four outputs (the on-screen editor, an Excel
' sheet and two printed-form styles) and writes the Excel seating chart. calcStandardLocation2
' finds the first desk's corner from the print width, desk width and aisle widths. Seat_Setting2
' walks from that corner row by row and stores each position in CtrlList, CtrlListExcel,
' CtrlListPrintP or CtrlListPrintS, depending on the mode flag. subKyotakuLocation stacks the
' teacher-desk panel and the desk grid and sets the matching radio buttons. ExcelCreate pastes a
' template block at each occupied seat's cell from CtrlListExcel, fills the title cells and saves
' the book.
Imports ComClass
Imports ComShare
Imports ComDB
Imports System.Collections.Generic
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports

Partial Public Class F_Seat
    Inherits ComControl.ComHimaFormC

#Region "Private Variable"
#End Region

    ''' <summary>
    ''' Positions 56 seat slots for the mode in wkProcessFLG: 0 is the screen, 1 is Excel, 2 is the
    ''' icon form and 3 is the ruled form. wkPrintDC selects the print-size entry in the width and
    ''' height tables.
    ''' </summary>
    Public Sub Seat_Setting2(ByVal wkProcessFLG As Integer, _
                            Optional ByVal wkPrintDC As Integer = 0)
        Try
            Dim K As Integer = 1
            Dim I As Integer = 0
            Dim wkPointOrg As PointF = New PointF(0, 0)
            Dim wkPoint As PointF = New PointF(0, 0)
            Dim wkHaiti As Integer = 1
            Dim wkKyotak As Integer = 1
            Dim wkDeskWidth As Single = 1
            Dim wkPassWidth As ArrayList = New ArrayList
            Dim wkPassHight As ArrayList = New ArrayList
            ' Layout used on every call: 7 rows by 7 columns, desks grouped in pairs, teacher desk
            ' below (KyotakuIti 2). Every slot after 49 is therefore unused.
            Dim D_JD_ZASEKI As JD_ZASEKI = New JD_ZASEKI
            D_JD_ZASEKI.Haiti = 2
            D_JD_ZASEKI.TukueTate = 7
            D_JD_ZASEKI.TukueYoko = 7
            D_JD_ZASEKI.KyoTak = 2
            D_JD_ZASEKI.KyotakuIti = 2

            wkHaiti = D_JD_ZASEKI.Haiti
            ' wkKyotak is the direction multiplier. With the teacher desk below, the grid is
            ' walked right to left and bottom to top, so each step subtracts widths and heights.
            ' Other KyotakuIti values keep 1.
            Select Case D_JD_ZASEKI.KyotakuIti
                Case 1  '教卓位置（上）
                    wkKyotak = 1
                Case 2  '教卓位置（下）
                    wkKyotak = -1
                Case Else
            End Select

            Select Case wkProcessFLG
                Case 0      'ユーザー設定
                    wkDeskWidth = Tuk_1.Width
                    wkPassWidth = Constants.PosSetting_M.PassWidth
                    wkPassHight = Constants.PosSetting_M.PassHight
                    ' Both entries of the shared starting-Y table are set here before
                    ' calcStandardLocation2 reads them. This places the first row 86 units above
                    ' the bottom of GrpTukuJ.
                    Constants.PosSetting_M.pointY_Inner(0) = GrpTukuJ.Height - 86
                    Constants.PosSetting_M.pointY_Inner(1) = GrpTukuJ.Height - 86
                Case 1      'エクセル
                    wkDeskWidth = Constants.PosSetting_E.deskWidth
                    wkPassWidth = Constants.PosSetting_E.PassWidth
                    wkPassHight = Constants.PosSetting_E.PassHight
                Case 2      '台紙（アイコン）
                    wkDeskWidth = Constants.PosSetting_P.deskWidthIcon
                    wkPassWidth = Constants.PosSetting_P.PassWidthIcon
                    wkPassHight = Constants.PosSetting_P.PassHightIcon
                Case 3      '台紙（罫線）
                    wkDeskWidth = Constants.PosSetting_P.deskWidthRule
                    wkPassWidth = Constants.PosSetting_P.PassWidthRule
                    wkPassHight = Constants.PosSetting_P.PassHightRule
            End Select

            'Point取得
            wkPointOrg = calcStandardLocation2(D_JD_ZASEKI, wkProcessFLG, wkPrintDC)

            For J As Integer = 1 To 56
                '************** Location LOOP **************
                '列
                If D_JD_ZASEKI.TukueYoko <= I Then
                    '次の行へ
                    K += 1
                    'Point初期化
                    I = 1
                Else
                    'TukueYoko++
                    I += 1
                End If


                '行
                If K = 1 AndAlso K = I Then
                    ' Seat 1 takes the origin unchanged.
                    wkPoint = wkPointOrg
                Else
                    If I = 1 Then
                        wkPoint.X = wkPointOrg.X
                    Else
                        ' Each further column moves one desk width in the walk direction.
                        wkPoint.X += wkKyotak * wkDeskWidth
                    End If

                    ' An aisle is added after every Haiti desks; with Haiti 2 that is before
                    ' columns 3, 5 and 7. Trace with origin X 405, desk 50, aisle 20 and wkKyotak
                    ' -1: the columns land at 405, 355, 285, 235, 165, 115 and 45.
                    If (I - 1) Mod wkHaiti = 0 AndAlso I <> 1 Then
                        '通路 + 机幅 + 最後列補正
                        wkPoint.X += wkKyotak * wkPassWidth(D_JD_ZASEKI.Haiti)(D_JD_ZASEKI.TukueYoko)
                    Else
                        '通路+机幅
                        Select Case wkProcessFLG
                            Case 2
                                '台紙（アイコン）
                            Case 3
                                '台紙（罫線）
                            Case Else
                                ' Screen and Excel positions get no extra offset. The two printed
                                ' forms add 0.01 to every non-aisle column, including column 1,
                                ' against the walk direction (+0.01 when walking leftwards).
                                GoTo _NEXT
                        End Select
                        wkPoint.X += IIf(wkKyotak = 1, -1, 1) * 0.01
                    End If

_NEXT:
                    ' Y changes only at column 1. The first row keeps the origin Y; later rows
                    ' step by the row height for this print size and row count, upward when the
                    ' teacher desk is below.
                    If I = 1 Then
                        If K = 1 Then
                            '初めての列
                            wkPoint.Y = wkPointOrg.Y
                        Else
                            '行の位置を足し込み
                            wkPoint.Y += wkKyotak * wkPassHight(wkPrintDC)(D_JD_ZASEKI.TukueTate)
                        End If
                    End If
                End If

                '************** Location LOOP END **************

                Select Case wkProcessFLG
                    Case 0      'ユーザー設定
                        '位置設定
                        If J > (D_JD_ZASEKI.TukueTate * D_JD_ZASEKI.TukueYoko) Then
                            ' Slots beyond rows × columns (50–56 here) are hidden, but every slot
                            ' is still moved.
                            CtrlList(J).Visible = False
                        Else
                            CtrlList(J).Visible = True
                        End If
                        ' Point takes integers, so the Single coordinates are converted to whole
                        ' numbers here.
                        CtrlList(J).Location = New Point(wkPoint.X, wkPoint.Y)
                    Case 1      'エクセル
                        '位置設定
                        If J > (D_JD_ZASEKI.TukueTate * D_JD_ZASEKI.TukueYoko) Then
                            ' Excel mode stores cell coordinates instead of moving controls, and
                            ' unused slots are cleared to Nothing.
                            CtrlListExcel(J) = Nothing
                        Else
                            CtrlListExcel(J) = New Point(wkPoint.X, wkPoint.Y)
                        End If
                    Case 2      '台紙（アイコン）
                        '位置設定
                        If J > (D_JD_ZASEKI.TukueTate * D_JD_ZASEKI.TukueYoko) Then
                            ' Printed-form controls take the PointF as is, keeping two-decimal
                            ' positions. This branch hides controls but never makes them visible
                            ' again.
                            CtrlListPrintP(J).Visible = False
                        End If
                        CtrlListPrintP(J).Location = wkPoint
                    Case 3      '台紙（罫線）
                        '位置設定
                        If J > (D_JD_ZASEKI.TukueTate * D_JD_ZASEKI.TukueYoko) Then
                            CtrlListPrintS(J).Visible = False
                        End If
                        CtrlListPrintS(J).Location = wkPoint
                End Select
            Next

            D_JD_ZASEKI = Nothing
        Catch ex As Exception
            Throw ex
        Finally
            Select Case wkProcessFLG
                Case 0      'ユーザー設定
                    ' Runs even when the layout throws, so in mode 0 the screen grid is always
                    ' shown again.
                    GrpTukuJ.Visible = True
                Case 1      'エクセル
                Case 2      '台紙（アイコン）
                Case 3      '台紙（罫線）
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Returns the top-left corner of the first desk Seat_Setting2 places. Grid width is desks ×
    ''' desk width plus one aisle per completed group: 7 desks in groups of 2, desk 50 and aisle 20
    ''' give 7×50 + 3×20 = 410. On a 500-wide page the margin is 45. With the teacher desk above, X
    ''' is 45; with it below, X is 500 − 45 − 50 = 405, the rightmost desk, because the walk then
    ''' runs leftwards. Haiti must be at least 1, since it is an integer divisor.
    ''' </summary>
    Private Function calcStandardLocation2(ByRef D_JD_ZASEKI As JD_ZASEKI, _
                                ByVal wkProcessFLG As Integer, _
                                Optional ByVal wkPrintDC As Integer = 0) As PointF
        Dim wkPointX As Single = 0
        Dim wkPointY As Single = 0
        Dim wkHaiti As Integer
        Dim wkKukan As Single
        Dim wkPassWidth As Single()
        Dim wkDeskWidth As Single
        Dim wkPassHight As Single()
        Dim wkHightBaisu As Single
        Dim wkPrintWidth As Single
        Dim wkTukuePassWidth As Single
        Try
            wkPrintWidth = 0
            wkDeskWidth = 0
            wkHaiti = 1
            wkKukan = 0
            wkPassWidth = {0}
            wkPassHight = {0}
            wkHightBaisu = 0
            wkTukuePassWidth = 0

            '机の間隔（例：１－２－１（机－通路－机））
            wkHaiti = D_JD_ZASEKI.Haiti

            ' wkHightBaisu is the fixed Y used when the teacher desk is above. wkPassHight
            ' supplies the starting Y per print size when it is below.
            Select Case wkProcessFLG
                Case 0      'ユーザー設定
                    wkPrintWidth = GrpTukuJ.Width
                    wkDeskWidth = Tuk_1.Width
                    wkPassWidth = Constants.PosSetting_M.PassWidth(D_JD_ZASEKI.Haiti)
                    wkHightBaisu = 18
                    wkPassHight = Constants.PosSetting_M.pointY_Inner
                Case 1      'エクセル
                    wkPrintWidth = Constants.PosSetting_E.PrintWidth(wkPrintDC)
                    wkDeskWidth = Constants.PosSetting_E.deskWidth
                    wkPassWidth = Constants.PosSetting_E.PassWidth(D_JD_ZASEKI.Haiti)
                    wkHightBaisu = 10
                    wkPassHight = Constants.PosSetting_E.pointY_Inner
                Case 2      '台紙（アイコン）
                    wkPrintWidth = Constants.PosSetting_P.PrintWidthIcon(wkPrintDC)
                    wkDeskWidth = Constants.PosSetting_P.deskWidthIcon
                    wkPassWidth = Constants.PosSetting_P.PassWidthIcon(D_JD_ZASEKI.Haiti)
                    wkHightBaisu = 1.04F
                    wkPassHight = Constants.PosSetting_P.pointY_InnerIcon
                Case 3      '台紙（罫線）
                    wkPrintWidth = Constants.PosSetting_P.PrintWidthRule(wkPrintDC)
                    wkDeskWidth = Constants.PosSetting_P.deskWidthRule
                    wkPassWidth = Constants.PosSetting_P.PassWidthRule(D_JD_ZASEKI.Haiti)
                    wkHightBaisu = 1.2F
                    wkPassHight = Constants.PosSetting_P.pointY_InnerRule
            End Select

            '通路の間隔
            If D_JD_ZASEKI.TukueYoko > 0 AndAlso D_JD_ZASEKI.TukueYoko < wkPassWidth.Length Then
                wkTukuePassWidth = wkPassWidth(D_JD_ZASEKI.TukueYoko)
            Else
                ' A zero or negative column count, or one not below the array length, uses entry 0.
                wkTukuePassWidth = wkPassWidth(0)
            End If

            '基本机の間隔 * num(机）
            wkKukan += D_JD_ZASEKI.TukueYoko * wkDeskWidth
            wkKukan += ((D_JD_ZASEKI.TukueYoko - 1) \ wkHaiti) * wkTukuePassWidth

            ' KyotakuIti values other than 1 and 2 leave the point at (0,0).
            If D_JD_ZASEKI.KyotakuIti = 1 Then     '教卓位置（上）
                '（印字幅-間隔）／２
                wkPointX = (wkPrintWidth - wkKukan) / 2
                wkPointY = wkHightBaisu
            ElseIf D_JD_ZASEKI.KyotakuIti = 2 Then     '教卓位置（下）
                '教卓位置（下）
                wkPointX = wkPrintWidth - ((wkPrintWidth - wkKukan) / 2) - wkDeskWidth
                wkPointY = wkPassHight(wkPrintDC)
            End If

            Select Case wkProcessFLG
                Case 0, 1
                    ' Screen and Excel coordinates are rounded to whole numbers, printed-form ones
                    ' to two decimals; Math.Round rounds halves to even. Unknown modes return
                    ' (0,0).
                    Return New PointF(Math.Round(wkPointX), Math.Round(wkPointY))
                Case 2, 3     '台紙（アイコン)
                    Return New PointF(Math.Round(wkPointX, 2), Math.Round(wkPointY, 2))
                Case Else
                    Return New PointF(0, 0)
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the seat record for the current class, shows the teacher-desk marker for KyoTak and
    ''' checks the matching radio buttons. It then stacks the teacher panel GrpTukuT and the desk
    ''' grid GrpTukuJ according to KyotakuIti. _KyotakuChangeFlg stays True throughout and is reset
    ''' in Finally, even on error.
    ''' </summary>
    Private Sub subKyotakuLocation()
        Try
            _KyotakuChangeFlg = True
            Dim D_JD_ZASEKI As JD_ZASEKI = C_JD_ZASEKI.FindData(GL.clsGlobal.G_ClassId)

            ' All three markers are hidden first, so exactly one shows for KyoTak 1–3 and none for
            ' any other value.
            KyotakLeft.Visible = False
            KyotakCenter.Visible = False
            KyotakRight.Visible = False
            Select Case D_JD_ZASEKI.KyoTak
                Case 1          '左
                    KyotakLeft.Visible = True
                    Kyotaku_L.Checked = True
                Case 2          '中央
                    KyotakCenter.Visible = True
                    Kyotaku_C.Checked = True
                Case 3          '右
                    KyotakRight.Visible = True
                    Kyotaku_R.Checked = True
            End Select

            Select Case D_JD_ZASEKI.KyotakuIti
                Case 1          '上
                    Kyotaku_O.Checked = True
                Case 2          '下
                    Kyotaku_T.Checked = True
            End Select

            'GrpTukuJ-------------------------
            Select Case D_JD_ZASEKI.KyotakuIti
                Case 1          '上
                    ' The teacher panel is placed first, centred with a 2-unit inset: a panel 600
                    ' wide and GrpTukuT 200 wide give X 199. The grid then sits directly under it
                    ' and keeps its X.
                    GrpTukuT.Location = New Point((Me.pnlFill2.Width - GrpTukuT.Width - 2) / 2, 2)
                    GrpTukuJ.Location = New Point(GrpTukuJ.Location.X, GrpTukuT.Location.Y + GrpTukuT.Height)
                Case 2          '下
                    ' The order reverses when the teacher desk is below: the grid goes to the
                    ' top-left and the panel is placed from the grid's bottom edge.
                    GrpTukuJ.Location = New Point(2, 2)
                    GrpTukuT.Location = New Point((Me.pnlFill2.Width - GrpTukuT.Width - 2) / 2, GrpTukuJ.Location.Y + GrpTukuJ.Height)
                Case Else
            End Select
        Catch ex As Exception
            Throw ex
        Finally
            _KyotakuChangeFlg = False
        End Try
    End Sub


    ''' <summary>
    ''' Writes the seating chart to the workbook at the path the user picks. Returns False if the
    ''' dialog gives no path and True once the book is saved. Options on frmSub decide which title
    ''' cells are filled.
    ''' </summary>
    Private Function ExcelCreate(ByVal frmSub As F_Seat_Print) As Boolean
        Try

            Dim D_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

            Dim D_JD_ZASEKI As JD_ZASEKI = C_JD_ZASEKI.FindData(GL.clsGlobal.G_ClassId)


            'コピー元ファイル名
            Dim strSrcFile As String = String.Empty
            'デフォルトファイル名
            Dim strDefFile As String = String.Empty
            'フルパス
            Dim strFullPath As String
            '保存パス
            Dim strSavePath As String

            ' S01 picks the template; values other than "2" or "3" leave the source name empty.
            If D_TC_PRINT_DEFAULT.S01 = 2.ToString Then           '罫線のみ
                strSrcFile = "座席表-【罫線のみ】.xlsx"
            ElseIf D_TC_PRINT_DEFAULT.S01 = 3.ToString Then      '罫線で評価欄あり
                strSrcFile = "座席表-【罫線で評価欄あり】.xlsx"
            End If

            strDefFile = System.IO.Path.GetFileNameWithoutExtension(strSrcFile) & ".xlsx"

            ' The suggested name is grade and class followed by the template name; grade 3, class
            ' 2 gives "3年2組_" plus that name.
            strFullPath = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_" & strDefFile


            '保存ファイル名をダイアログで指定
            strSavePath = clsUtil.ExcelSaveFileDialog(Me, strSrcFile, strFullPath)

            ' A null or empty path ends the export without opening any book.
            If String.IsNullOrEmpty(strSavePath) Then
                Return False
            End If

            ' Set right after OpenBook, so the error path closes the book without saving only when
            ' it was actually opened.
            Dim bookOpened As Boolean = False
            Try
                With XlsCreator1


                    Dim eachType As Integer = 0

                    ' Sheet 1 is used for a six-column layout and sheet 0 for every other column
                    ' count. The same index drives Seat_Setting, the title cell tables and which
                    ' sheet is deleted.
                    eachType = IIf(D_JD_ZASEKI.TukueYoko = 6, 1, 0)


                    Dim strSelectSubjectNM = frmSub.GetSelectSubjectNM()

                    .OpenBook(strSavePath, String.Empty)
                    bookOpened = True
                    .SheetNo = eachType

                    ' Must run before the loop, which reads CtrlListExcel; in Seat_Setting2, mode
                    ' 1 is the path that fills that array with cell positions.
                    Seat_Setting(1, eachType)

                    'CtrlListExcel
                    For i As Integer = 1 To 56
                        Dim D_ControlLocation As Point = CtrlListExcel(i)
                        Dim D_JD_BASE As JD_BASE = C_CL.L_JD_BASE.FindDataZaseki(GL.clsGlobal.G_ClassId, i)

                        ' Only occupied seats are drawn. The FC1:FN6 block is pasted with its
                        ' top-left at the seat's column and row, and the roll number goes in that
                        ' cell. When chosen, the name goes two columns to the right: Name for
                        ' combo index 0, FName otherwise.
                        If D_JD_BASE.JidoId <> String.Empty Then
                            .Cell("FC1:FN6").Copy()
                            .Pos(D_ControlLocation.X, D_ControlLocation.Y).Paste()

                            .Pos(D_ControlLocation.X, D_ControlLocation.Y).Value = D_JD_BASE.MeiboNo

                            If CType(frmSub, F_Seat_Print).chkJido.Checked = True Then
                                If CType(frmSub, F_Seat_Print).cmbJido.SelectedIndex = 0 Then
                                    .Pos(D_ControlLocation.X + 2, D_ControlLocation.Y).Value = D_JD_BASE.Name
                                Else
                                    .Pos(D_ControlLocation.X + 2, D_ControlLocation.Y).Value = D_JD_BASE.FName
                                End If

                            End If

                        End If
                    Next


                    ' The teacher-desk block FC8:FN10 goes to a cell chosen by sheet type, front
                    ' or back position and left, centre or right placement.
                    Dim strKyotakPos As String = Constants.PosSetting_E.GetKyoTakPosition(eachType, D_JD_ZASEKI.KyotakuIti, D_JD_ZASEKI.KyoTak)

                    .Cell("FC8:FN10").Copy()
                    .Cell(strKyotakPos).Paste()

                    'タイトル設定
                    'クラス
                    Dim strClass As String = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組"

                    'タイトル設定
                    '日付
                    If CType(frmSub, F_Seat_Print).chkdate.Checked = True Then
                        ' The date is written as month/day without leading zeros, e.g. 4/7.
                        Dim today As Date = DateTime.Today
                        .Cell(Constants.PosSetting_E.Positon.Date_(eachType)).Value = today.Month.ToString & "/" & today.Day.ToString
                    End If

                    'クラス
                    .Cell(Constants.PosSetting_E.Positon.Class_(eachType)).Value = strClass

                    '時間割
                    If CType(frmSub, F_Seat_Print).ChkTime.Checked Then
                        .Cell(Constants.PosSetting_E.Positon.Timetable(eachType)).Value = CType(frmSub, F_Seat_Print).cmbTime.SelectedItem.ToString
                    End If

                    '教科
                    If CType(frmSub, F_Seat_Print).chkKyoka.Checked Then
                        .Cell(Constants.PosSetting_E.Positon.Subject(eachType)).Value = strSelectSubjectNM
                    End If

                    '担任
                    If CType(frmSub, F_Seat_Print).chkTangen.Checked Then
                        .Cell(Constants.PosSetting_E.Positon.Tangen(eachType)).Value = D_TC_PRINT_DEFAULT.S12
                    End If

                    Dim strSename As String = strClass
                    ' Round-tripping through code page 932 turns characters it cannot encode into
                    ' ?. Those, and any existing ? or ？, become ・ in the sheet name only, because
                    ' Excel rejects ? in sheet names; the class cell written above keeps the
                    ' original text.
                    Dim tmpByte As [Byte]() = System.Text.Encoding.GetEncoding(932).GetBytes(strSename)
                    strSename = System.Text.Encoding.GetEncoding(932).GetString(tmpByte)
                    If (strSename.Contains("?") Or strSename.Contains("？")) Then
                        strClass = strSename.Replace("?", "・").Replace("？", "・")
                    End If

                    'シート名設定
                    .SheetName = strClass
                    ' Deletes 15 columns from index 158 (column FC counted from zero). This
                    ' removes the template blocks, so it must come after every copy from them.
                    .ColumnDelete(158, 15)

                    ' Keeps only the sheet that was filled.
                    If eachType = 1 Then
                        .DeleteSheet(0, 1)
                    Else
                        .DeleteSheet(1, 1)
                    End If

                    ' Saves the changes and closes the book.
                    .CloseBook(True)

                End With
            Catch ex As Exception
                ' Closes without saving before rethrowing.
                If bookOpened Then XlsCreator1.CloseBook(False)
                Throw ex
            End Try


            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
