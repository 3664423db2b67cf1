' Loads one TC_SAIYO setting for the global Gaki and SubjectCd into four number boxes and shows
' one of two input modes: three ordered scores A, B and C, or a single maximum. The radio buttons
' switch which boxes are enabled, and _LoadFlag stops the switch handler from running while
' Form_Load sets the starting state. On OK the chosen mode and values are written to a TC_SAIYO
' record for every subject and Gaki pair. Pairs that CheckConversion flags are collected and, if
' the user confirms, converted and saved in one database transaction.
Option Explicit On

Public Class F_ItirituSettei

#Region "変数宣言"
    ''' <summary>教諭管理クラス</summary>
    Public Property C_TCN As ComTeacher.TCN = Nothing

    ''' <summary>クラス</summary>
    Public Property C_CL As ComClass.CL = Nothing

    ''' <summary>
    ''' True only while Form_Load sets the radio buttons, so rdbCode_CheckedChanged leaves the
    ''' Enabled states that Form_Load chose itself.
    ''' </summary>
    Private _LoadFlag As Boolean = False

    ''' <summary>
    ''' One Gaki and SubjectCd pair whose stored data must be converted after the mode change.
    ''' </summary>
    Private Structure KANSAN_DATA
        Dim Gaki As Integer
        Dim SubjectCd As Integer
    End Structure
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' C_TCN must be assigned before the form loads, because it is used here without a null
        ' check.
        Dim TC_SAIYO As ComTeacher.TC_SAIYO = Me.C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd)

        Me.numA.Value = TC_SAIYO.KanA
        Me.numB.Value = TC_SAIYO.KanB
        Me.numC.Value = TC_SAIYO.KanC
        Me.numM.Value = TC_SAIYO.Manten

        Me._LoadFlag = True
        ' Only NyuryokuKbn 1 selects the single-maximum mode, and any other value, such as 0 or 2,
        ' selects the A/B/C mode; OnOkButton writes 0 or 1 to match.
        If TC_SAIYO.NyuryokuKbn <> 1 Then
            rdbCode.Checked = True
            Me.numM.Enabled = False
        Else
            rdbNum.Checked = True
            Me.numA.Enabled = False
            Me.numB.Enabled = False
            Me.numC.Enabled = False
        End If
        Me._LoadFlag = False
    End Sub
#End Region

#Region "数値エリアの入力チェック"
    ''' <summary>
    ''' 数値エリアの入力チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub numA_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles numA.Validating, numB.Validating, numC.Validating, numM.Validating
        ' All four boxes share this handler, and both branches reject values above 100, so 100
        ' itself passes; e.Cancel keeps focus in the box.
        Dim c As ComControl.ComNumber = sender

        If c Is Me.numM Then
            If c.Value > 100 Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.数値の範囲エラー_成績, "満点", "100点")
                e.Cancel = True
                Return
            End If
        Else
            If c.Value > 100 Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.数値の範囲エラー_成績, "素点", "100点")
                e.Cancel = True
                Return
            End If
        End If
    End Sub

#End Region

    Private Sub rdbCode_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCode.CheckedChanged
        If Me._LoadFlag = True Then
            Return
        End If

        ' Without C_TCN the Enabled states stay as they are.
        If Me.C_TCN Is Nothing Then
            Return
        End If

        ' The Else branch runs when rdbCode becomes unchecked and gives the single-maximum layout.
        If Me.rdbCode.Checked = True Then
            Me.numA.Enabled = True
            Me.numB.Enabled = True
            Me.numC.Enabled = True
            Me.numM.Enabled = False
        Else
            Me.numA.Enabled = False
            Me.numB.Enabled = False
            Me.numC.Enabled = False
            Me.numM.Enabled = True
        End If
    End Sub

#Region "OKボタン押下処理"
    ''' <summary>
    ''' OKボタン押下処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean

        ' Ordering is checked only in A/B/C mode, yet all four box values are saved in either
        ' mode.
        If Me.rdbCode.Checked = True Then
            If Me.CheckSoten() = False Then
                Return False
            End If
        End If

        Dim KANSAN_DATAList As New List(Of KANSAN_DATA)

        For Each SY_SUBJECT As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST
            '西高校の場合のチェック
            If ComShare.GL.clsGlobal.G_TeacherKbn.ToString = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.西高校) Then
                If ComDB.DBGlobal.G_TC.CheckSenkaSubject(SY_SUBJECT.SubjectCd) = False Then
                    Continue For
                End If
            End If
            For Each SY_GAKI As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                ' The result is used directly, so FindData must return a record for every pair.
                Dim TC_SAIYO As ComTeacher.TC_SAIYO = Me.C_TCN.L_TC_SAIYO.FindData(SY_GAKI.Gaki, SY_SUBJECT.SubjectCd)

                If Me.rdbCode.Checked = True Then
                    TC_SAIYO.NyuryokuKbn = 0
                Else
                    TC_SAIYO.NyuryokuKbn = 1
                End If

                ' The key fields are overwritten so that SetData stores the record under this
                ' pair.
                TC_SAIYO.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
                TC_SAIYO.Gaki = SY_GAKI.Gaki
                TC_SAIYO.Nen = ComShare.GL.clsGlobal.G_Nen
                TC_SAIYO.SubjectCd = SY_SUBJECT.SubjectCd
                TC_SAIYO.KanA = Me.numA.Value
                TC_SAIYO.KanB = Me.numB.Value
                TC_SAIYO.KanC = Me.numC.Value
                TC_SAIYO.Manten = Me.numM.Value

                Me.C_TCN.L_TC_SAIYO.SetData(TC_SAIYO)

                ' CheckConversion runs after the new setting has been stored with SetData.
                If Me.C_CL.L_JD_TOKUTEN_HOJO.CheckConversion(SY_GAKI.Gaki, SY_SUBJECT.SubjectCd) = True Then
                    Dim ckeck As New KANSAN_DATA
                    ckeck.Gaki = SY_GAKI.Gaki
                    ckeck.SubjectCd = SY_SUBJECT.SubjectCd
                    KANSAN_DATAList.Add(ckeck)
                End If
            Next
        Next

        ' If no pair is flagged, or the user does not answer Yes, only the SetData changes remain
        ' and nothing is written to the database here.
        If KANSAN_DATAList.Count > 0 Then
            If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.確認範囲多い_保護者補助) = DialogResult.Yes Then
                Try
                    ComDB.DBGlobal.G_DB.Connect()
                    Try
                        ' Any failure in the conversions or the update rolls everything back and
                        ' is rethrown, and the outer Finally disconnects even when Connect or
                        ' BeginTransaction fails.
                        ComDB.DBGlobal.G_DB.BeginTransaction()

                        ' The conversion direction follows the selected mode.
                        If Me.rdbCode.Checked = True Then
                            For Each kansan As KANSAN_DATA In KANSAN_DATAList
                                Me.C_CL.L_JD_TOKUTEN_HOJO.ConvertTokutenToHyoka(kansan.Gaki, kansan.SubjectCd)
                            Next
                        Else
                            For Each kansan As KANSAN_DATA In KANSAN_DATAList
                                Me.C_CL.L_JD_TOKUTEN_HOJO.ConvertHyokaToTokuten(kansan.Gaki, kansan.SubjectCd)
                            Next
                        End If

                        Me.C_CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()

                        ComDB.DBGlobal.G_DB.Commit()

                    Catch ex As Exception
                        ComDB.DBGlobal.G_DB.RollBack()
                        Throw
                    End Try
                Finally
                    ComDB.DBGlobal.G_DB.DisConnect(True)
                End Try
            End If
        End If
        ' Returns True even when the user declines the conversion.
        Return True
    End Function
#End Region

#Region "素点チェック"
    ''' <summary>
    ''' 素点チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSoten() As Boolean
        ' Scores must strictly decrease: with A=80 and B=80 the first check fails and focuses A,
        ' and with A=80, B=60 and C=60 the second check fails and focuses B.
        If Me.numA.Value <= Me.numB.Value Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.比較条件エラー, "Ａの素点", "Ｂの素点")
            Me.numA.Focus()
            Return False
        End If
        If Me.numB.Value <= Me.numC.Value Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.比較条件エラー, "Ｂの素点", "Ｃの素点")
            Me.numB.Focus()
            Return False
        End If
        Return True
    End Function
#End Region

End Class
