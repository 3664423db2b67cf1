' Writes the unit-item rows edited in the spread sheet back into the in-memory TC_TANGEN_SYO list,
' keyed by term, subject, unit code and serial number. First, records whose serial number no
' longer appears on a filled row are flagged as deleted. Then every filled row below the title row
' is copied into its record, with the delete flag cleared. Rows with an empty viewpoint code are
' skipped in both passes, so blanking that cell drops the row.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComDB
Imports ComTeacher
Imports ComTangen
Imports ComSpread
Imports ComShare.GL.clsGlobal
Imports PRJ_SetteiSyo.ComSubE

Partial Public Class F_SETTEISYO
    Inherits ComControl.ComHimaFormC

    '初期処理へ渡されるパラメータ

    'TABLE-CLASS

    '単元項目行
    Private Structure BACKUP

        Dim KantenCd As String
        Dim Daisetsu As String
        Dim Cyusetsu As String
        Dim Syosetsu As String
        Dim Haiten As String
    End Structure


    ''' <summary>
    ''' ブック情報を設定(登録する時に呼ぶ)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTC_TANGEN_SYO()
        ' Only self-made units (JisakuFlg = 1) are synced; for any other unit the list is left
        ' untouched.
        If _TC_TANGEN.JisakuFlg <> 1 Then Exit Sub
        Dim Match As Boolean = False                                    '行存在フラグ
        '行削除処理
        For Each T As TC_TANGEN_SYO In C_TCN.L_TC_TANGEN_SYO.FindList(G_Gaki, G_SubjectCd, _TangenCd)
            ' Reset for each record so that a match found for the previous record does not carry
            ' over.
            Match = False
            '一段目データ以下Spreadに存在する行を検索
            For R As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
                If Not String.IsNullOrEmpty(FpSpread1_Sheet1.Cells(R, COL_KantenCd).Value) Then
                    ' With Option Strict Off, the cell text is converted implicitly for the
                    ' comparison, so text "3" matches a RenNo of 3.
                    If T.RenNo = FpSpread1_Sheet1.Cells(R, COL_RenNo).Text Then     '連番一致
                        Match = True
                        Exit For
                    End If
                End If
            Next

            ' Deletion only sets a flag, so the record stays in the list for the later save.
            If Not Match Then
                'データマッチしなければ行削除
                T.DelFlg = 1                                            '削除フラグ = "1"
            End If
        Next

        'テーブルセットデータ作成
        For R As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            If String.IsNullOrEmpty(FpSpread1_Sheet1.Cells(R, COL_KantenCd).Value) Then Continue For

            ' The serial-number cell text must convert to Integer; together with term, subject and
            ' unit it selects the record this row writes to.
            Dim Syo As TC_TANGEN_SYO = C_TCN.L_TC_TANGEN_SYO.FindData(G_Gaki, G_SubjectCd, _TangenCd, CType(FpSpread1_Sheet1.Cells(R, COL_RenNo).Text, Integer))            '該当データ取得
            With Syo
                .TeacherId = G_TeacherId                                       '教員コード
                .Nen = G_Nen                                                                    '年度
                .Gaki = G_Gaki                                                              '学期
                .SubjectCd = G_SubjectCd                                               '科目コード
                .TangenCd = _TangenCd                                                               '単元コード
                .RenNo = CType(FpSpread1_Sheet1.Cells(R, COL_RenNo).Text, Integer)                      'Id = 連番
                .KantenCd = CInt(FpSpread1_Sheet1.Cells(R, COL_KantenCd).Value)                 '観点コード
                .Daisetsu = FpSpread1_Sheet1.Cells(R, COL_Daisetsu).Text                '大節
                .Cyusetsu = FpSpread1_Sheet1.Cells(R, COL_Cyusetsu).Text                '中節
                .Syosetsu = FpSpread1_Sheet1.Cells(R, COL_Syosetsu).Text                '小節
                .Haiten = CType(FpSpread1_Sheet1.Cells(R, COL_Haiten).Text, Integer)    '配点
                ' Clears any earlier delete flag so that a record whose row is back on the sheet
                ' is saved as live.
                .DelFlg = 0                                       '削除フラグ

                C_TCN.L_TC_TANGEN_SYO.SetData(Syo)
            End With
        Next
    End Sub
End Class
