' Turns the cells of one Jido row in a report-card Excel sheet into values for that Jido and Gaki,
' and then writes them into the matching in-memory lists held by CL. Each constructor overload
' reads one kind of data, sets DataType and the key properties, and checks the input. Any bad cell
' adds an entry {sheet name, row, column letter, message} to lstError, but the value is still
' stored. Each データ設定_ override reads only the properties that the matching constructor filled, so
' the constructor must run first. Each override looks up an existing record by Jido.DAT.JidoId,
' Gaki and the other keys. A new record is created only when there is something to write;
' otherwise the found record is updated and passed back through SetData.
Imports JalvoRia.ExcelCreator.Xlsx

Public Class TutiInfo
    Inherits DataInfo

    ''' <summary>
    ''' Handles one subject cell. When code.Hyotei is False, the cell holds a letter evaluation for
    ''' a KantenCd and is checked against the scale set by Header.HyokaDankai. Otherwise it holds a
    ''' numeric grade checked against Header.HyoteiDankai. A scale value outside 1 to 5 matches no
    ''' Case, so no error is added.
    ''' </summary>
    Sub New(prmJido As PRJ_ExcelReadWrite.JidoInfo, Header As PRJ_ExcelReadWrite.GakusyuHeaderInfo,
           code As PRJ_ExcelReadWrite.HyokaHyoteiInfo, strValue As String, lstError As List(Of Object()))

        Dim result As Boolean
        Dim intHyotei As Integer

        Jido = prmJido
        Gaki = Header.Gaki
        SubjectCd = code.SubjectCd

        If Not code.Hyotei Then
            '評価

            DataType = Enumデータ種別.評価
            KantenCd = code.KantenCd

            ' A Nothing cell becomes an empty string, so the later Length and IndexOf calls never
            ' see Nothing; ToUpper accepts lowercase input, so "b" is stored as "B".
            If strValue Is Nothing Then
                Me.Hyoka = String.Empty
            Else
                Me.Hyoka = strValue.ToUpper()
            End If

            Select Case Header.HyokaDankai
                Case 1, 2, 3 '3,5,7段階評価
                    ' The Length test is needed because IndexOf matches substrings, so "AB" would
                    ' return 0 and pass. An empty value gives IndexOf = 0, so a blank cell passes
                    ' with no error. For example, "D" on scale 1 to 3 gives -1 and adds an error.
                    If Me.Hyoka.Length > 1 OrElse "ABC".IndexOf(Me.Hyoka) = -1 Then
                        lstError.Add({code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col),
                                      "A、B、Cのいずれかを入力してください。"})
                    End If

                Case 4 ' 4段階評価
                    If Me.Hyoka.Length > 1 OrElse "ABCD".IndexOf(Me.Hyoka) = -1 Then
                        lstError.Add({code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col),
                                      "A、B、C、Dのいずれかを入力してください。"})
                    End If

                Case 5 ' 5段階評価
                    If Me.Hyoka.Length > 1 OrElse "ABCDE".IndexOf(Me.Hyoka) = -1 Then
                        lstError.Add({code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col),
                                      "A、B、C、D、Eのいずれかを入力してください。"})
                    End If

            End Select
        Else
            '評定

            DataType = Enumデータ種別.評定
            ' For a blank cell nothing is checked and Hyotei keeps its default of -1.
            If Not String.IsNullOrEmpty(strValue) Then

                '数値 or エラー　に
                result = True

                ' IsNumeric accepts "2.5", but Integer.TryParse rejects it. That leaves intHyotei
                ' at 0 and result True, so Hyotei becomes 0 and an error is added. Text that is
                ' not numeric skips this block, leaves Hyotei at -1, and still reports an error.
                If IsNumeric(strValue) Then
                    intHyotei = 0
                    If Integer.TryParse(strValue, intHyotei) Then
                        Select Case Header.HyoteiDankai
                            Case 1, 2, 3 '3,4段階評定
                                If 1 <= intHyotei AndAlso intHyotei <= 3 Then
                                    result = False
                                End If

                            Case 4 ' 4段階評定
                                If 1 <= intHyotei AndAlso intHyotei <= 4 Then
                                    result = False
                                End If

                            Case 5 ' 5段階評定
                                If 1 <= intHyotei AndAlso intHyotei <= 5 Then
                                    result = False
                                End If

                        End Select
                    End If

                    ' An out-of-range value is stored as well. For example, "4" on scale 1 to 3
                    ' sets Hyotei = 4 and adds the "1、2、3" message.
                    Me.Hyotei = intHyotei
                End If

                If result Then
                    Select Case Header.HyoteiDankai
                        Case 1, 2, 3 '3,5,7段階評価
                            lstError.Add({code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col),
                                          "1、2、3のいずれかを入力してください。"})

                        Case 4 ' 4段階評価
                            lstError.Add({code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col),
                                          "1、2、3、4のいずれかを入力してください。"})

                        Case 5 ' 5段階評価
                            lstError.Add({code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col),
                                          "1、2、3、4、5のいずれかを入力してください。"})

                    End Select

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles one life-record item, identified by intRenNo. The allowed symbols come from the
    ''' header in the order HyokaKigo3, HyokaKigo2, HyokaKigo1, and empty ones are left out. The
    ''' error message lists the allowed symbols joined by "、". For example, symbols "◎","○","△" give
    ''' "◎、○、△のいずれかを入力してください。".
    ''' </summary>
    Sub New(prmJido As PRJ_ExcelReadWrite.JidoInfo, Header As PRJ_ExcelReadWrite.SeikatuHeaderInfo,
            strSheetName As String, intRenNo As Integer, intCol As Integer, strValue As String, lstError As List(Of Object()))

        Dim listKigo As List(Of String)

        DataType = Enumデータ種別.生活
        Jido = prmJido
        Gaki = Header.Gaki
        RenNo = intRenNo

        listKigo = New List(Of String)
        If Not String.IsNullOrEmpty(Header.HyokaKigo3) Then
            listKigo.Add(Header.HyokaKigo3)
        End If

        If Not String.IsNullOrEmpty(Header.HyokaKigo2) Then
            listKigo.Add(Header.HyokaKigo2)
        End If

        If Not String.IsNullOrEmpty(Header.HyokaKigo1) Then
            listKigo.Add(Header.HyokaKigo1)
        End If

        ' List.Contains compares exactly, so any difference in width or case counts as an invalid
        ' entry.
        If Not String.IsNullOrEmpty(strValue) Then
            If Not listKigo.Contains(strValue) Then
                lstError.Add({strSheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(intCol),
                     String.Join("、", listKigo.ToArray()) & "のいずれかを入力してください。"})

            End If
        End If


        ' In VB a Nothing string equals String.Empty, so a Nothing cell takes the first Case. The
        ' Cases are checked in order, so if two header symbols are equal, the HyokaKigo3 match
        ' ("A") wins. An unmatched value becomes empty even though an error was already recorded.
        Select Case strValue
            Case String.Empty
                Me.Hyoka = String.Empty

            Case Header.HyokaKigo3
                Me.Hyoka = "A"

            Case Header.HyokaKigo2
                Me.Hyoka = "B"

            Case Header.HyokaKigo1
                Me.Hyoka = "C"

            Case Else
                Me.Hyoka = String.Empty

        End Select

    End Sub

    ''' <summary>
    ''' Reads subject remarks for one subject column pair. Row 1 of intCol holds the subject code,
    ''' which CInt converts. The Komoku text is read from intCol only when Header.KobetuOption is 1,
    ''' and the Hyoka text is always read from intCol + 1. DataExist becomes True if either value is
    ''' not empty.
    ''' </summary>
    Sub New(xls As 通知表読込Excel, prmJido As PRJ_ExcelReadWrite.JidoInfo, Header As PRJ_ExcelReadWrite.TokugakuHeaderInfo, intCol As Integer)

        DataType = Enumデータ種別.教科別所見

        Jido = prmJido
        Gaki = Header.Gaki
        TokugakuKobetu = Header.KobetuOption

        'ヘッダ１行目（不可視）： 教科コード
        SubjectCd = CInt(xls.CellEx(1, intCol))

        If TokugakuKobetu = 1 Then
            '「児童・生徒ごとの設定」が有る場合、児童・生徒ごとの行項目

            'ヘッダー2行目：児童のデータ
            TokugakuKomoku = xls.GetCellValue(prmJido.Row, intCol)

            If Not String.IsNullOrEmpty(TokugakuKomoku) Then
                DataExist = True
            End If
        End If

        TokugakuHyoka = xls.GetCellValue(prmJido.Row, intCol + 1)

        If Not String.IsNullOrEmpty(TokugakuHyoka) Then
            DataExist = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the per-Jido items selected by prmType from columns Header.DataCol through
    ''' Header.LastCol. Every column read counts toward DataExist, but only columns at the listed
    ''' offsets are stored.
    ''' </summary>
    Sub New(xls As 通知表読込Excel, prmType As Enumデータ種別, Header As PRJ_ExcelReadWrite.GaikokugoHeaderInfo,
            prmJido As PRJ_ExcelReadWrite.JidoInfo, lstError As List(Of Object()))

        Dim intCol09 As Integer

        DataType = prmType
        Jido = prmJido
        Gaki = Header.Gaki

        Select Case prmType

            Case Enumデータ種別.通知表総合的な学習の時間の記録
                Dim strValue As String

                For intCol As Integer = Header.DataCol To Header.LastCol

                    strValue = xls.GetCellValue(Jido.Row, intCol)
                    If Not String.IsNullOrEmpty(strValue) Then
                        DataExist = True
                    End If

                    ' Offsets 0, 1 and 2 are stored. For example, DataCol = 4 and LastCol = 6 fill
                    ' Sougou, SKanten and SHyouka from columns 4, 5 and 6.
                    Select Case intCol
                        Case Header.DataCol
                            Sougou = strValue
                        Case Header.DataCol + 1
                            SKanten = strValue
                        Case Header.DataCol + 2
                            SHyouka = strValue
                    End Select
                Next

            Case Enumデータ種別.通知表外国語活動の記録
                Dim strValue As String

                For intCol As Integer = Header.DataCol To Header.LastCol

                    strValue = xls.GetCellValue(Jido.Row, intCol)
                    If Not String.IsNullOrEmpty(strValue) Then
                        DataExist = True
                    End If

                    ' Only offsets 1, 3, 5 and 6 are stored. Non-empty cells at offsets 0, 2 and 4
                    ' still set DataExist.
                    Select Case intCol
                        Case Header.DataCol + 1
                            Language = strValue
                        Case Header.DataCol + 3
                            LKanten = strValue
                        Case Header.DataCol + 5
                            LHyouka = strValue
                        Case Header.DataCol + 6
                            LSyoken = strValue
                    End Select
                Next

            Case Enumデータ種別.通知表道徳
                Dim strValue As String

                strValue = xls.GetCellValue(Jido.Row, Header.DataCol)
                If Not String.IsNullOrEmpty(strValue) Then
                    DataExist = True
                End If
                DotokuSyoken = strValue

            Case Enumデータ種別.通知表総合所見
                Dim strValue As String

                strValue = xls.GetCellValue(Jido.Row, Header.DataCol)
                If Not String.IsNullOrEmpty(strValue) Then
                    DataExist = True
                End If
                Syoken = strValue

            Case Enumデータ種別.通知表交流学級担任からの所見
                Dim strValue As String

                strValue = xls.GetCellValue(Jido.Row, Header.DataCol)
                If Not String.IsNullOrEmpty(strValue) Then
                    DataExist = True
                End If
                KoryuSyoken = strValue

            Case Enumデータ種別.通知表学習所見
                Dim strValue As String

                strValue = xls.GetCellValue(Jido.Row, Header.DataCol)
                If Not String.IsNullOrEmpty(strValue) Then
                    DataExist = True
                End If
                GSyoken = strValue

            Case Enumデータ種別.通知表予備項目小
                Dim intItemNo As Integer
                Dim strValue As String

                For intCol As Integer = Header.DataCol To Header.LastCol
                    ' Row 1 holds the item number that keys YobiS. If two columns have the same
                    ' number, the later column overwrites the earlier one.
                    intItemNo = CInt(xls.CellEx(1, intCol))
                    strValue = CStr(xls.CellEx(Jido.Row, intCol))
                    ' Values longer than 10 characters add an error but are still stored in YobiS.
                    If strValue.Length > 10 Then
                        lstError.Add({xls.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(intCol), "10文字以下で入力してください。"})
                    End If
                    If Not String.IsNullOrEmpty(strValue) Then
                        DataExist = True
                    End If

                    If Not YobiS.ContainsKey(intItemNo) Then
                        YobiS.Add(intItemNo, strValue)
                    Else
                        YobiS(intItemNo) = strValue
                    End If
                Next

            Case Enumデータ種別.通知表予備項目記
                Dim intItemNo As Integer
                Dim strValue As String

                For intCol As Integer = Header.DataCol To Header.LastCol
                    intItemNo = CInt(xls.CellEx(1, intCol))
                    strValue = xls.GetCellValue(Jido.Row, intCol)
                    If Not String.IsNullOrEmpty(strValue) Then
                        DataExist = True
                    End If

                    ' Item numbers 11 to 20 map to slots 0 to 9. For example, item 13 goes to
                    ' YobiK(2). A number outside that range raises an index exception.
                    ' データ設定_通知表予備項目記 reverses this mapping with intI + 10.
                    YobiK(intItemNo - 11) = strValue
                Next

            ' Uses fixed columns 4 to 12 and ignores Header.DataCol. The first loop only checks
            ' that the odd columns 5, 7, 9 and 11 are blank or "○"; storage happens in the second
            ' loop whatever the result.
            Case Enumデータ種別.通知表学級活動の記録
                '通知表学級活動の記録（2学期・3学期）
                '◎列と文字列チェック

                For intCol09 = 5 To 11 Step 2
                    Dim strCell As String

                    strCell = CStr(xls.CellEx(Jido.Row, intCol09))

                    If Not String.IsNullOrEmpty(strCell) Then
                        If strCell <> "○" Then
                            lstError.Add({xls.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(intCol09), "○を入力してください。"})
                        End If
                    End If
                Next

                For intCol09 = 4 To 12
                    Dim strCell As String

                    strCell = CStr(xls.CellEx(Jido.Row, intCol09))
                    ' Column 12 is read again through GetCellValue, replacing the value converted
                    ' by CStr.
                    If intCol09 = 12 Then
                        strCell = xls.GetCellValue(Jido.Row, intCol09)
                    End If

                    If Not String.IsNullOrEmpty(strCell) Then
                        DataExist = True
                    End If

                    Select Case intCol09
                        Case 4
                            Gkatsu = strCell
                        Case 5
                            GkatsuM = strCell
                        Case 6
                            Jkatsu = strCell
                        Case 7
                            JkatsuM = strCell
                        Case 8
                            Ckatsu = strCell
                        Case 9
                            CkatsuM = strCell
                        Case 10
                            Gyoji = strCell
                        Case 11
                            GyojiM = strCell
                        Case 12
                            TSyoken = strCell
                    End Select
                Next

        End Select

    End Sub

    ''' <summary>
    ''' A result whose JidoId is empty is treated as "no record yet". A new record is created only
    ''' if Hyoka is not empty, and it is marked with AddFlg = 1. An existing record with KakuteiFlg
    ''' = 1 is left unchanged. Any other existing record gets Hyoka overwritten, even with an empty
    ''' value.
    ''' </summary>
    Public Overrides Sub データ設定_通知表評価(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_HYOKA = CL.L_JD_AYUMI_HYOKA.FindData(
            Jido.DAT.JidoId, Gaki, SubjectCd, KantenCd)

        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If String.IsNullOrEmpty(Hyoka) Then
                Exit Sub
            End If
            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.SubjectCd = SubjectCd
            jrhDat.KantenCd = KantenCd
            jrhDat.AddFlg = 1
        Else
            If jrhDat.KakuteiFlg = 1 Then
                Exit Sub
            End If
        End If

        jrhDat.Hyoka = Hyoka
        CL.L_JD_AYUMI_HYOKA.SetData(jrhDat)

    End Sub

    ''' <summary>
    ''' Hyotei = -1 means no number was read, so no new record is created. An existing record
    ''' without KakuteiFlg = 1 receives the -1.
    ''' </summary>
    Public Overrides Sub データ設定_通知表評定(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_HYOTEI = CL.L_JD_AYUMI_HYOTEI.FindData(
            Jido.DAT.JidoId, Gaki, SubjectCd)

        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Me.Hyotei = -1 Then Exit Sub
            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Me.Gaki
            jrhDat.SubjectCd = Me.SubjectCd
            jrhDat.AddFlg = 1
        Else
            If jrhDat.KakuteiFlg = 1 Then
                Exit Sub
            End If
        End If

        jrhDat.Hyotei = Me.Hyotei

        CL.L_JD_AYUMI_HYOTEI.SetData(jrhDat)

    End Sub

    ''' <summary>
    ''' Unlike the evaluation and grade writers, this method neither sets AddFlg on a new record nor
    ''' checks KakuteiFlg on an existing one.
    ''' </summary>
    Public Overrides Sub データ設定_通知表生活(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_SEIKATSU = CL.L_JD_AYUMI_SEIKATSU.FindData(
            Jido.DAT.JidoId, Gaki, RenNo)

        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If String.IsNullOrEmpty(Hyoka) Then Exit Sub
            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Me.Gaki
            jrhDat.RenNo = Me.RenNo

        End If

        jrhDat.Hyoka = Hyoka
        CL.L_JD_AYUMI_SEIKATSU.SetData(jrhDat)

    End Sub

    ''' <summary>
    ''' Several writers share the one JD_AYUMI_JIDO record per JidoId and Gaki, and each sets only
    ''' its own fields, so data from different constructors accumulates in one record. DataExist
    ''' only decides whether a missing record is created; an existing record is overwritten even
    ''' with empty values.
    ''' </summary>
    Public Overrides Sub データ設定_通知表総合的な学習の時間の記録(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
           Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1

        End If

        jrhDat.Sougou = Sougou
        jrhDat.SKanten = SKanten
        jrhDat.SHyouka = SHyouka
        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)

    End Sub

    Public Overrides Sub データ設定_通知表外国語活動の記録(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1

        End If

        jrhDat.Language = Language
        jrhDat.LKanten = LKanten
        jrhDat.LHyouka = LHyouka
        jrhDat.LSyoken = LSyoken


        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)

    End Sub

    Public Overrides Sub データ設定_通知表道徳(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1

        End If

        jrhDat.DotokuSyoken = DotokuSyoken
        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)

    End Sub

    Public Overrides Sub データ設定_通知表総合所見(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1

        End If

        jrhDat.Syoken = Syoken
        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)

    End Sub

    ''' <summary>
    ''' The record key includes SubjectCd, which was read from row 1 of the sheet. No AddFlg is set
    ''' here.
    ''' </summary>
    Public Overrides Sub データ設定_通知表教科別所見(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_TOKUGAKU = CL.L_JD_AYUMI_TOKUGAKU.FindData(
            Jido.DAT.JidoId, Gaki, SubjectCd)

        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.SubjectCd = SubjectCd
        End If

        ' Komoku is written only in per-Jido mode, so an existing Komoku stays when the option is
        ' off.
        If Me.TokugakuKobetu = 1 Then
            jrhDat.Komoku = Me.TokugakuKomoku
        End If
        jrhDat.Hyoka = Me.TokugakuHyoka

        CL.L_JD_AYUMI_TOKUGAKU.SetData(jrhDat)

    End Sub

    Public Overrides Sub データ設定_通知表交流学級担任からの所見(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1

        End If

        jrhDat.KoryuSyoken = KoryuSyoken
        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)

    End Sub

    ''' <summary>
    ''' Only the item numbers present in YobiS are written, each to YobiValue at the same number.
    ''' </summary>
    Public Overrides Sub データ設定_通知表予備項目小(CL As ComClass.CL)

        Dim itemNo As Integer
        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)

        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1
        End If

        For Each itemNo In YobiS.Keys
            jrhDat.YobiValue(itemNo) = YobiS(itemNo)
        Next

        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)
    End Sub

    ''' <summary>
    ''' All ten slots are written, so YobiValue(11) to YobiValue(20) are replaced by YobiK(0) to
    ''' YobiK(9), including blanks.
    ''' </summary>
    Public Overrides Sub データ設定_通知表予備項目記(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1
        End If

        For intI As Integer = 1 To 10
            jrhDat.YobiValue(intI + 10) = YobiK(intI - 1)
        Next

        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)

    End Sub

    Public Overrides Sub データ設定_通通知表学習所見(CL As ComClass.CL)

        Dim jrhDat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(
            Jido.DAT.JidoId, Gaki)
        If String.IsNullOrEmpty(jrhDat.JidoId) Then
            If Not DataExist Then Exit Sub

            jrhDat.JidoId = Jido.DAT.JidoId
            jrhDat.Gaki = Gaki
            jrhDat.AddFlg = 1

        End If

        jrhDat.GSyoken = GSyoken
        CL.L_JD_AYUMI_JIDO.SetData(jrhDat)
    End Sub

#Region "プロパティ　小学校通知表"

    Public Property SubjectCd As Integer
    Public Property KantenCd As Integer
    Public Property Hyoka As String
    ''' <summary>
    ''' -1 is the "not read" marker that データ設定_通知表評定 tests before creating a record.
    ''' </summary>
    Public Property Hyotei As Integer = -1  '小学校通知表
    Public Property RenNo As Integer
    Public Property Sougou As String
    Public Property SKanten As String
    Public Property SHyouka As String
    Public Property Language As String
    Public Property LKanten As String
    Public Property LHyouka As String
    Public Property LSyoken As String
    Public Property DotokuSyoken As String
    Public Property Syoken As String
    Public Property KoryuSyoken As String
    Public Property GSyoken As String
    ''' <summary>
    ''' 1 switches on the per-Jido Komoku column, which is read in the constructor and written in
    ''' データ設定_通知表教科別所見.
    ''' </summary>
    Public Property TokugakuKobetu As Integer = 0
    Public Property TokugakuKomoku As String
    Public Property TokugakuHyoka As String

    ''' <summary>
    ''' 予備項目（数値）
    ''' </summary>
    Public Property YobiS As New Dictionary(Of Integer, String)  '10文字以下の項目

    ''' <summary>
    ''' 予備項目（記述）
    ''' </summary>
    Public Property YobiK As String() = {"", "", "", "", "", "", "", "", "", ""}

#End Region


End Class
