' Wires the inherited print and Excel buttons to ProcPrint and ProcExcel, redisplays results when
' the evaluation radio button changes after loading, and turns year and grade into the class's
' entry year.
Partial Public Class F_NyugakunenSeiseki
    Inherits ComControl.ComHimaFormB

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " 印刷ボタンが押された処理 "
    Protected Overrides Sub OnPrintButton()
        ProcPrint()

    End Sub
#End Region

#Region " Excelボタンが押された処理 "
    Protected Overrides Sub OnExcelButton()
        ProcExcel()
    End Sub
#End Region


    Private Sub rdbHyouka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbHyouka.CheckedChanged
        ' While _LoadFlag is set, the handler skips the search, so setting the radio button during
        ' loading does not trigger a redisplay.
        If Me._LoadFlag = True Then Exit Sub
        Call ProcSearch(画面表示理由.成績公表への設定)
    End Sub

    ''' <summary>年度コンボは学級の入学年度（年度 - 学年 + 1）を出す（列は入学年度 + 学年 - 1 の年度を読む）</summary>
    Protected Overrides Function 全校年度(ByVal nendo As Integer, ByVal nen As Integer) As Integer
        ' For example, nendo 7 with nen 3 returns 5.
        Return nendo - nen + 1
    End Function

    Protected Overrides Sub ModuleInitialize()
        '学期等の設定（「前期、後期、学年、総合」などの文字の設定）
        Call SetGakiName()
    End Sub

    Public EXL_TMP_FILE As String = "入学年度別学年成績推移シート.xlsx"
    Public EXL_SAVE_FILE As String = "成績推移シート【入学年度別】.xlsx"

End Class
