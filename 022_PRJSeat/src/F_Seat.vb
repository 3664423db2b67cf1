' Declares the designer-side half of the seat form, which derives from ComHimaFormC: its panels,
' label and buttons, plus private lookup tables for auto-follow seats, their button images, and
' per-key controls, positions and ActiveReports print elements. Dispose frees the designer
' component container before handing off to the base form.
#Region "インポートネームスペース"
Imports System.Windows.Forms
Imports System.Drawing
Imports ComControl
Imports ComClass
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_Seat
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True) and only
            ' if any were created; a finalizer pass skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Tuk_29 As System.Windows.Forms.Panel
    Friend WithEvents Tuk_22 As System.Windows.Forms.Panel
    Friend WithEvents Tuk_15 As System.Windows.Forms.Panel
    Friend WithEvents Tuk_8 As System.Windows.Forms.Panel
    Friend WithEvents Tuk_1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnListAllBack As ComControl.ComHimaButton
    Friend WithEvents btnSetting As ComControl.ComHimaButton
    Friend WithEvents pnlKyotaku2 As ComControl.ComHimaSubPanel
    Friend WithEvents pnlKyotaku1 As ComControl.ComHimaSubPanel

#Region "クラス変数宣言"
    Private C_JD_ZASEKI As LIST_JD_ZASEKI                      '自動追従座席リスト
    Private MouseDownCtrl As JD_BASE                           'マウスクリック時のボタン
    Private JidoImage As Dictionary(Of String, Image)          '自動追従座席のタイプとそのボタンイメージデータを格納
    Private CtrlList As Dictionary(Of Integer, Control)        '座席説明図中のコントロールリスト
    ''' <summary>
    ''' Holds only positions as Point values, not the controls themselves.
    ''' </summary>
    Private CtrlListExcel As Dictionary(Of Integer, Point)     '座席説明図中のコントロールリスト
    Private CtrlListPrintP As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Picture)    'コントロールリスト（印刷用、Picture)
    Private CtrlListPrintS As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Shape)      'コントロールリスト (印刷用、Shape)
#End Region

End Class
