''' <summary>
''' 評価の貼り付け画面の共通部分：貼り付ける児童（選択中の児童／全児童）を選ぶ。
''' F_AyumiPaste1・F_AyumiPasteNenkan・F_AyumiPaste3 がこれを継ぐ。
''' </summary>
Public Class F_AyumiPasteBase
    Inherits ComControl.ComHimaSubFormA

    Protected Friend WithEvents pnlJido As ComControl.ComHimaSubPanel
    Protected Friend WithEvents rdbJido1 As ComControl.ComRadioButton
    Protected Friend WithEvents rdbJido2 As ComControl.ComRadioButton
    Protected Friend WithEvents lblSetsumei As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        ' The label and the pupil panel are built here, and each derived form only fills in the
        ' label text.
        Me.ClientSize = New Size(445, 290)
        lblSetsumei = New Label With {.Name = "lblSetsumei", .Location = New Point(16, 50), .Size = New Size(415, 60)}
        pnlJido = New ComControl.ComHimaSubPanel With {.Name = "pnlJido", .Title = "貼り付ける児童", .Location = New Point(4, 115), .Size = New Size(437, 105)}
        ' The first choice is checked from the start, so 全児童 reads False until it is changed.
        rdbJido1 = New ComControl.ComRadioButton With {.Name = "rdbJido1", .Text = "選択中の児童のみ", .AutoSize = True, .Location = New Point(20, 40), .Checked = True}
        rdbJido2 = New ComControl.ComRadioButton With {.Name = "rdbJido2", .Text = "学級の全児童", .AutoSize = True, .Location = New Point(20, 70)}
        ' Both radio buttons share one panel, so choosing one clears the other.
        pnlJido.Controls.AddRange(New Control() {rdbJido1, rdbJido2})
        Me.Controls.AddRange(New Control() {lblSetsumei, pnlJido})
    End Sub

    ''' <summary>学級の全児童に貼り付けるか（False なら選択中の児童のみ）</summary>
    Public Property 全児童 As Boolean
        Get
            ' Only rdbJido2 is read; the state of rdbJido1 does not matter for the result.
            Return rdbJido2.Checked
        End Get
        Set(value As Boolean)
            ' Both buttons are set explicitly, so the pair stays consistent whichever value is
            ' given.
            rdbJido2.Checked = value
            rdbJido1.Checked = Not value
        End Set
    End Property

    ''' <summary>True：テスト＋補助簿の評価、False：テストの評価（説明の文言を変える）</summary>
    Public Property HojoHyokaFlg As Boolean

End Class
