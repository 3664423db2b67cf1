Imports ComShare.GL

''' <summary>
''' 評定の設定：学期ごとに、評定を観点別評価から自動で付けるか（M_SIDO_HYOTEI の AutoFlg）を決める。
''' OK で C_TCN.L_TC_SIDO_HYOTEI に入れる（保存は呼び出し側）。
''' </summary>
Public Class F_AyumiHyotei
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>起動モード</summary>
    Public Enum 起動モード
        H1H4より呼び出される画面貼付 = 0
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.H1H4より呼び出される画面貼付
    Public Property C_TCN As ComTeacher.TCN
    Public Property C_CL As ComClass.CL

    ''' <summary>
    ''' This panel holds one checkbox per term, created in ModuleInitialize.
    ''' </summary>
    Protected Friend WithEvents pnlGaki As ComControl.ComHimaSubPanel
    ''' <summary>学期ごとのチェック（Tag に学期）</summary>
    Friend ReadOnly chkGaki As New List(Of CheckBox)

    Public Sub New()
        MyBase.New()
        Me.TitleString = "評定の設定"
        pnlGaki = New ComControl.ComHimaSubPanel With {.Name = "pnlGaki", .Title = "評定を観点別評価から自動で付ける", .Location = New Point(4, 50), .Size = New Size(437, 180)}
        Me.Controls.Add(pnlGaki)
    End Sub

    Protected Overrides Sub ModuleInitialize()
        ' Rows start at 40 below the panel title and step 30; four rows end at y = 130, inside the
        ' 180-high panel.
        Dim y As Integer = 40
        For Each intGaki As Integer In clsGakusyuYosu.GakiList() ' 年間(9)も
            ' The term is looked up in the teacher's term system, and g.Gaki supplies the name,
            ' tag and lookup key.
            Dim g As ComSys.SY_GAKI = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, intGaki)
            Dim chk As New CheckBox With {.Name = "chkGaki" & g.Gaki, .Text = If(g.Gaki = 9, "年間", g.NmGaki), .Tag = g.Gaki, .AutoSize = True, .Location = New Point(20, y)}
            ' The box is checked when any row for this term has AutoFlg 1, so a mix of on and off
            ' shows as on.
            chk.Checked = C_TCN.L_TC_SIDO_HYOTEI.FindList(g.Gaki).Any(Function(h) h.AutoFlg = 1)
            chkGaki.Add(chk)
            pnlGaki.Controls.Add(chk)
            y += 30
        Next
    End Sub

    ''' <summary>チェックを学期ごとの設定に入れる</summary>
    Protected Overrides Function OnOkButton() As Boolean
        For Each chk As CheckBox In chkGaki
            ' Tag holds the term number. Every term is written, checked or not, so unchecking a
            ' box turns the setting off.
            clsGakusyuYosu.SetAutoFlg(C_TCN, CInt(chk.Tag), chk.Checked, True)
        Next
        Return True
    End Function
End Class
