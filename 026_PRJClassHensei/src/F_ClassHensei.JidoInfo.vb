' Builds the class-formation screen's data: it fills the class combo for the chosen grade, loads
' pupil, viewpoint-evaluation and grade records for the selected classes, and produces a ranked
' per-pupil card table. SetKumiCombo stores the grade's class list in _L_TC_CLASS, and GetJidoInfo
' reads that field, so SetKumiCombo must run first. CreateKojinCardData opens its own database
' connection and loads every class of the given grade. It then hands the pupils and evaluations to
' SortJidoInfo. SortJidoInfo scores each pupil from A/B/C marks and returns them sorted with
' ranks, and each JIdoInfo becomes one DataTable row of per-subject totals.
Imports System.Windows.Forms
Imports ComClass.clsSeiseki_Sub
Imports ComShare.CS.clsShare

Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread
Imports ComClass
Imports ComClass.CL_JIDO
Imports ComTeacher
Imports ComShare.CS
Imports ComShare.GL
Imports ComDB
Imports ComShare.FBReg.CS
Imports ComControl
Imports ComControl.ComControlG


Imports ComSys


Partial Public Class F_ClassHensei
    Inherits ComHimaFormC

    ''' <summary>
    ''' くみコンボボックスのセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetKumiCombo()

        Dim l_TC_CLASS As TC_CLASS
        Dim l_TC_INFO As LIST_TC_INFO

        ' Reloads the class list for the selected grade into the form-level field, replacing any
        ' earlier list; GetJidoInfo later filters this same list.
        _L_TC_CLASS = New LIST_TC_CLASS(G_DB, Me.cmbNen.SelectedValue)

        'コンボアイテムのクリア
        Me.cmbKumi.Items.Clear()

        'コンボアイテムのセット
        Me.cmbKumi.AddKumi(String.Empty)
        ' The blank entry added just before the loop comes first, so the combo always offers an
        ' "all classes" choice ahead of the real class names.
        For Each l_TC_CLASS In _L_TC_CLASS.LIST
            Me.cmbKumi.AddKumi(l_TC_CLASS.Kumi)
        Next
        ' Leaving the blank entry selected makes GetJidoInfo load every class of the grade until
        ' the user picks one.
        Me.cmbKumi.SelectedValue = String.Empty

        '学期コンボボックスの初期化
        If Me.cmbGaki.Items.Count = 0 AndAlso _L_TC_CLASS.LIST.Count > 0 Then

            ' Runs only on the first fill with a class, so changing grade keeps the chosen term. It needs at
            ' least one class for the grade, and it takes the term setting from the first class's
            ' teacher.
            l_TC_INFO = New LIST_TC_INFO(G_DB, _L_TC_CLASS.LIST(0).TeacherId)
            ' Takes the term scheme (Gakisei) from the first info entry, so the teacher must have
            ' at least one info record.
            Me.cmbGaki.Initialize(G_SY, l_TC_INFO.LIST(0).Gakisei, True)
            ' Starts on term 1 the first time the combo is built.
            Me.cmbGaki.SelectedValue = 1
        End If

    End Sub

    ''' <summary>
    ''' Collects the IDs of the classes that match the class combo and loads the three record lists
    ''' for exactly those classes into the form's shared lists.
    ''' </summary>
    Private Sub GetJidoInfo()
        Dim l_TC_CLASS As TC_CLASS
        Dim l_str_List_CLassID As New List(Of String)

        For Each l_TC_CLASS In _L_TC_CLASS.LIST
            ' A blank selection matches every class; otherwise only the class whose Kumi equals
            ' the selection is kept.
            If String.IsNullOrEmpty(Me.cmbKumi.SelectedValue) OrElse Me.cmbKumi.SelectedValue = l_TC_CLASS.Kumi Then
                l_str_List_CLassID.Add(l_TC_CLASS.ClassId)
            End If
        Next

        _L_JD_BASE.SelectList(G_DB, l_str_List_CLassID)
        _L_JD_SIDO_HYOKA.SelectList(G_DB, l_str_List_CLassID)
        _L_JD_SIDO_HYOTEI.SelectList(G_DB, l_str_List_CLassID)

    End Sub

    '''<summary>
    '''委員会用児童情報クラス
    '''</summary>
    Public Class JIdoInfo
        ''' <summary>
        ''' Holds one pupil's base record together with the score and rank that SortJidoInfo
        ''' computes for it.
        ''' </summary>
        Dim _P_JD_BASE As JD_BASE
        ''' <summary>
        ''' Starts at 0 and is only increased, by 3, 2 or 1 per A, B or C mark.
        ''' </summary>
        Dim _P_Sogo As Integer = 0          '総合点
        ''' <summary>
        ''' Stays 0 until SortJidoInfo assigns ranks after sorting.
        ''' </summary>
        Dim _P_Juni As Integer = 0          '順位


        Public Property P_JD_BASE() As JD_BASE
            Get
                Return Me._P_JD_BASE
            End Get
            Set(ByVal Value As JD_BASE)
                Me._P_JD_BASE = Value
            End Set
        End Property

        Public Property P_Sogo() As Integer
            Get
                Return Me._P_Sogo
            End Get
            Set(ByVal Value As Integer)
                Me._P_Sogo = Value
            End Set
        End Property

        Public Property P_Juni() As Integer
            Get
                Return Me._P_Juni
            End Get
            Set(ByVal Value As Integer)
                Me._P_Juni = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Scores each eligible pupil for term intGaki, sorts the pupils by score (highest first), then
    ''' assigns ranks where tied scores share a rank.
    ''' </summary>
    Private Function SortJidoInfo(ByVal prmL_JD_BASE As LIST_JD_BASE, ByVal prmL_JD_SIDO_HYOKA As LIST_JD_SIDO_HYOKA, ByVal intGaki As Integer, ByVal intSex As Integer) As List(Of JIdoInfo)

        Dim l_JIdoInfo As JIdoInfo
        Dim l_JIdoInfo_Ichi As JIdoInfo
        Dim l_JIdoInfo_Ni As JIdoInfo
        Dim l_JD_BASE As JD_BASE
        Dim l_JD_SIDO_HYOKA As JD_SIDO_HYOKA
        Dim l_bolKoukan As Boolean
        Dim l_sngJuni As Integer
        Dim l_sngDouJuni As Integer

        ' Only these four subjects count toward the ranking score.
        Dim i_intKyokaCd() As Integer = {CInt(clsCst.教科コード.国.ToID()), CInt(clsCst.教科コード.社.ToID()), CInt(clsCst.教科コード.算.ToID()), CInt(clsCst.教科コード.理.ToID())}

        Dim i_intLoop1 As Integer
        Dim i_intLoop2 As Integer
        Dim i_intLoop3 As Integer

        Dim Juni As Integer

        'レコードオブジェクト
        Dim l_List_JIdoInfo As New List(Of JIdoInfo)

        '成績データの検索（総合点の計算）
        For Each l_JD_BASE In prmL_JD_BASE.LIST

            ' Pupils with TenFlg = 1 get no entry at all, so they are neither ranked nor shown on
            ' the cards.
            If l_JD_BASE.TenFlg <> 1 Then

                ' intSex 1 or 2 keeps only pupils with that Sex value; any other value, such as 0,
                ' keeps all pupils.
                Select Case intSex
                    Case 1
                        If l_JD_BASE.Sex <> CStr(1) Then Continue For
                    Case 2
                        If l_JD_BASE.Sex <> CStr(2) Then Continue For
                End Select

                'レコードインスタンス
                l_JIdoInfo = New JIdoInfo

                l_JIdoInfo.P_JD_BASE = l_JD_BASE

                '教科ごとの評価の取得
                For Each l_Kyoka As Integer In i_intKyokaCd


                    '学期、教科、観点コードのセット
                    For Each l_JD_SIDO_HYOKA In prmL_JD_SIDO_HYOKA.FindList(l_JD_BASE.JidoId, intGaki, l_Kyoka)

                        ' Each record for the pupil, term and subject adds its points; any mark
                        ' other than A, B or C adds nothing.
                        Select Case l_JD_SIDO_HYOKA.Hyoka
                            Case "A"
                                l_JIdoInfo.P_Sogo = l_JIdoInfo.P_Sogo + 3
                            Case "B"
                                l_JIdoInfo.P_Sogo = l_JIdoInfo.P_Sogo + 2
                            Case "C"
                                l_JIdoInfo.P_Sogo = l_JIdoInfo.P_Sogo + 1
                        End Select


                    Next

                Next

                'レコードの追加
                l_List_JIdoInfo.Add(l_JIdoInfo)

            End If

        Next

        '総合点の順ソート選択法
        For i_intLoop1 = 0 To l_List_JIdoInfo.Count - 1
            ' Pairwise exchange sort: after the inner loop for a position finishes, that position
            ' holds the best remaining pupil.
            For i_intLoop2 = i_intLoop1 + 1 To l_List_JIdoInfo.Count - 1
                ' Position i is read again on every inner pass because a swap may already have
                ' placed a different pupil there.
                l_JIdoInfo_Ichi = l_List_JIdoInfo(i_intLoop1)
                l_JIdoInfo_Ni = l_List_JIdoInfo(i_intLoop2)

                l_bolKoukan = False

                '総合点が大きいほど順位が上なので小さかった場合に、入れ替えの対象とする
                If l_JIdoInfo_Ichi.P_Sogo < l_JIdoInfo_Ni.P_Sogo Then
                    l_bolKoukan = True
                ElseIf l_JIdoInfo_Ichi.P_Sogo = l_JIdoInfo_Ni.P_Sogo Then
                    ' Equal scores are ordered by Kumi ascending and then by MeiboNo ascending, so
                    ' equal scores always come out in the same order.
                    If l_JIdoInfo_Ichi.P_JD_BASE.Kumi > l_JIdoInfo_Ni.P_JD_BASE.Kumi Then
                        l_bolKoukan = True
                    ElseIf l_JIdoInfo_Ichi.P_JD_BASE.Kumi = l_JIdoInfo_Ni.P_JD_BASE.Kumi Then
                        If l_JIdoInfo_Ichi.P_JD_BASE.MeiboNo > l_JIdoInfo_Ni.P_JD_BASE.MeiboNo Then
                            l_bolKoukan = True
                        End If
                    End If
                End If

                If l_bolKoukan = True Then
                    l_List_JIdoInfo(i_intLoop1) = l_JIdoInfo_Ni
                    l_List_JIdoInfo(i_intLoop2) = l_JIdoInfo_Ichi
                End If

            Next
        Next

        '順位のセット
        Juni = 0I
        ' Ranks skip numbers after ties: scores 10, 8, 8, 5 give ranks 1, 2, 2, 4, because
        ' l_sngJuni counts positions even for tied pupils.
        l_sngJuni = 1
        ' Starts at -1, which no score can equal because scores are never negative, so the first
        ' pupil always gets rank 1.
        l_sngDouJuni = -1
        For i_intLoop3 = 0 To l_List_JIdoInfo.Count - 1
            ' A new score opens a new rank equal to the current position; an equal score reuses
            ' the previous rank.
            If l_List_JIdoInfo(i_intLoop3).P_Sogo <> l_sngDouJuni Then
                Juni = l_sngJuni
                l_sngJuni += 1
                l_sngDouJuni = l_List_JIdoInfo(i_intLoop3).P_Sogo
                l_List_JIdoInfo(i_intLoop3).P_Juni = Juni
            Else
                l_List_JIdoInfo(i_intLoop3).P_Juni = Juni
                l_sngJuni += 1
            End If

        Next

        Return l_List_JIdoInfo

    End Function

    ''' <summary>
    ''' Builds the card table for every pupil of grade intNen, optionally only one sex, with rows in
    ''' rank order.
    ''' </summary>
    Private Function CreateKojinCardData(ByVal intNen As Integer, ByVal intSex As Integer) As DataTable

        Dim i_intLoop As Integer

        Dim l_DT_KobetuCard As New DataTable

        'データテーブルのカラム定義
        l_DT_KobetuCard.Columns.Add("Name", Type.GetType("System.String"))                          '児童氏名
        l_DT_KobetuCard.Columns.Add("Furigana", Type.GetType("System.String"))                      '児童ふりがな
        l_DT_KobetuCard.Columns.Add("Juni", Type.GetType("System.String"))       '学級での順位
        l_DT_KobetuCard.Columns.Add("Sex", Type.GetType("System.String"))                           '性別
        l_DT_KobetuCard.Columns.Add("Class", Type.GetType("System.String"))                         '学級　児童データから取得か？
        '教科ごとの観点
        For i_intLoop = 1 To 9
            ' Creates nine numbered slot pairs; subject values go to the slot whose number is
            ' written into the column name below.
            l_DT_KobetuCard.Columns.Add("Hyoka" & i_intLoop.ToString, Type.GetType("System.String"))
            l_DT_KobetuCard.Columns.Add("Hyotei" & i_intLoop.ToString, Type.GetType("System.String"))
        Next

        l_DT_KobetuCard.Columns.Add("SubjectNm5", Type.GetType("System.String"))                    '5番目の科目
        ' Sums the viewpoint marks of the four subjects 国, 社, 算, 理 only, at 3/2/1 points per
        ' A/B/C.
        l_DT_KobetuCard.Columns.Add("HyokaGokei", Type.GetType("System.String"))                    '5教科観点評価合計
        ' Sums the grades (Hyotei) of the same four subjects only.
        l_DT_KobetuCard.Columns.Add("HyoteiGokei", Type.GetType("System.String"))                   '5教科評価計算

        '総合点計算用とランク計算用の事前定義を実施

        Dim l_JD_BASE As New LIST_JD_BASE
        Dim l_JD_SIDO_HYOKA As New LIST_JD_SIDO_HYOKA
        Dim l_JD_SIDO_HYOTEI As New LIST_JD_SIDO_HYOTEI

        'クライアントオブジェクトの取得
        Try
            'DB接続設定
            G_DB.Connect()

            ' Loads every class of the grade regardless of the class combo, so the ranks cover the
            ' whole grade.
            Dim l_TC_CLASS As New LIST_TC_CLASS(G_DB, intNen)
            Dim l_list_str_ClassId As New List(Of String)
            Dim l_TC_CLASS_Data As TC_CLASS

            For Each l_TC_CLASS_Data In l_TC_CLASS.LIST
                l_list_str_ClassId.Add(l_TC_CLASS_Data.ClassId)
            Next


            l_JD_BASE.SelectList(G_DB, l_list_str_ClassId)
            l_JD_SIDO_HYOKA.SelectList(G_DB, l_list_str_ClassId)
            l_JD_SIDO_HYOTEI.SelectList(G_DB, l_list_str_ClassId)
        Catch ex As Exception
            ' Rethrows the exception so that it still reaches the caller, while the Finally block
            ' still disconnects.
            Throw
        Finally
            'DB切断
            G_DB.DisConnect(True)
        End Try

        '5教科を定義
        Dim i_intKyokaCd() As Integer
        ' Grades 1–4 use 生活 and grades 5–6 use 外国語; the other eight subjects are the same for
        ' both.
        If intNen < 5 Then
            '1～4年生
            i_intKyokaCd = {CInt(clsCst.教科コード.国.ToID()), CInt(clsCst.教科コード.社.ToID()), CInt(clsCst.教科コード.算.ToID()), CInt(clsCst.教科コード.理.ToID()), CInt(clsCst.教科コード.生活.ToID()), CInt(clsCst.教科コード.音.ToID()), CInt(clsCst.教科コード.図.ToID()), CInt(clsCst.教科コード.家.ToID()), CInt(clsCst.教科コード.体.ToID())}
        Else
            '5．６年生
            i_intKyokaCd = {CInt(clsCst.教科コード.国.ToID()), CInt(clsCst.教科コード.社.ToID()), CInt(clsCst.教科コード.算.ToID()), CInt(clsCst.教科コード.理.ToID()), CInt(clsCst.教科コード.外国語.ToID()), CInt(clsCst.教科コード.音.ToID()), CInt(clsCst.教科コード.図.ToID()), CInt(clsCst.教科コード.家.ToID()), CInt(clsCst.教科コード.体.ToID())}
        End If

        Dim l_JidoInfo As JIdoInfo

        ' Uses the global term clsGlobal.G_Gaki for the ranking and for all lookups below, not the
        ' term combo.
        Dim l_List_JIdoInfo As List(Of JIdoInfo) = SortJidoInfo(l_JD_BASE, l_JD_SIDO_HYOKA, clsGlobal.G_Gaki, intSex)

        For Each l_JidoInfo In l_List_JIdoInfo

            '行インスタンス
            Dim newRow As DataRow = l_DT_KobetuCard.NewRow()

            '児童氏名
            newRow.Item("Name") = l_JidoInfo.P_JD_BASE.Name
            '学級での順位
            newRow.Item("Juni") = l_JidoInfo.P_Juni.ToString
            '児童ふりがな
            newRow.Item("Furigana") = l_JidoInfo.P_JD_BASE.FName
            '学級 児童データから取得か？
            newRow.Item("Class") = intNen.ToString & "年" & l_JidoInfo.P_JD_BASE.Kumi & "組"

            '5番目の科目名の設定
            If intNen < 5 Then
                ' Labels the slot-5 columns for the grade's fifth subject; 外国語 values are always
                ' written to slot 5.
                newRow.Item("SubjectNm5") = "生活"
            Else
                newRow.Item("SubjectNm5") = "外国語"
            End If

            '性別
            If intSex = 0 Then
                ' For a mixed-sex list (intSex = 0), the sex column is left blank for every pupil.
                newRow.Item("Sex") = String.Empty
            Else
                Select Case l_JidoInfo.P_JD_BASE.Sex
                    Case CStr(1)
                        newRow.Item("Sex") = "男子"
                    Case CStr(2)
                        newRow.Item("Sex") = "女子"
                    Case Else
                        newRow.Item("Sex") = String.Empty
                End Select
            End If
            '5教科観点評価合計
            Dim i_intGokei As Integer = 0
            '5教科評価計算
            Dim i_intGokeiHyotei As Integer = 0

            '科目の評価を抽出する
            For Each i_intKyouka As Integer In i_intKyokaCd

                ' Per-subject viewpoint total; reset for each subject.
                Dim i_dblHyoka As Integer = 0

                '評価データがあるか？
                Dim i_blnFlg As Boolean = False

                Dim l_SY_KANTEN As SY_KANTEN

                '観点評価
                For Each l_SY_KANTEN In G_SY.L_SY_KANTEN.GetKantenList(i_intKyouka, True, True, True)
                    Dim l_jdkantensub As JD_SIDO_HYOKA

                    ' Looks up the mark for each active viewpoint of the subject, so viewpoints
                    ' without a listed entry in L_SY_KANTEN do not count.
                    l_jdkantensub = l_JD_SIDO_HYOKA.FindData(l_JidoInfo.P_JD_BASE.JidoId, clsGlobal.G_Gaki, i_intKyouka, l_SY_KANTEN.KantenCd)

                    '評価がA・B・Cの場合
                    Select Case l_jdkantensub.Hyoka
                        ' Only A, B or C sets the flag, so a subject whose viewpoints are all
                        ' unmarked yields a blank cell instead of 0.
                        Case "A", "B", "C"
                            '評価の計算
                            Select Case l_jdkantensub.Hyoka
                                Case "A"
                                    '評定にかかわらず3で計算
                                    i_dblHyoka += 3
                                Case "B"
                                    '評定にかかわらず2で計算
                                    i_dblHyoka += 2
                                Case "C"
                                    '評定にかかわらず1で計算
                                    i_dblHyoka += 1
                            End Select

                            'フラグをたてる（評価が、設定されているか否か）
                            i_blnFlg = True
                    End Select

                    '5教科の場合、観点評価値を項目に設定
                    If i_intKyouka = CInt(clsCst.教科コード.国.ToID()) OrElse _
                       i_intKyouka = CInt(clsCst.教科コード.社.ToID()) OrElse _
                       i_intKyouka = CInt(clsCst.教科コード.算.ToID()) OrElse _
                       i_intKyouka = CInt(clsCst.教科コード.理.ToID()) Then
                        '3年生を考慮し、合計点を設定
                        Select Case l_jdkantensub.Hyoka
                            Case "A"
                                '評定にかかわらず3で計算
                                i_intGokei += 3
                            Case "B"
                                '評定にかかわらず2で計算
                                i_intGokei += 2
                            Case "C"
                                '評定にかかわらず1で計算
                                i_intGokei += 1
                        End Select
                    End If
                Next

                '教科ごとの観点合計
                If i_blnFlg = True Then
                    ' 外国語 is redirected into slot 5 instead of a slot named after its own code.
                    If i_intKyouka.ToString = clsCst.教科コード.外国語.ToID() Then
                        '生活科目対応
                        newRow.Item("Hyoka5") = i_dblHyoka
                    Else
                        ' Every other subject writes to the slot named after its code, e.g. marks
                        ' A, B and C across three viewpoints put 6 in that subject's slot.
                        newRow.Item("Hyoka" & i_intKyouka.ToString) = i_dblHyoka
                    End If

                Else

                    If i_intKyouka.ToString = clsCst.教科コード.外国語.ToID() Then
                        '生活科目対応
                        newRow.Item("Hyoka5") = String.Empty
                    Else
                        ' Blank here tells "no marks entered" apart from an actual total.
                        newRow.Item("Hyoka" & i_intKyouka.ToString) = String.Empty
                    End If

                End If

                '教科評定の計算
                Dim l_jd_sido_hyoteisub As JD_SIDO_HYOTEI

                l_jd_sido_hyoteisub = l_JD_SIDO_HYOTEI.FindData(l_JidoInfo.P_JD_BASE.JidoId, clsGlobal.G_Gaki, i_intKyouka)

                ' A Hyotei of -1 means no grade is recorded, and it leaves the cell blank without
                ' adding to the total.
                If l_jd_sido_hyoteisub.Hyotei <> -1 Then

                    '４教科の場合、観点評価値の合計を算出
                    If i_intKyouka.ToString = clsCst.教科コード.外国語.ToID() Then
                        newRow.Item("Hyotei5") = l_jd_sido_hyoteisub.Hyotei
                    Else
                        newRow.Item("Hyotei" & i_intKyouka.ToString) = l_jd_sido_hyoteisub.Hyotei
                    End If

                    '3年生を考慮し、合計点を設定
                    If i_intKyouka = CInt(clsCst.教科コード.国.ToID()) OrElse _
                       i_intKyouka = CInt(clsCst.教科コード.社.ToID()) OrElse _
                       i_intKyouka = CInt(clsCst.教科コード.算.ToID()) OrElse _
                       i_intKyouka = CInt(clsCst.教科コード.理.ToID()) Then
                        ' Only the four subjects 国, 社, 算, 理 add to the grade total, e.g. grades 3,
                        ' 2, 3, 2 give 10.
                        i_intGokeiHyotei += l_jd_sido_hyoteisub.Hyotei
                    End If

                Else

                    If i_intKyouka.ToString = clsCst.教科コード.外国語.ToID() Then
                        newRow.Item("Hyotei5") = String.Empty
                    Else
                        newRow.Item("Hyotei" & i_intKyouka.ToString) = String.Empty
                    End If

                End If

            Next

            '観点評価合計
            newRow.Item("HyokaGokei") = i_intGokei
            ' Both totals are written as numbers even when every input was missing, in which case
            ' they are 0.
            newRow.Item("HyoteiGokei") = i_intGokeiHyotei

            'データテーブルへ行の追加
            l_DT_KobetuCard.Rows.Add(newRow)

        Next

        ' Rows appear in the order SortJidoInfo returned, so they follow the ranking.
        Return l_DT_KobetuCard

    End Function

End Class
