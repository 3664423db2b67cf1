''' <summary>
''' みまもりノートの帳票。F_MimamoriNote.btnPrint_Click が TokoPanel.GetPrintData の表
''' (TokoDate, OutputDate, NenKumi, Name, comment, Tag, Sensei) を DataSource に渡す。
''' ページヘッダーに 表題・出力日 と見出し、明細に投稿１件を１行で出す。
''' </summary>
Partial Public Class R_Mimamori

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
