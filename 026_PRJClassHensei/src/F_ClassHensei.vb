' Declares the designer-managed part of a form built on ComHimaFormC: three spread grids with
' their sheet views, labels, panels and a sex combo box, plus disposal of the designer's component
' container. It also holds two private ComTeacher fields as form state. The code shown sets no
' values, so they stay Nothing until assigned.
Imports ComClass
Imports GrapeCity.ActiveReports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class F_ClassHensei
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' Managed components are released only when disposing is True, which is an explicit
            ' Dispose call rather than finalization. The Nothing check covers forms with no
            ' container components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ComSpread below is paired with a SheetView field for its first sheet.
    ''' </summary>
    Friend WithEvents FpSpreadGak As ComSpread.ComSpread
    Friend WithEvents FpSpreadGak_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadD As ComSpread.ComSpread
    Friend WithEvents FpSpreadD_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadR As ComSpread.ComSpread
    Friend WithEvents FpSpreadR_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlSum As System.Windows.Forms.Panel
    Friend WithEvents lblHyoka5 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka4 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka3 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka2 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka1 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei5 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei4 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei3 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei2 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei1 As System.Windows.Forms.Label
    Friend WithEvents pnlNenkan As ComControl.ComHimaSubPanel
    Friend WithEvents cmbSex As ComControl.ComHimaSexCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' These fields are not WithEvents, so no Handles clause can bind to their events.
    ''' </summary>
    Private _L_TC_CLASS As ComTeacher.LIST_TC_CLASS
    Private _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

End Class
