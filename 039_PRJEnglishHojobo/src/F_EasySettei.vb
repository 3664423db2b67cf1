''' <summary>
''' 評価項目の簡単設定（デフォルトの評価項目を、選んだ単元か、いまの学期の全単元に設定する）
''' </summary>
Partial Public Class F_EasySettei
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>設定の範囲</summary>
    Public Enum 設定モード
        単元
        学期
    End Enum

    ''' <summary>単元が選ばれているか（False なら単元への設定は選べない）</summary>
    Public Property TangenSelected As Boolean = False

    ''' <summary>選んだ設定の範囲</summary>
    Public ReadOnly Property SetteiMode As 設定モード
        Get
            ' Unit mode applies only when its radio button is checked; otherwise semester mode
            ' applies.
            Return If(rdoTangen.Checked, 設定モード.単元, 設定モード.学期)
        End Get
    End Property

    Private Sub F_EasySettei_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no unit selected, the unit option is disabled and semester is preselected, so the
        ' form opens with one choice already made.
        rdoTangen.Enabled = TangenSelected
        rdoTangen.Checked = TangenSelected
        rdoGaki.Checked = Not TangenSelected
    End Sub

End Class
