''' <summary>
''' クラス別学力シートの帳票（2020年度から：F_ClassGakuryoku.GetPrintDataSet の1行ごとに単元・観点、チャートなし）
''' </summary>
Partial Public Class R_ClassGakuryoku2020

    Public C_SY As ComSys.SY
    Public L_ZN_CLASS_KANTEN As ComZenkou.LIST_ZN_CLASS_KANTEN
    Public Nendo As Integer
    Public Nen As Integer
    Public Gaki As Integer
    Public SubjectCd As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        ' Called for every detail row as it formats; passing this section to R_ClassGakuryoku
        ' keeps the colouring rule the same for both reports.
        R_ClassGakuryoku.評価の色(Me.Detail)
    End Sub

End Class
