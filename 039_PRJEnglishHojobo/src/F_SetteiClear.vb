Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal
Imports ComSys

''' <summary>
''' 補助簿の評価項目のクリア（選んだ単元か、チェックした学期の外国語活動の単元すべて）
''' </summary>
Partial Public Class F_SetteiClear
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>クリアの範囲</summary>
    Public Enum クリアモード
        単元
        学期
    End Enum

    ''' <summary>単元が選ばれているか（False なら単元のクリアは選べない）</summary>
    Public Property TangenSelected As Boolean = False

    ''' <summary>選んだクリアの範囲</summary>
    Public ReadOnly Property ClearMode As クリアモード
        Get
            ' Unit mode applies only when its radio button is checked; otherwise semester mode
            ' applies.
            Return If(rdoTangen.Checked, クリアモード.単元, クリアモード.学期)
        End Get
    End Property

    ''' <summary>チェックした学期（担任の学期制の学期のうち）</summary>
    Public ReadOnly Property Gaki As List(Of Integer)
        Get
            ' The semester numbers come from each checkbox Tag set by 学期チェック作成.
            Return chkGaki.Where(Function(c) c.Checked).Select(Function(c) CInt(c.Tag)).ToList
        End Get
    End Property

    Private Sub F_SetteiClear_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no unit selected, the unit option is disabled and semester mode is preselected.
        rdoTangen.Enabled = TangenSelected
        rdoTangen.Checked = TangenSelected
        rdoGaki.Checked = Not TangenSelected
        学期チェック作成(Me, pnlGaki, chkGaki)
    End Sub

    ''' <summary>
    ''' 担任の学期制の学期ごとにチェックボックスを並べる（いまの学期にチェック）
    ''' </summary>
    Friend Shared Sub 学期チェック作成(ByVal frm As Form, ByVal pnl As Panel, ByVal lst As List(Of CheckBox))
        Dim x As Integer = 10
        ' One checkbox is made per semester of the teacher's term system, spaced 90 px apart. Tag
        ' holds the semester number, and the current semester starts checked. Both this form and
        ' F_KyotsuSetteiEnglish use this helper.
        For Each sy As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            Dim chk As New CheckBox With {.Text = sy.NmGaki, .Tag = sy.Gaki, .Checked = (sy.Gaki = G_Gaki), .Location = New Point(x, 8), .AutoSize = True}
            pnl.Controls.Add(chk)
            lst.Add(chk)
            x += 90
        Next
    End Sub

    Protected Overrides Function OnOkButton() As Boolean
        ' Only semester mode needs at least one semester checked; unit mode always passes.
        If ClearMode = クリアモード.学期 AndAlso Gaki.Count = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.E_W0028, "学期")
            Return False
        End If
        Return True
    End Function

End Class
