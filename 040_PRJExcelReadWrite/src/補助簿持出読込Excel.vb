' Writes and checks hojobo sheets. 補助簿持出Excel fills column headings and per-student cells from
' HojoboInfoEx column descriptors, unlocking editable cells and registering ValidationDic rules.
' Before import, 補助簿読込Excel checks that each sheet's header test code still matches the teacher's
' TC_SAIYO.
Imports ComDB
Imports ComTeacher
Imports ComClass

Public Class 補助簿持出Excel
    Inherits 持出Excel

    ''' <summary>
    ''' Score columns get the short kanten name, Komoku and a HojoboDataInfo written in their
    ''' column; memo columns get only the HojoboDataInfo.
    ''' </summary>
    Public Sub OutputHojoboKanten(ByVal col As List(Of HojoboInfoEx), ByVal intKantenRow As Integer, ByVal intKomokuRow As Integer)
        For Each HOL As HojoboInfoEx In col
            If HOL.Memo = False Then
                '//観点名
                Dim SCMST_6 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(HOL.TC_TANGEN.SubjectCd, HOL.TC_HOJOBO.KantenCd)
                SetValue(intKantenRow, HOL.ColIndex, SCMST_6.KantenRkNm)

                '//項目
                SetValue(intKomokuRow, HOL.ColIndex, HOL.TC_HOJOBO.Komoku)

                Dim DT_31 = New HojoboDataInfo(HOL.TC_TANGEN, HOL.TC_HOJOBO)
                DT_31.Write(Me, HOL.ColIndex)
            Else
                '//補助簿メモ
                Dim DT_32 = New HojoboDataInfo(HOL.TC_TANGEN)
                DT_32.Write(Me, HOL.ColIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Students form the outer loop and columns the inner one; each cell gets its value and
    ''' alignment, and when the student's TenFlg is not 1 it also gets an unlocked cell and a
    ''' validation rule stored under intSheetNo.
    ''' </summary>
    Public Sub OutputHojoboHyoka(ByVal CL As ComClass.CL, ByVal header As HojoboHeaderInfo, ByVal intSheetNo As Integer, ByVal lst As List(Of HojoboInfoEx), ByVal TC_SAIYO As ComTeacher.TC_SAIYO, ByVal intKnatenRow As Integer, ByVal dic As ValidationDic)
        For Each JIDO As JidoInfo In Me.JidoList
            For Each HOL As HojoboInfoEx In lst
                If HOL.Memo = False Then

                    Dim JD As JD_TOKUTEN_HOJO = _
                    CL.L_JD_TOKUTEN_HOJO.FindData(HOL.TC_TANGEN.Gaki, JIDO.DAT.JidoId, HOL.TC_TANGEN.SubjectCd, HOL.TC_TANGEN.TangenCd, HOL.TC_HOJOBO.RenNo)
                    If TC_SAIYO.NyuryokuKbn <> 1 Then
                        '//補助簿得点（２）
                        SetValue(JIDO.Row, HOL.ColIndex, JD.Hyoka)
                        HorizontalAlignment(JIDO.Row, HOL.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    Else
                        ' Tokuten -1 stays blank, and the reader turns a blank cell back into -1.
                        If JD.Tokuten <> -1 Then SetValue(JIDO.Row, HOL.ColIndex, JD.Tokuten)
                        HorizontalAlignment(JIDO.Row, HOL.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    End If

                    VerticalAlignment(JIDO.Row, HOL.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.Center
                    If JIDO.DAT.TenFlg <> 1 Then
                        If TC_SAIYO.NyuryokuKbn <> 1 Then
                            ' The rule follows the input mode: grade cells accept A, B or C, and
                            ' score cells accept numbers up to Manten.
                            dic.Add(intSheetNo, New ValidationInfo(ValidationInfo.EnumValidationType.評価, JIDO.Row, HOL.ColIndex, ValidationInfo.EnumHyoka.ABC))
                        Else
                            dic.Add(intSheetNo, New ValidationInfo(ValidationInfo.EnumValidationType.補助簿数値, JIDO.Row, HOL.ColIndex, TC_SAIYO.Manten))
                        End If
                    End If

                Else
                    Dim JDMEMO As JD_HOJO_MEMO = CL.L_JD_HOJO_MEMO.FindData(JIDO.DAT.JidoId, HOL.TC_TANGEN.SubjectCd, HOL.TC_TANGEN.TangenCd)
                    SetValue(JIDO.Row, HOL.ColIndex, JDMEMO.Memo)
                    HorizontalAlignment(JIDO.Row, HOL.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(JIDO.Row, HOL.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.Top
                End If

                If JIDO.DAT.TenFlg <> 1 Then
                    Locked(JIDO.Row, HOL.ColIndex) = False
                End If
                ' The same hair border from intKnatenRow to header.LastRow is drawn again for
                ' every student.
                Right(intKnatenRow, HOL.ColIndex, header.LastRow, HOL.ColIndex, JalvoRia.ExcelCreator.BorderStyle.Hair)
            Next
        Next
    End Sub
End Class

Public Class 補助簿読込Excel
    Inherits 読込Excel
    ''' <summary>
    ''' SheetNo is set before ReadHeader so each header comes from that sheet, and it stays on the
    ''' last sheet afterwards. Each subject whose header TestCd differs from TC_SAIYO is listed
    ''' once, and any mismatch shows one Excel_MISS message with the names comma-joined and returns
    ''' False.
    ''' </summary>
    Public Function CheckTestCode(ByVal f As Form, ByVal TCN As TCN, ByVal lstSheetNo As List(Of Integer)) As Boolean
        Dim mstItems As New List(Of String)
        For Each intSheetNo As Integer In lstSheetNo
            Me.SheetNo = intSheetNo
            Dim code As New HojoboHeaderInfo
            code.ReadHeader(Me)
            Dim SAIYO As TC_SAIYO = TCN.L_TC_SAIYO.FindData(code.Gaki, code.SubjectCd)
            If SAIYO.TestCd <> code.TestCd Then
                Dim SCMST_4 As ComSys.SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(code.SubjectCd)
                If mstItems.Contains(SCMST_4.SubjectNm) Then
                Else
                    mstItems.Add(SCMST_4.SubjectNm)
                End If
            End If
        Next
        If mstItems.Count > 0 Then
            Call ComShare.MS.clsMsg.ShowMessageEx(f, ComShare.MS.clsMsg.メッセージID.Excel_MISS, New String() {String.Join(",", mstItems.ToArray())})
            Return False
        End If
        Return True
    End Function
End Class
