' Parses the hojobo workbook into memory and posts it to the class data. A header type round-trips
' eight header values. Each cell becomes a HojoboInfo that validates itself and appends any
' problem to a shared error list. Cells are grouped by TangenCd and then by JidoId:
' HojoboTangenDic.AddData runs once per sheet column, and 得点設定 later walks the same structure to
' upsert JD_TOKUTEN_HOJO and JD_HOJO_MEMO records through CL. RenNo 0 marks the memo column
' throughout; any other RenNo is a score or grade column whose meaning depends on NyuryokuKbn.
Imports ComSys
Imports ComTeacher
Imports ComClass

''' <summary>
''' 補助簿ヘッダー情報
''' </summary>
''' <remarks></remarks>
Public Class HojoboHeaderInfo
    Inherits HeaderBaseInfo

    Public Property SubjectCd As Integer                                                 '//教科コード
    Public Property TestCd As String                                                   '//テストコード
    Public Property TangenCd As String                                                   '//単元コード
    Public Property NyuryokuKbn As Integer                                                '//入力区分

    Public Property KanA As Integer                                                 '//割合A
    Public Property KanB As Integer                                                 '//割合B
    Public Property KanC As Integer                                                 '//割合C
    Public Property Manten As Integer                                                 '//満点

    Public Sub New(ByVal CL As CL, ByVal prmGaki As Integer)
        MyBase.New("D02", CL, prmGaki)
    End Sub

    ''' <summary>
    ''' Used when reading, where ReadHeader fills every property afterwards.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The array order is the layout ReadHeader expects, from index 0 SubjectCd to index 7 Manten,
    ''' so the two methods must change together.
    ''' </summary>
    Public Overloads Function GetHeaderInfo() As List(Of String)
        Return MyBase.GetHeaderInfo(New Object() {SubjectCd, TestCd, TangenCd, NyuryokuKbn, KanA, KanB, KanC, Manten})
    End Function

    Public Sub ReadHeader(ByVal xls As ComControl.ComExcelEx)
        Dim strValue As List(Of String) = MyBase.ReadHeader(xls)
        ' Integer.Parse throws if a numeric header cell holds non-numeric text, and indexing
        ' throws if the base returns fewer than eight values.
        SubjectCd = Integer.Parse(strValue(0))
        TestCd = strValue(1)
        TangenCd = strValue(2)
        NyuryokuKbn = Integer.Parse(strValue(3))

        KanA = Integer.Parse(strValue(4))
        KanB = Integer.Parse(strValue(5))
        KanC = Integer.Parse(strValue(6))
        Manten = Integer.Parse(strValue(7))
    End Sub

End Class

''' <summary>
''' One cell for one student and one column; the defaults Tokuten -1 and empty Hyoka stand for a
''' blank cell.
''' </summary>
Public Class HojoboInfo
    Public Property JidoId As String = String.Empty                                 '//児童ID
    Public Property KantenCd As Integer = 0                                         '//観点コード
    Public Property RenNo As Integer = 0                                            '//連番
    Public Property Tokuten As Integer = -1                                         '//得点
    Public Property Hyoka As String = String.Empty                                  '//評価
    Public Property NyuryokuKbn As Integer = -1                                     '//入力区分

    ''' <summary>
    ''' Validation happens during construction: a bad value appends {sheet name, row, ExlC1toA of
    ''' code.Col, message} to lstError and the object is still built, so callers must check lstError
    ''' rather than expect exceptions.
    ''' </summary>
    Public Sub New(ByVal Jido As JidoInfo, ByVal code As HojoboDataInfo, ByVal TC_SAIYO As TC_SAIYO, ByVal strValue As String, ByVal lstError As List(Of Object()))
        JidoId = Jido.DAT.JidoId                                                    '//児童ID
        KantenCd = code.KantenCd                                                 '//観点名
        RenNo = code.RenNo                                                          '//連番
        NyuryokuKbn = TC_SAIYO.NyuryokuKbn                                           '//入力区分（1：評価　2：得点　４：パーセント）
        ' A blank cell exits here with no error, leaving Tokuten -1 and Hyoka empty.
        If String.IsNullOrEmpty(strValue) Then
            Exit Sub
        End If

        If RenNo <> 0 Then
            ' Any NyuryokuKbn other than 1 takes the A/B/C grade path; only 1 takes the integer
            ' score path.
            If TC_SAIYO.NyuryokuKbn <> 1 Then
                '//評価
                Me.Hyoka = strValue.ToUpper()
                If Me.Hyoka <> "A" AndAlso Me.Hyoka <> "B" AndAlso Me.Hyoka <> "C" Then
                    lstError.Add(New Object() {code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col), "A、B、Cのいずれかを入力してください。"})
                End If
            Else
                Dim Err As Boolean = False

                '//得点
                If String.IsNullOrEmpty(strValue) Then
                    Me.Tokuten = -1
                    Exit Sub
                End If

                ' TryParse writes 0 into Tokuten on failure, so "abc" leaves Tokuten 0 and is
                ' flagged here; the range check below would pass it.
                If Integer.TryParse(strValue, Me.Tokuten) = False Then
                    Err = True
                End If

                ' The range is inclusive: with Manten 20, "20" is accepted and "21" or "-1" is
                ' flagged, and Tokuten keeps the rejected number.
                If (Me.Tokuten < 0) OrElse (Me.Tokuten > TC_SAIYO.Manten) Then
                    Err = True
                End If

                If Err = True Then
                    lstError.Add(New Object() {code.SheetName, Jido.Row, ComShare.clsUtil.ExlC1toA(code.Col), "０以上" & TC_SAIYO.Manten.ToString() & "以下の整数を入力してください。"})
                End If
            End If
        Else
            '//--------------------------------------------------------------------------------------------------
            '//連番が０の時
            '//・設定値は、strValue
            '//--------------------------------------------------------------------------------------------------
            Me.Hyoka = strValue
        End If
    End Sub
End Class

''' <summary>
''' A two-argument construction marks a memo column and leaves TC_HOJOBO Nothing, so Memo must be
''' tested before TC_HOJOBO is used.
''' </summary>
Public Class HojoboInfoEx
    Public Property Memo As Boolean = False
    Public Property TC_TANGEN As TC_TANGEN = Nothing
    Public Property TC_HOJOBO As TC_TANGEN_HOJO = Nothing
    Public Property ColIndex As Integer = 0

    Public Sub New(ByVal TAN As TC_TANGEN, ByVal HOJ As TC_TANGEN_HOJO, ByVal intCol As Integer)
        TC_TANGEN = TAN
        TC_HOJOBO = HOJ
        ColIndex = intCol
    End Sub

    Public Sub New(ByVal TAN As TC_TANGEN, ByVal intCol As Integer)
        Memo = True
        TC_TANGEN = TAN
        ColIndex = intCol
    End Sub
End Class

''' <summary>
''' Gaki, SubjectCd and TangenCd apply to every entry and serve as lookup keys in 得点設定.
''' </summary>
Public Class HojoboJidoDic
    Inherits Dictionary(Of String, List(Of HojoboInfo))           '//Key = JidoId, Value = 得点リスト

    Public Property Gaki As Integer
    Public Property SubjectCd As Integer                                    '//教科コード
    Public Property TangenCd As String

    Public Sub New(ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, ByVal prmTangenCd As String)
        Me.Gaki = prmGaki
        Me.SubjectCd = prmSubjectCd
        Me.TangenCd = prmTangenCd
    End Sub

    ''' <summary>
    ''' Called once per sheet column; each call appends one HojoboInfo per student, read at the
    ''' student's row and code.Col, so a student's list keeps column order.
    ''' </summary>
    Public Sub AddData(ByVal xls As ComControl.ComExcelEx, ByVal code As HojoboDataInfo, ByVal TC_SAIYO As TC_SAIYO, ByVal JidoList As List(Of JidoInfo), ByVal lstError As List(Of Object()))
        For Each JD As JidoInfo In JidoList
            Dim lst As List(Of HojoboInfo) = Nothing
            If Me.ContainsKey(JD.DAT.JidoId) = False Then
                lst = New List(Of HojoboInfo)
                Me.Add(JD.DAT.JidoId, lst)
            Else
                lst = Me(JD.DAT.JidoId)
            End If
            Dim strValue As String = xls.CellEx(JD.Row, code.Col)
            Dim HOJ As New HojoboInfo(JD, code, TC_SAIYO, strValue, lstError)
            lst.Add(HOJ)
        Next JD
    End Sub

    ''' <summary>
    ''' Writes the parsed entries into CL's tables without looking at lstError, so rejected values
    ''' are posted too if this runs after errors were found.
    ''' </summary>
    Public Sub 得点設定(ByVal TCN As ComTeacher.TCN, ByVal CL As ComClass.CL)

        For Each strJidoId As String In Me.Keys

            Dim lst As List(Of HojoboInfo) = Me(strJidoId)
            For Each HOJ As HojoboInfo In lst
                '//配列の１オリジンによる成果はスキップする
                If HOJ.RenNo <> 0 Then
                    ' Entries whose lookup returns an empty TeacherId are skipped and nothing is
                    ' written for them.
                    Dim TC_HOJOBO As ComTeacher.TC_TANGEN_HOJO = TCN.L_TC_TANGEN_HOJO.FindData(SubjectCd, TangenCd, HOJ.KantenCd, HOJ.RenNo)

                    '//観点名の観点が新調票に存在すれば実行
                    If String.IsNullOrEmpty(TC_HOJOBO.TeacherId) = False Then

                        Dim JD As ComClass.JD_TOKUTEN_HOJO = _
                        CL.L_JD_TOKUTEN_HOJO.FindData(Gaki, strJidoId, SubjectCd, TangenCd, HOJ.RenNo)
                        ' A record returned with an empty JidoId is treated as not found: AddFlg 1
                        ' marks it for insert, while existing rows only get ModFlg.
                        If String.IsNullOrEmpty(JD.JidoId) Then
                            JD.AddFlg = 1
                        End If

                        JD.JidoId = strJidoId                                        '//児童ID
                        JD.TangenCd = TangenCd
                        JD.SubjectCd = SubjectCd
                        JD.KantenCd = HOJ.KantenCd                              '//観点コード
                        JD.RenNo = HOJ.RenNo                                    '//連番
                        JD.Hyoka = HOJ.Hyoka.ToUpper
                        ' Mirrors HojoboInfo: the upper-cased grade is copied for input modes
                        ' other than 1, and the score for mode 1, where a blank cell posts Tokuten
                        ' -1.
                        If HOJ.NyuryokuKbn <> 1 Then
                            '//--------------------------------------------------------------------------------------------------
                            '//【入力区分=1（評価）以外】の時
                            '//・補助簿の入力値は、Hyokaに設定済み
                            '//--------------------------------------------------------------------------------------------------
                            JD.Hyoka = HOJ.Hyoka.ToUpper
                            JD.ModFlg = 1
                        Else
                            '//--------------------------------------------------------------------------------------------------
                            '//【入力区分=1（評価）】の時
                            '//・補助簿のTokutenに設定する
                            '//--------------------------------------------------------------------------------------------------
                            JD.Tokuten = HOJ.Tokuten
                            JD.ModFlg = 1
                        End If
                        CL.L_JD_TOKUTEN_HOJO.SetData(JD)
                    End If
                Else
                    '//連番０のmemoの値を、備考テーブルに設定する
                    Dim JD As ComClass.JD_HOJO_MEMO = CL.L_JD_HOJO_MEMO.FindData(strJidoId, SubjectCd, TangenCd)
                    If String.IsNullOrEmpty(JD.JidoId) Then
                        JD.AddFlg = 1
                    End If

                    JD.JidoId = strJidoId                                        '//児童ID
                    JD.TangenCd = TangenCd
                    JD.SubjectCd = SubjectCd
                    JD.Memo = HOJ.Hyoka
                    ' A blank memo sets DelFlg and clears AddFlg, so a new blank memo is not
                    ' inserted and an existing one is flagged for deletion.
                    If String.IsNullOrEmpty(JD.Memo) Then
                        JD.DelFlg = 1
                        JD.AddFlg = 0
                    Else
                        JD.ModFlg = 1
                    End If
                    CL.L_JD_HOJO_MEMO.SetData(JD)
                End If
            Next
        Next
    End Sub

End Class

''' <summary>
''' The outer level is keyed by TangenCd, and each value holds every column of that unit.
''' </summary>
Public Class HojoboTangenDic
    Inherits Dictionary(Of String, HojoboJidoDic)                               '//単元コード,補助簿情報リスト
    Public Sub AddData(ByVal xls As ComControl.ComExcelEx, ByVal code As HojoboDataInfo, ByVal TC_SAIYO As TC_SAIYO, ByVal TAN As TC_TANGEN, ByVal JidoList As List(Of JidoInfo), ByVal lstError As List(Of Object()))
        Dim dic As HojoboJidoDic = Nothing
        ' The first column seen for a unit creates its HojoboJidoDic with Gaki and SubjectCd from
        ' that TAN; later columns reuse it.
        If Me.ContainsKey(TAN.TangenCd) = False Then
            dic = New HojoboJidoDic(TAN.Gaki, TAN.SubjectCd, TAN.TangenCd)
            Me.Add(TAN.TangenCd, dic)
        Else
            dic = Me(TAN.TangenCd)
        End If
        dic.AddData(xls, code, TC_SAIYO, JidoList, lstError)
    End Sub

    ''' <summary>
    ''' Delegates to each unit's HojoboJidoDic in key order.
    ''' </summary>
    Public Sub 得点設定(ByVal TCN As TCN, ByVal CL As CL)
        Dim dic As HojoboJidoDic

        For Each TangenCd As String In Me.Keys
            dic = Me(TangenCd)
            dic.得点設定(TCN, CL)
        Next
    End Sub

End Class
