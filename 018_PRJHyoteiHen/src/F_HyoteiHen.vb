' Partial form class deriving from ComHimaFormC that declares the form's labels, the lstJido list,
' five buttons and two spread grids, each grid paired with its sheet view. It also releases
' designer components on disposal and keeps an F_TenkeyGak reference and an active-control field
' for the rest of the partial class.
Imports System.Diagnostics
Imports FarPoint.Win.Spread
Imports PRJ_Ayumi.MKayamuK


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_HyoteiHen
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if releasing components throws.
        Try
            ' Components are released only when disposing is True; the field is Nothing when no
            ' components were added.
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
    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents btnAllInput As ComControl.ComHimaButton
    Friend WithEvents btnFncHyotei As ComControl.ComHimaButton
    Friend WithEvents btnPasteAyumi As ComControl.ComHimaButton
    Friend WithEvents btnPasteHyoka As ComControl.ComHimaButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events.
    ''' </summary>
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView

#Region "定数"

#End Region

#Region "変数 "

    ''' <summary>
    ''' Declared WithEvents so this form can handle the ten-key form's events.
    ''' </summary>
    Dim WithEvents _ComTenkey As F_TenkeyGak
    Private _ActiveControl As System.Windows.Forms.Control
#End Region
End Class
