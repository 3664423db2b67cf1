' Shows a dialog of up to ten check boxes that edits one of two data sets, chosen by 起動区分: the
' system tag list in the 追加 and フィルター modes, or the P_CHECKPOINT list in the two checkpoint modes.
' The caller sets 起動区分 and the matching P_ properties before the form loads. OnLoad labels the
' boxes and pre-checks them from those properties, and OnOkButton writes the box states back into
' P_MIMAMORI, P_DOTOKU or P_Filter. The box for list position i is chkTag(i+1), while stored
' values are keyed by each record's RenNo, so both methods translate between the two.
Imports ComDB.DBGlobal

Public Class F_AddTag
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Chooses the title, the source list and the write-back target; defaults to 追加.
    ''' </summary>
    Public Property 起動区分 As Enum起動区分 = Enum起動区分.追加
    Public Property P_MIMAMORI As ComClass.JD_MIMAMORI = Nothing
    ''' <summary>
    ''' Filter state indexed by RenNo - 1, so RenNo 1 is element 0; it is read in OnLoad and
    ''' overwritten in OnOkButton in both filter modes, so the caller must size it to cover every
    ''' RenNo in use.
    ''' </summary>
    Public Property P_Filter As Boolean() = Nothing
    Public Property P_DOTOKU As ComClass.JD_DOTOKU_HOJOBO = Nothing
    Public Property P_CHECKPOINT As ComTeacher.LIST_TC_DOTOKU_CHECKPOINT = Nothing

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim _ypos As Integer = 0
        Dim _chkbox As ComControl.ComCheckBox
        Dim _rec As ComSys.SY_MIMAMORI_TAG
        Dim _recctm As ComTeacher.TC_DOTOKU_CHECKPOINT
        Dim _recctp As ComTeacher.TC_DOTOKU_CHECKPOINT

        If 起動区分 = Enum起動区分.追加 Then
            Me.pnlTags.Title = "タグの追加"
        Else
            If 起動区分 = Enum起動区分.フィルター Then
                Me.pnlTags.Title = "タグによる絞り込み"
            Else
                If 起動区分 = Enum起動区分.チェックポイント Then
                    Me.pnlTags.Title = "見取りのポイント"
                Else
                    ' Any other value, that is チェックポイントフィルター or its alias, falls here.
                    Me.pnlTags.Title = "見取りのポイントによる絞り込み"
                End If
            End If
        End If
        ' Hides all ten boxes first so that only those matched to a list entry below are shown;
        ' the set/unset handlers and OnOkButton use Visible to tell used boxes from unused ones.
        For i As Integer = 1 To 10
            _chkbox = CType(Me.Controls.Find("chkTag" & i.ToString, True)(0), ComControl.ComCheckBox)
            _chkbox.Visible = False
        Next

        If 起動区分 = Enum起動区分.追加 OrElse 起動区分 = Enum起動区分.フィルター Then
            For i As Integer = 0 To G_SY.L_SY_MIMAMORI_TAG.LIST.Count - 1
                _rec = G_SY.L_SY_MIMAMORI_TAG.LIST(i)
                ' List position i maps to box chkTag(i+1); with more than ten entries Find returns
                ' no control and indexing (0) throws.
                _chkbox = CType(Me.Controls.Find("chkTag" & (i + 1).ToString, True)(0), ComControl.ComCheckBox)
                _chkbox.Text = _rec.TagName
                _chkbox.Visible = True
                If 起動区分 = Enum起動区分.追加 Then
                    _chkbox.Checked = P_MIMAMORI.GetTagOnOff(_rec.RenNo)
                Else
                    _chkbox.Checked = P_Filter(_rec.RenNo - 1)
                End If
                ' Tracks the bottom of the latest box plus a 10-pixel margin; a box at Y=40 with
                ' height 20 gives 70.
                _ypos = _chkbox.Location.Y + _chkbox.Height + 10
            Next
        Else
            If 起動区分 = Enum起動区分.チェックポイント Then
                For i As Integer = 0 To P_CHECKPOINT.LIST.Count - 1
                    _recctm = P_CHECKPOINT.LIST(i)
                    _chkbox = CType(Me.Controls.Find("chkTag" & (i + 1).ToString, True)(0), ComControl.ComCheckBox)
                    _chkbox.Text = _recctm.CPNm
                    _chkbox.Visible = True
                    ' The initial state comes from P_DOTOKU keyed by the checkpoint's RenNo, so
                    ' P_DOTOKU and P_CHECKPOINT must both be set in this mode.
                    _chkbox.Checked = P_DOTOKU.GetCheckPointValue(_recctm.RenNo)
                    _ypos = _chkbox.Location.Y + _chkbox.Height + 10
                Next
            Else
                ' Lists the same checkpoints as the mode above but reads and later writes P_Filter
                ' instead of P_DOTOKU.
                For i As Integer = 0 To P_CHECKPOINT.LIST.Count - 1
                    _recctp = P_CHECKPOINT.LIST(i)
                    _chkbox = CType(Me.Controls.Find("chkTag" & (i + 1).ToString, True)(0), ComControl.ComCheckBox)
                    _chkbox.Text = _recctp.CPNm
                    _chkbox.Visible = True
                    _chkbox.Checked = P_Filter(_recctp.RenNo - 1)
                    _ypos = _chkbox.Location.Y + _chkbox.Height + 10
                Next
            End If
        End If

        ' Fits the panel to end just below the last shown box; with an empty list _ypos stays 0
        ' and the panel height becomes 0.
        Me.pnlTags.Size = New Size(Me.pnlTags.Width, _ypos)
        'B7F1-CPコーディング標準-4-6-10
        Me.ArrangeValue = 5
        btnOK.Left += 12
        btnClose.Left -= 12

    End Sub

    ''' <summary>
    ''' Changes only visible boxes, so unused slots stay unchecked.
    ''' </summary>
    Private Sub btnAllSet_Click(sender As Object, e As EventArgs)
        Dim _chkbox As ComControl.ComCheckBox
        For i As Integer = 1 To 10
            _chkbox = CType(Me.Controls.Find("chkTag" & i.ToString, True)(0), ComControl.ComCheckBox)
            If _chkbox.Visible = True Then
                _chkbox.Checked = True
            End If
        Next
    End Sub
    Private Sub btnAllUnset_Click(sender As Object, e As EventArgs)
        Dim _chkbox As ComControl.ComCheckBox
        For i As Integer = 1 To 10
            _chkbox = CType(Me.Controls.Find("chkTag" & i.ToString, True)(0), ComControl.ComCheckBox)
            If _chkbox.Visible = True Then
                _chkbox.Checked = False
            End If
        Next
    End Sub

    Protected Overrides Function OnOkButton() As Boolean
        Dim _chkbox As ComControl.ComCheckBox
        Dim _rec As ComSys.SY_MIMAMORI_TAG
        Dim _strTags(9) As String
        Dim _recctm As ComTeacher.TC_DOTOKU_CHECKPOINT
        Dim _recctp As ComTeacher.TC_DOTOKU_CHECKPOINT

        If 起動区分 = Enum起動区分.追加 Then
            ' Starts all ten flags off, so tags that are unchecked or absent give 0.
            _strTags(0) = "0"
            _strTags(1) = "0"
            _strTags(2) = "0"
            _strTags(3) = "0"
            _strTags(4) = "0"
            _strTags(5) = "0"
            _strTags(6) = "0"
            _strTags(7) = "0"
            _strTags(8) = "0"
            _strTags(9) = "0"
            ' Positions run from 1 to Count, matching the box numbering used in OnLoad.
            For i As Integer = 1 To G_SY.L_SY_MIMAMORI_TAG.LIST.Count
                _chkbox = CType(Me.Controls.Find("chkTag" & i.ToString, True)(0), ComControl.ComCheckBox)
                If _chkbox.Visible Then
                    _rec = G_SY.L_SY_MIMAMORI_TAG.LIST(i - 1)
                    If _chkbox.Checked = True Then
                        ' The flag position follows RenNo, not list order: with tags RenNo 2 and 5
                        ' checked, TagFlag becomes "0100100000".
                        _strTags(_rec.RenNo - 1) = "1"
                    End If
                End If
            Next
            ' Rebuilt from scratch as a fixed ten-character string of 0s and 1s.
            P_MIMAMORI.TagFlag = String.Empty
            For Each strTag As String In _strTags
                P_MIMAMORI.TagFlag &= strTag
            Next
        Else
            If 起動区分 = Enum起動区分.フィルター Then
                For i As Integer = 1 To G_SY.L_SY_MIMAMORI_TAG.LIST.Count
                    _rec = G_SY.L_SY_MIMAMORI_TAG.LIST(i - 1)
                    _chkbox = CType(Me.Controls.Find("chkTag" & i.ToString, True)(0), ComControl.ComCheckBox)
                    If _chkbox.Visible Then
                        If _chkbox.Checked Then
                            P_Filter(_rec.RenNo - 1) = True
                        Else
                            P_Filter(_rec.RenNo - 1) = False
                        End If
                    Else
                        P_Filter(_rec.RenNo - 1) = False
                    End If
                Next
            Else
                If 起動区分 = Enum起動区分.チェックポイント Then
                    For i As Integer = 0 To P_CHECKPOINT.LIST.Count - 1
                        _recctm = P_CHECKPOINT.LIST(i)
                        _chkbox = CType(Me.Controls.Find("chkTag" & (i + 1).ToString, True)(0), ComControl.ComCheckBox)
                        If _chkbox.Visible Then
                            ' Unlike the filter modes, a hidden box leaves the stored checkpoint
                            ' value untouched rather than clearing it.
                            P_DOTOKU.SetCheckPointValue(_recctm.RenNo, _chkbox.Checked)
                        End If
                    Next
                Else
                    For i As Integer = 0 To P_CHECKPOINT.LIST.Count - 1
                        _recctp = P_CHECKPOINT.LIST(i)
                        _chkbox = CType(Me.Controls.Find("chkTag" & (i + 1).ToString, True)(0), ComControl.ComCheckBox)
                        If _chkbox.Visible Then
                            ' Every listed checkpoint gets an explicit value, so entries from an
                            ' earlier filter are overwritten.
                            P_Filter(_recctp.RenNo - 1) = _chkbox.Checked
                        Else
                            P_Filter(_recctp.RenNo - 1) = False
                        End If
                    Next
                End If
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Return True
    End Function


    ''' <summary>
    ''' 道徳補助, 道徳フィルター and タグフィルター share the values of チェックポイント, チェックポイントフィルター and フィルター, so every
    ''' comparison in this class treats each alias as the member it equals.
    ''' </summary>
    Public Enum Enum起動区分
        追加 = 0
        フィルター = 1
        チェックポイント = 2
        チェックポイントフィルター = 3
        道徳補助 = チェックポイント
        道徳フィルター = チェックポイントフィルター
        タグフィルター = フィルター
    End Enum

End Class
