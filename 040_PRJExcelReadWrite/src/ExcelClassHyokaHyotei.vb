' Turns a pupil's row on a guidance-record worksheet into a SidoInfo and then stores it in the
' record lists held by CL. A constructor either checks one evaluation or grade cell described by a
' HyokaHyoteiInfo, or reads every cell of the row for a given Enumデータ種別. Bad cells are added to
' lstError as sheet name, row, column letter and message, and reading carries on. Each データ設定
' override then looks up the matching record. It creates a new one only when the row holds
' something to store, and writes the result back with SetData.
Option Strict Off
Option Explicit On

Public Class HyokaHyoteiHeaderInfo
    Inherits HeaderBaseInfo

    Public Property LastSumRow As Integer
    Public Property LastKanten As Integer

    Public Sub New(DataId As String, CL As ComClass.CL, prmGaki As Integer)
        MyBase.New(DataId, CL, prmGaki)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Header reading is handed to the base class.
    ''' </summary>
    Public Sub ReadHeader(xls As ComControl.ComExcelEx)
        Dim Gaki As List(Of String) = MyBase.ReadHeader(xls)
    End Sub
End Class

Public Class SidoInfo
    Inherits DataInfo

    Public Property SubjectCd As Integer
    Public Property KantenCd As Integer
    Public Property Hyoka As String
    ''' <summary>
    ''' -1 means no grade was entered, and データ設定_指導要録評定 uses it to skip creating a record. An
    ''' out-of-range number is still kept here after its error is logged.
    ''' </summary>
    Public Property Hyotei As Integer = -1
    Public Property RenNo As Integer
    Public Property SGnaiyo As String
    Public Property SKanten As String
    Public Property SHyouka As String
    Public Property GKatsudo As String
    Public Property GKanten As String
    Public Property GHyouka As String
    Public Property GSyoken As String
    Public Property DotokuSyoken As String
    ''' <summary>
    ''' Ten slots indexed 0 to 9, copied to data.Kodo(1) through data.Kodo(10) when stored.
    ''' </summary>
    Public Property Kodo As String() = {"", "", "", "", "", "", "", "", "", ""}
    Public Property Syoken As String
    ''' <summary>
    ''' Eight slots, one per subject column; when Kyoka1Waku is True only slot 0 is filled.
    ''' </summary>
    Public Property KyokaSyoken As String() = {"", "", "", "", "", "", "", ""}
    Public Property Kyoka1Waku As Boolean = False
    Public Property YobiS As String() = {"", "", "", "", "", "", "", "", "", ""}
    Public Property YobiK As String() = {"", "", "", "", "", "", "", "", "", ""}

    ''' <summary>
    ''' Builds the entry for a single evaluation or grade cell, choosing the branch from code.Hyotei
    ''' and reporting into lstError rather than throwing.
    ''' </summary>
    Public Sub New(
                   prmJido As JidoInfo,
                   Header As HyokaHyoteiHeaderInfo,
                   code As HyokaHyoteiInfo,
                   strValue As String,
                   lstError As List(Of Object())
                   )
        Jido = prmJido
        Gaki = Header.Gaki
        SubjectCd = code.SubjectCd
        If code.Hyotei = False Then
            DataType = Enumデータ種別.指導要録_評価
            KantenCd = code.KantenCd
            If strValue Is Nothing Then
                Hyoka = String.Empty
            Else
                Hyoka = strValue.ToUpper
            End If

            ' Nothing has already become an empty string, and "ABC".IndexOf("") returns 0, so a
            ' blank cell passes. "a" is upper-cased to "A" and passes, while "AB" or "D" are
            ' reported.
            If Hyoka.Length > 1 OrElse "ABC".IndexOf(Hyoka) = -1 Then
                lstError.Add(New Object() {code.SheetName, Me.Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col), "A、B、Cのいずれかを入力してください。"})
            End If
        Else
            DataType = Enumデータ種別.指導要録_評定

            '数字チェック
            If String.IsNullOrEmpty(strValue) = False Then
                Dim ErrFlg As Boolean = True
                If IsNumeric(strValue) Then
                    Dim Value As Integer = 0
                    If Integer.TryParse(strValue, Value) Then
                        If Value >= 1 AndAlso Value <= 3 Then
                            ErrFlg = False
                        End If
                    End If
                    ' Example: "2" gives 2 with no error, and "5" gives 5 with an error. "2.5"
                    ' passes IsNumeric but fails TryParse, so Hyotei becomes 0 and an error is
                    ' logged. "x" fails IsNumeric, so Hyotei stays -1 and an error is logged.
                    Hyotei = Value
                End If
                If ErrFlg Then
                    lstError.Add(New Object() {code.SheetName, Me.Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col), "1、2、3のいずれかを入力してください。"})
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole row for prmType. DataExist becomes True when any cell read is non-empty, and
    ''' the データ設定 methods use it to decide whether a missing record should be created.
    ''' </summary>
    Public Sub New(xls As 読込Excel,
                   prmType As Enumデータ種別,
                   Header As HyokaHyoteiHeaderInfo,
                   prmJido As JidoInfo,
                   lstError As List(Of Object())
                   )
        DataType = prmType
        Jido = prmJido
        Gaki = Header.Gaki
        With xls
            Select Case prmType
                Case Enumデータ種別.指導要録_総合的な学習の時間の記録
                    ' Every column up to Header.LastCol counts toward DataExist, but only the
                    ' first three are kept.
                    For i As Integer = Header.DataCol To Header.LastCol
                        Dim Value = .GetCellValue(Jido.Row, i)
                        If String.IsNullOrEmpty(Value) = False Then
                            DataExist = True
                        End If
                        Select Case i
                            Case Header.DataCol
                                SGnaiyo = Value
                            Case Header.DataCol + 1
                                SKanten = Value
                            Case Header.DataCol + 2
                                SHyouka = Value
                        End Select
                    Next

                Case Enumデータ種別.指導要録_外国語活動の記録
                    ' Same pattern as above, with four kept columns starting at Header.DataCol.
                    For i As Integer = Header.DataCol To Header.LastCol
                        Dim Value = .GetCellValue(Jido.Row, i)
                        If String.IsNullOrEmpty(Value) = False Then
                            DataExist = True
                        End If
                        Select Case i
                            Case Header.DataCol
                                GKatsudo = Value
                            Case Header.DataCol + 1
                                GKanten = Value
                            Case Header.DataCol + 2
                                GHyouka = Value
                            Case Header.DataCol + 3
                                GSyoken = Value
                        End Select
                    Next

                Case Enumデータ種別.指導要録_道徳
                    Dim Value = .GetCellValue(Jido.Row, Header.DataCol)
                    If String.IsNullOrEmpty(Value) = False Then
                        DataExist = True
                    End If
                    DotokuSyoken = Value

                Case Enumデータ種別.指導要録_行動の記録

                    ' Ten consecutive columns starting at Header.DataCol. A non-empty value other
                    ' than ○ is reported, yet it is still stored and still sets DataExist.
                    For pI As Integer = 1 To 10
                        Dim Value As String = CStr(.CellEx(Me.Jido.Row, Header.DataCol + pI - 1))
                        If String.IsNullOrEmpty(Value) = False Then
                            If Value <> "○" Then
                                lstError.Add(New Object() {xls.SheetName, Me.Jido.Row, ComShare.clsUtil.ExlC1toA(Header.DataCol + pI - 1), "○を入力してください。"})
                            End If
                            DataExist = True
                        End If
                        Kodo(pI - 1) = Value
                    Next

                Case Enumデータ種別.指導要録_総合所見
                    Dim Value = .GetCellValue(Jido.Row, Header.DataCol)
                    If String.IsNullOrEmpty(Value) = False Then
                        DataExist = True
                    End If
                    Syoken = Value

                Case Enumデータ種別.指導要録_教科別所見
                    ' Row 1 of the first data column selects the layout. 0 means one shared text
                    ' cell, and anything else means eight separate subject columns.
                    Dim KyoukaCol = CInt(.CellEx(1, Header.DataCol))
                    If KyoukaCol = 0 Then
                        '複数教科（1つの文章）
                        Dim Value = .GetCellValue(Jido.Row, Header.DataCol)
                        If String.IsNullOrEmpty(Value) = False Then
                            DataExist = True
                        End If
                        KyokaSyoken(0) = Value
                        Kyoka1Waku = True
                    Else
                        '単一教科（国語、算数、）
                        For pI As Integer = 1 To 8
                            Dim Value = .GetCellValue(Jido.Row, Header.DataCol + pI - 1)
                            If String.IsNullOrEmpty(Value) = False Then
                                DataExist = True
                            End If
                            KyokaSyoken(pI - 1) = Value
                        Next
                    End If

                Case Enumデータ種別.指導要録_特別活動の記録
                    ' Only columns 5, 7, 9 and 11 are checked for ○. These fixed columns do not
                    ' depend on Header.DataCol.
                    For i As Integer = 5 To 11 Step 2
                        Dim Value As String = CStr(.CellEx(Jido.Row, i))
                        If String.IsNullOrEmpty(Value) = False Then
                            If Value <> "○" Then
                                lstError.Add(New Object() {xls.SheetName, Me.Jido.Row, ComShare.clsUtil.ExlC1toA(i), "○を入力してください。"})
                            End If
                        End If
                    Next
                    ' Columns 4 to 11 map in pairs through i - 4. For example, column 4 gives
                    ' offset 0 (Gkatsu) and column 5 gives offset 1 (GkatsuM), so the odd columns
                    ' are the ○ columns checked above.
                    For i As Integer = 4 To 11
                        Dim Value As String = CStr(.CellEx(Jido.Row, i))
                        If String.IsNullOrEmpty(Value) = False Then
                            DataExist = True
                        End If
                        Select Case i - 4
                            Case 0
                                Me.Gkatsu = Value
                            Case 1
                                Me.GkatsuM = Value
                            Case 2
                                Me.Jkatsu = Value
                            Case 3
                                Me.JkatsuM = Value
                            Case 4
                                Me.Ckatsu = Value
                            Case 5
                                Me.CkatsuM = Value
                            Case 6
                                Me.Gyoji = Value
                            Case 7
                                Me.GyojiM = Value
                        End Select
                    Next

            End Select
        End With
    End Sub

    ''' <summary>
    ''' The key is pupil id, Gaki, SubjectCd and the KantenCd converted by GetPKanten. An empty
    ''' JidoId on the result means no record was found. In that case a blank Hyoka stores nothing,
    ''' and otherwise the keys are filled and AddFlg is set to 1. For a found record Hyoka is
    ''' overwritten even when blank.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録評価(CL As ComClass.CL)
        Dim data = CL.L_JD_SIDO_HYOKA.FindData(Me.Jido.DAT.JidoId, Me.Gaki, Me.SubjectCd, ComShare.clsUtil.GetPKanten(Me.KantenCd))
        If String.IsNullOrEmpty(data.JidoId) Then
            If String.IsNullOrEmpty(Me.Hyoka) Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.SubjectCd = Me.SubjectCd
                data.KantenCd = ComShare.clsUtil.GetPKanten(Me.KantenCd)
                data.AddFlg = 1
            End If
        End If
        data.Hyoka = Me.Hyoka
        CL.L_JD_SIDO_HYOKA.SetData(data)
    End Sub

    ''' <summary>
    ''' Same lookup without KantenCd. For a found record Hyotei is written as-is, including -1 or an
    ''' out-of-range value.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録評定(CL As ComClass.CL)
        Dim data = CL.L_JD_SIDO_HYOTEI.FindData(Me.Jido.DAT.JidoId, Me.Gaki, Me.SubjectCd)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.Hyotei = -1 Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.SubjectCd = Me.SubjectCd
                data.AddFlg = 1
            End If
        End If
        data.Hyotei = Me.Hyotei
        CL.L_JD_SIDO_HYOTEI.SetData(data)
    End Sub

    ''' <summary>
    ''' L_JD_INFO keeps one record per Gaki and pupil id, and FindData takes them in that order.
    ''' Each setter here writes only its own fields, so rows of different data types fill the same
    ''' record.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録総合的な学習の時間の記録(CL As ComClass.CL)
        Dim data = CL.L_JD_INFO.FindData(Me.Gaki, Me.Jido.DAT.JidoId)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.DataExist = False Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.AddFlg = 1
            End If
        End If
        data.SGnaiyo = Me.SGnaiyo
        data.SKanten = Me.SKanten
        data.SHyouka = Me.SHyouka

        CL.L_JD_INFO.SetData(data)
    End Sub

    ''' <summary>
    ''' Same shared-record lookup as above. This method writes only the four foreign-language
    ''' fields, so the other fields of the record are untouched.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録外国語活動の記録(CL As ComClass.CL)
        Dim data = CL.L_JD_INFO.FindData(Me.Gaki, Me.Jido.DAT.JidoId)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.DataExist = False Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.AddFlg = 1
            End If
        End If
        data.GKatsudo = Me.GKatsudo
        data.GKanten = Me.GKanten
        data.GHyouka = Me.GHyouka
        data.GSyoken = Me.GSyoken

        CL.L_JD_INFO.SetData(data)
    End Sub

    ''' <summary>
    ''' Writes only DotokuSyoken into the shared record, creating the record when missing and
    ''' DataExist is True.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録道徳(CL As ComClass.CL)
        Dim data = CL.L_JD_INFO.FindData(Me.Gaki, Me.Jido.DAT.JidoId)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.DataExist = False Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.AddFlg = 1
            End If
        End If
        data.DotokuSyoken = Me.DotokuSyoken

        CL.L_JD_INFO.SetData(data)
    End Sub

    ''' <summary>
    ''' A record is created only when at least one of the ten columns was non-empty.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録行動の記録(CL As ComClass.CL)
        Dim data = CL.L_JD_INFO.FindData(Me.Gaki, Me.Jido.DAT.JidoId)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.DataExist = False Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.AddFlg = 1
            End If
        End If
        For i As Integer = 1 To 10
            ' Shifts the 0-based source index to the 1-based target index, so Kodo(0) lands in
            ' data.Kodo(1).
            data.Kodo(i) = Me.Kodo(i - 1)
        Next

        CL.L_JD_INFO.SetData(data)
    End Sub

    ''' <summary>
    ''' Writes only Syoken into the shared record, following the same find-or-create rule.
    ''' </summary>
    Public Overrides Sub データ設定_指導要録総合所見(CL As ComClass.CL)
        Dim data = CL.L_JD_INFO.FindData(Me.Gaki, Me.Jido.DAT.JidoId)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.DataExist = False Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
                data.Gaki = Me.Gaki
                data.AddFlg = 1
            End If
        End If
        data.Syoken = Me.Syoken

        CL.L_JD_INFO.SetData(data)
    End Sub

    Public Overrides Sub データ設定_指導要録教科別所見(CL As ComClass.CL)
        ' This list is looked up by pupil id alone. A new record gets only JidoId set before the
        ' values are written.
        Dim data = CL.L_JD_SIDO_TOKUGAKU.FindData(Me.Jido.DAT.JidoId)
        If String.IsNullOrEmpty(data.JidoId) Then
            If Me.DataExist = False Then
                Exit Sub
            Else
                data.JidoId = Me.Jido.DAT.JidoId
            End If
        End If
        ' The choice made from row 1 when reading decides the target. The single text goes to
        ' Hyoka, and the eight subject texts go to HyokaValue(1) through HyokaValue(8).
        If Me.Kyoka1Waku Then
            data.Hyoka = Me.KyokaSyoken(0)
        Else
            For i As Integer = 1 To 8
                data.HyokaValue(i) = Me.KyokaSyoken(i - 1)
            Next
        End If

        CL.L_JD_SIDO_TOKUGAKU.SetData(data)
    End Sub

End Class
