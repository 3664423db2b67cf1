''' <summary>
''' Lays out the evaluation columns, counting from header.DataCol and taking subjects from
''' TCN.GetKoumuSidoKanten, skipping subjects that fail CheckSenkaSubject for the global year when
''' the teacher kind is 担任. Each kanten entry gets one 観点 column, the first flagged StartCol, named
''' by Komoku when 校務支援通知表Is観点名 is False. With blnHyoteiUmu True and blnHyoteiAuto False, spans grow
''' by one and a 評定 column closes the subject; otherwise the last kanten closes it. Three 合計 columns
''' A, B, C follow. Example: DataCol 5, one subject of 3 kanten with 評定 gives columns 5 to 7
''' spanning 4, 評定 at 8, LastKanten 8 and LastCol 11.
''' </summary>
Public Class 校務支援指導要録持出Excel
    Inherits 指導要録持出Excel

#Region "オーバーライド"

    Protected Overrides Function MakeupHyokaHyotei(ByVal header As HyokaHyoteiHeaderInfo, ByVal TCN As ComTeacher.TCN, Byval prmNen As Integer, Byval prmGaki As Integer, ByVal blnHyoteiUmu As Boolean, byval blnHyoteiAuto As Boolean) As List(Of GaksyuInfo)
        '学習指導状況を書き出す
        Dim SubList As System.Collections.Generic.Dictionary(Of Integer, System.Collections.Generic.List(Of ComTeacher.TC_GAKUSYU_YOSU_SAVE)) = TCN.GetKoumuSidoKanten()

        Dim lst As New System.Collections.Generic.List(Of GaksyuInfo)
        Dim col As Integer = header.DataCol
        '観点科目毎に教科書名とその観点を書く
        For Each subCd As Integer In SubList.Keys
            '教科書無しは除外
            If ComShare.GL.clsGlobal.G_TeacherKbn.ToString = ComShare.CS.clsCst.先生区分.担任.ToID() _
                        AndAlso ComDB.DBGlobal.G_TC.CheckSenkaSubject(ComShare.GL.clsGlobal.G_Nen, subCd) = False Then
                Continue For
            End If

            Dim kanten As List(Of ComTeacher.TC_GAKUSYU_YOSU_SAVE) = SubList(subCd)

            For k As Integer = 0 To kanten.Count - 1
                With kanten(k)
                    Dim sch As New GaksyuInfo
                    If k = 0 Then sch.StartCol = True
                    sch.ColIndex = col
                    sch.ColSpan = kanten.Count
                    sch.ColType = GaksyuInfo.Enum学習のようす.観点
                    sch.SubjectCd = .SubjectCd
                    sch.SubjectNm = .SubjectNm
                    sch.KantenCd = .KantenCd
                    sch.KantenNm = .KantenNm
                    If ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援通知表Is観点名(prmGaki) = False Then sch.KantenNm = .Komoku
                    If blnHyoteiUmu AndAlso blnHyoteiAuto = False Then
                        sch.ColSpan += 1
                    End If
                    If Not (blnHyoteiUmu AndAlso blnHyoteiAuto = False) Then
                        If k = kanten.Count - 1 Then
                            sch.LastCol = True
                        End If
                    End If
                    lst.Add(sch)
                    col += 1
                End With
            Next
            If blnHyoteiUmu And blnHyoteiAuto = False Then
                Dim ssch As New GaksyuInfo
                With ssch
                    .SubjectCd = subCd
                    .ColType = GaksyuInfo.Enum学習のようす.評定
                    .ColIndex = col
                    .ColSpan = kanten.Count + 1
                    .LastCol = True
                    lst.Add(ssch)
                End With
                col += 1
            End If
        Next
        header.LastKanten = col - 1
        For i As Integer = 1 To 3
            Dim tsch As New GaksyuInfo
            With tsch
                .ColType = GaksyuInfo.Enum学習のようす.合計
                .ColIndex = col
                .KantenNm = "ABC".Substring(i - 1, 1)
                If i = 3 Then
                    .LastCol = True
                End If

                lst.Add(tsch)
            End With
            col += 1
        Next
        header.LastCol = col - 1

        Return lst
    End Function

#End Region


End Class
