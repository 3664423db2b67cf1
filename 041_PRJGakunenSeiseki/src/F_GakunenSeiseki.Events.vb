' Routes the form's print, Excel, radio-toggle, year-change and initialization hooks to shared
' routines, setting the Excel template and output names before the designer builds the controls.
Option Explicit On
Imports ComControl.ComControl
Imports FarPoint.Win.Spread

Partial Public Class F_GakunenSeiseki
    Inherits ComControl.ComHimaFormB

    ''' <summary>印刷処理</summary>
    Protected Overrides Sub OnPrintButton()
        Call ProcPrint()
    End Sub

    ''' <summary>Excel処理</summary>
    Protected Overrides Sub OnExcelButton()
        Call ProcExcel()
    End Sub

    Public Sub New()
        Me.EXL_TMP_FILE = "学年別成績シート.xlsx"
        Me.EXL_SAVE_FILE = "成績推移シート【学年別】.xlsx"
        InitializeComponent()

    End Sub


    ''' <summary>初回検索処理</summary>
    Private Sub rdbHyouka_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbHyouka.CheckedChanged
        ' Skipped while _LoadFlag is True, so a redisplay search runs only on changes made with
        ' the flag cleared.
        If Not _LoadFlag = True Then '初回検索処理
            Call ProcSearch(画面表示理由.再表示)
        End If
    End Sub

    Protected Overrides Function OnPreNendoChanged() As Boolean
        ' The cutoff is exclusive: year 2019 gives False, while 2020 or later gives True.
        If Me.cmbNendo.SelectedValue < 2020 Then
            外国語表示 = False
        Else
            外国語表示 = True
        End If
        Return True
    End Function

    Protected Overrides Sub ModuleInitialize()
        Call SetGakiName()
    End Sub
End Class
