''' <summary>
''' 通知表の評価評定の貼り付け
''' </summary>
Public Class F_AyumiPaste3
    Inherits F_AyumiPasteBase

    ''' <summary>起動モード</summary>
    Public Enum 起動モード
        H1H4より呼び出される画面貼付 = 0
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.H1H4より呼び出される画面貼付

    Public Sub New()
        MyBase.New()
        Me.TitleString = "通知表の評価評定の貼り付け"
    End Sub

    Protected Overrides Sub ModuleInitialize()
        ' The text is fixed here and does not depend on HojoHyokaFlg, unlike the term and annual
        ' paste forms.
        lblSetsumei.Text = "今の学期の通知表の観点別評価と評定を貼り付けます。" & vbCrLf &
                           "評定を貼り付けた教科は、評定の自動計算をしない設定になります。"
    End Sub
End Class
