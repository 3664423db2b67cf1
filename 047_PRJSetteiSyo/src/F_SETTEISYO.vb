' Declares the designer-managed half of a form that inherits ComControl.ComHimaFormC: its disposal
' override, its WithEvents control fields and a few private data fields. The controls include a
' ComSpread grid with a separate SheetView field, a context menu with delete and insert items, a
' combo box, a clear button, status and message labels, and five numbered sets of input controls.
' Because the fields are declared WithEvents, methods in the class can bind to their events with
' Handles clauses. Option Strict Off allows late binding and implicit narrowing conversions
' throughout the file.
Option Strict Off                               '1.2.0 Add
Option Explicit On 

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports ComTangen.ClsTangen

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_SETTEISYO
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class Dispose run even if disposing the component container
        ' throws, so the form's own handle and controls are still released.
        Try
            ' Components are disposed only on the explicit Dispose path (disposing True) and only
            ' if the container was created; on the finalizer path managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The menu and its two items are WithEvents fields, so their Click events can be handled
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Fields like this run in five numbered sets (1 to 5), each a ComEdit name box, a ComNumber
    ''' input and two labels; code that addresses them by number must keep all five sets consistent
    ''' when one is added or renamed.
    ''' </summary>
    Friend WithEvents txtKantenNm4 As ComControl.ComEdit
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtHaitenInput4 As ComControl.ComNumber
    Friend WithEvents lblHaitenGoukei4 As System.Windows.Forms.Label
    Friend WithEvents lblHaiten4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtKantenNm3 As ComControl.ComEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtHaitenInput3 As ComControl.ComNumber
    Friend WithEvents lblHaitenGoukei3 As System.Windows.Forms.Label
    Friend WithEvents lblHaiten3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKantenNm2 As ComControl.ComEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHaitenInput2 As ComControl.ComNumber
    Friend WithEvents lblHaitenGoukei2 As System.Windows.Forms.Label
    Friend WithEvents lblHaiten2 As System.Windows.Forms.Label
    Friend WithEvents pnlKanten1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKantenNm1 As ComControl.ComEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHaitenInput1 As ComControl.ComNumber
    Friend WithEvents lblHaitenGoukei1 As System.Windows.Forms.Label
    Friend WithEvents lblHaiten1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid control and its sheet are held in two fields, so code can reach the sheet directly
    ''' without going through the control's sheet collection.
    ''' </summary>
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Declared as a ComClassicComboBox rather than the standard WinForms ComboBox, so its members
    ''' come from that library type.
    ''' </summary>
    Friend WithEvents cmbTangenCd As ComControl.ComClassicComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtKantenNm5 As ComControl.ComEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHaitenInput5 As ComControl.ComNumber
    Friend WithEvents lblHaitenGoukei5 As System.Windows.Forms.Label
    Friend WithEvents lblHaiten5 As System.Windows.Forms.Label
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents ComHimaSubPanel2 As ComControl.ComHimaSubPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlTangen As ComControl.ComHimaSubPanel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel

    '------------------------
    '***  定数・列挙体定義
    '------------------------

    '------------------------
    '***  変数定義
    '------------------------
    '更新モード 

    '呼び出し元より譲り受けた短絡コードマスタデータ
    Public P_FX_SYOSETSUMON As ComTangen.LIST_FX_SYOSETSUMON

    'ADD 2012/06/04---------------------------------
    Private C_DB_FX As ComLib.DB.clsDB
    '-----------------------------------------------

    Private _TC_TANGEN As ComTeacher.TC_TANGEN

    ''' <summary>
    ''' The array of cell ranges stays Nothing until assigned, so code that reads it must allow for
    ''' Nothing as well as a zero-length array.
    ''' </summary>
    Private _Selection() As CellRange                                    '1.2.0 Add

End Class
