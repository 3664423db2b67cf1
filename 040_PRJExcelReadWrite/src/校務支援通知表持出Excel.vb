''' <summary>
''' Supplies fixed values for the base class: data id K01, evaluation and rating stage counts read
''' from print defaults for the term while intNen is ignored, an annual flag of 0 and three fixed
''' 外国語活動 kanten names. MakeupGakusyu builds columns from header.DataCol using the term's subject
''' list from L_TC_GAKUSYU_YOSU_KOUMU, skipping subjects that fail CheckSenkaSubject for a 担任
''' teacher. It stores the 評定 display setting in header.HyoteiUmu, gives one 観点 column per kanten
''' entry, adds a closing 評定 column when HyoteiUmu is True and blnHyoteiAuto False, then adds
''' HyokaHyoteiDankai 合計 columns lettered from ABCDE. Example: HyokaHyoteiDankai 5 and HyokaDankai 3
''' give A, B, C, blank, blank.
''' </summary>
Public Class 校務支援通知表持出Excel
    Inherits 通知表持出Excel

#Region "オーバーライド"
    Protected Overrides Function GetDataId() As String
        Return "K01"
    End Function

    '評価段階
    Protected Overrides Function GetHyokaDankai(ByVal intNen As Integer, ByVal intGaki As Integer) As Integer
        Return ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援通知表評価段階(intGaki)
    End Function
    '評定段階
    Protected Overrides Function GetHyoteiDankai(ByVal intNen As Integer, ByVal intGaki As Integer) As Integer
        Return ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援通知表評定段階(intGaki)
    End Function
    '年間評定フラグ
    Protected Overrides Function GetNenkanFlag(ByVal intNen As Integer) As Integer
        Return 0
    End Function

    Protected Overrides Function MakeupGakusyu(ByVal header As GakusyuHeaderInfo, ByVal TCN As ComTeacher.TCN, Byval prmNen As Integer, Byval prmGaki As Integer, byval blnHyoteiAuto As Boolean) As List(Of GaksyuInfo)
        '学習のようす
        With TCN.L_TC_GAKUSYU_YOSU_KOUMU
            '科目毎教科書コード 昇順取得
            Dim SubList As System.Collections.Generic.Dictionary(Of Integer, System.Collections.Generic.List(Of ComTeacher.TC_GAKUSYU_YOSU_SAVE)) = .GetSubjectList(prmGaki)

            '教科書設定状況
            header.HyoteiUmu = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援通知表評定の表示()

            '＜教科書＞
            Dim lst As New System.Collections.Generic.List(Of GaksyuInfo)
            Dim col As Integer = header.DataCol
            For Each subCd As Integer In SubList.Keys
                '教科書無しは除外
                If ComShare.GL.clsGlobal.G_TeacherKbn.ToString = ComShare.CS.clsCst.先生区分.担任.ToID() _
                    AndAlso ComDB.DBGlobal.G_TC.CheckSenkaSubject(ComShare.GL.clsGlobal.G_Nen, subCd) = False Then
                    Continue For
                End If

                Dim lstKantens As System.Collections.Generic.List(Of ComTeacher.TC_GAKUSYU_YOSU_SAVE) = SubList(subCd)
                '＜観点＞
                For k As Integer = 0 To lstKantens.Count - 1
                    Dim kantenWk As ComTeacher.TC_GAKUSYU_YOSU_SAVE = lstKantens(k)
                    Dim sch As New GaksyuInfo
                    If k = 0 Then sch.StartCol = True
                    sch.ColIndex = col
                    sch.ColSpan = lstKantens.Count
                    sch.ColType = GaksyuInfo.Enum学習のようす.観点
                    sch.SubjectCd = kantenWk.SubjectCd
                    sch.SubjectNm = kantenWk.SubjectNm
                    sch.KantenCd = kantenWk.KantenCd
                    sch.KantenNm = kantenWk.KantenNm
                    If ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援通知表Is観点名(prmGaki) = False Then sch.KantenNm = kantenWk.Komoku
                    If header.HyoteiUmu AndAlso blnHyoteiAuto = False Then
                        sch.ColSpan += 1
                    End If
                    If Not (header.HyoteiUmu AndAlso blnHyoteiAuto = False) Then
                        If k = lstKantens.Count - 1 Then
                            sch.LastCol = True
                        End If
                    End If
                    lst.Add(sch)
                    col += 1
                Next

                If header.HyoteiUmu And blnHyoteiAuto = False Then
                    '＜教科＞教科
                    Dim ssch As New GaksyuInfo
                    ssch.SubjectCd = subCd
                    ssch.ColType = GaksyuInfo.Enum学習のようす.評定
                    ssch.ColIndex = col
                    ssch.ColSpan = (lstKantens.Count + 1)
                    ssch.LastCol = True
                    lst.Add(ssch)
                    col += 1
                End If
            Next
            header.LastKanten = col - 1
            '＜合計＞
            For k As Integer = 1 To header.HyokaHyoteiDankai
                Dim sch As New GaksyuInfo
                sch.ColType = GaksyuInfo.Enum学習のようす.合計
                sch.ColIndex = col
                sch.KantenNm = "ABCDE".Substring(k - 1, 1)
                If k > header.HyokaDankai AndAlso k >= 4 Then sch.KantenNm = String.Empty
                If k = header.HyokaHyoteiDankai Then sch.LastCol = True
                lst.Add(sch)
                col += 1
            Next
            header.LastCol = col - 1

            Return lst
        End With
    End Function

    Protected Overrides Function 外国語活動観点名(ByVal intNen As Integer) As String()
        Return {"知識・技能", "思考・判断・表現", "主体的に学習に取り組む態度"}
    End Function
#End Region


End Class
