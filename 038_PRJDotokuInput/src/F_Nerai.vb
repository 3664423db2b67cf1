''' <summary>
''' Shows a panel titled with the unit name in 「」 followed by のねらい, and a label holding the aim
''' text; the values come from the two properties when the form loads, or from SetNerai afterwards.
''' </summary>
Public Class F_Nerai
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Both properties are read only in OnLoad, so they must be set before the form loads.
    ''' </summary>
    Public Property TangenNm() As String
    Public Property Nerai() As String

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        'ラベル名設定
        Me.pnlNerai.Title = "「" & Me.TangenNm & "」のねらい"

        '表示
        Me.lblNerai.Text = Me.Nerai
    End Sub

    ''' <summary>
    ''' ねらい設定
    ''' </summary>
    ''' <param name="prmTangenNm"></param>
    ''' <param name="prmNerai"></param>
    ''' <remarks></remarks>
    Public Sub SetNerai(ByVal prmTangenNm As String, _
                        ByVal prmNerai As String)
        'ラベル名設定
        Me.pnlNerai.Title = "「" & prmTangenNm & "」のねらい"

        '表示
        Me.lblNerai.Text = prmNerai
        ' Repaints immediately so new text shows when the form is already visible.
        Me.Refresh()
    End Sub

    Private Sub pnlNerai_Scroll(sender As System.Object, e As System.EventArgs) Handles pnlNerai.Scroll
        'スクロールすると表示が崩れるため、再描画する対応
        Me.pnlNerai.Refresh()
    End Sub
End Class
