' A settings dialog that chooses how scores are entered for each Gaki and subject: either as the
' raw-score thresholds A, B and C, or as a full-mark value. On load it reads the current settings
' from C_TCN for the global Gaki and subject. Validation caps each number box at 100 and rejects a
' zero full mark. On OK it writes the chosen mode and values into the matching C_TCN records and
' queues the pairs that CheckConversion flags. After the user confirms, it converts and saves
' those pairs inside one database transaction. C_TCN and C_CL must be set before the form loads.
Imports ComClass
Imports ComShare

Public Class F_ItirituSettei
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Holds one Gaki/subject pair whose saved data must be converted once the user confirms.
    ''' </summary>
    Private Structure KANSAN_DATA
        Public Gaki As Integer
        Public SubjectCd As Integer
    End Structure

    Public Property C_TCN As ComTeacher.TCN = Nothing
    Public Property C_CL As ComClass.CL = Nothing

    ''' <summary>
    ''' Form_Load
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) _
                          Handles Me.Load
        Dim r As ComTeacher.TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(GL.clsGlobal.G_Gaki, _
                                                                 GL.clsGlobal.G_SubjectCd)
        ' Any NyuryokuKbn other than 1 selects rdbInput1, which matches OnOkButton storing 0 for
        ' rdbInput1 and 1 for rdbInput2.
        If r.NyuryokuKbn <> 1 Then
            rdbInput1.Checked = True
        Else
            rdbInput2.Checked = True
        End If

        numA.Value = r.KanA
        numB.Value = r.KanB
        numC.Value = r.KanC
        numManten.Value = r.Manten

    End Sub

    ''' <summary>
    ''' All four number boxes share this handler, and the sender tells them apart. Cancelling keeps
    ''' focus in the box until the value is fixed. For example, 101 in numB shows the 素点 over-limit
    ''' message, while 0 passes here for numA to numC and is refused only for numManten.
    ''' </summary>
    Private Sub numA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles numManten.Validating, numC.Validating, numB.Validating, numA.Validating
        Dim lst As ComControl.ComNumber = sender
        If lst.Value > 100 Then
            If lst Is numManten Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.エラー_超過, "満点", "100点")
            Else
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.エラー_超過, "素点", "100点")
            End If
            e.Cancel = True
            Exit Sub
        End If

        If lst Is numManten AndAlso lst.Value = 0 Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.エラー_ゼロ入力, "0")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' OnOkButton
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean
        Dim lst As New List(Of KANSAN_DATA)

        ' The A > B > C order is checked only in this mode, because only this mode saves A to C.
        If rdbInput1.Checked Then
            If CheckSoten() = False Then
                Return False
            End If

        End If

        For Each s As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST
            ' For the 先生 teacher kind, subjects that fail CheckSenkaSubject are skipped entirely.
            If GL.clsGlobal.G_TeacherKbn.ToString = CS.InputCharTypeExtend.ToID(CS.clsCst.先生区分.先生) Then
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(s.SubjectCd) = False Then
                    Continue For
                End If
            End If

            For Each g As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                Dim tc_s = C_TCN.L_TC_SAIYO.FindData(g.Gaki, s.SubjectCd)
                ' Only the fields of the selected mode are overwritten, so the other mode's stored
                ' values are kept.
                If rdbInput1.Checked Then
                    tc_s.NyuryokuKbn = 0
                Else
                    tc_s.NyuryokuKbn = 1
                End If

                If rdbInput1.Checked Then
                    tc_s.KanA = numA.Value
                    tc_s.KanB = numB.Value
                    tc_s.KanC = numC.Value
                Else
                    tc_s.Manten = numManten.Value
                End If

                ' Pairs are only queued here, and nothing is converted until the user answers Yes.
                If C_CL.L_JD_TOKUTEN_HOJO.CheckConversion(g.Gaki, s.SubjectCd) Then
                    Dim r = New KANSAN_DATA()

                    r.Gaki = g.Gaki
                    r.SubjectCd = s.SubjectCd

                    lst.Add(r)
                End If
            Next
        Next

        ' If nothing is queued or the user declines, the function still returns True, and the mode
        ' and value changes already made in C_TCN stay in place.
        If lst.Count > 0 Then
            If MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.成績対象外教科) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    ComDB.DBGlobal.G_DB.Connect()
                    Try
                        ComDB.DBGlobal.G_DB.BeginTransaction()

                        ' The direction follows the mode: rdbInput1 converts Tokuten to Hyoka, and
                        ' otherwise Hyoka is converted to Tokuten.
                        If rdbInput1.Checked Then
                            For Each item In lst
                                C_CL.L_JD_TOKUTEN_HOJO.ConvertTokutenToHyoka(item.Gaki, item.SubjectCd)
                            Next
                        Else
                            For Each item In lst
                                C_CL.L_JD_TOKUTEN_HOJO.ConvertHyokaToTokuten(item.Gaki, item.SubjectCd)
                            Next
                        End If

                        C_CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()

                        ComDB.DBGlobal.G_DB.Commit()
                    Catch ex As Exception
                        ' After rolling back, the exception is rethrown out of OnOkButton, and the
                        ' outer Finally disconnects whether the work succeeds or fails.
                        ComDB.DBGlobal.G_DB.RollBack()
                        Throw
                    End Try
                Finally
                    ComDB.DBGlobal.G_DB.DisConnect(True)
                End Try
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' rbnSign_CheckedChanged
    ''' </summary>
    Private Sub rbnSign_CheckedChanged(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles rdbInput1.CheckedChanged
        ' CheckedChanged fires on both checking and unchecking, so this one handler also covers
        ' switching to rdbInput2.
        If rdbInput1.Checked Then
            numA.Enabled = True
            numB.Enabled = True
            numC.Enabled = True
            numManten.Enabled = False
        Else
            numA.Enabled = False
            numB.Enabled = False
            numC.Enabled = False
            numManten.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CheckSoten
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSoten() As Boolean
        ' The thresholds must be strictly descending. For example, A = 80 and B = 80 fails this
        ' test and moves focus to numA.
        If numA.Value <= numB.Value Then
            MS.clsMsg.ShowMessage(Me, _
                                  MS.clsMsg.メッセージID.エラー_小さい, _
                                  "Ａの素点", "Ｂの素点")
            numA.Focus()
            Return False
        End If

        If numB.Value <= numC.Value Then
            MS.clsMsg.ShowMessage(Me, _
                                  MS.clsMsg.メッセージID.エラー_小さい, _
                                  "Ｂの素点", "Ｃの素点")
            numB.Focus()
            Return False
        End If

        Return True
    End Function
End Class
