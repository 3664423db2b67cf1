' Declares the controls of a Windows Forms screen built on ComControl.ComHimaFormB, as one part of
' a partial class marked DesignerGenerated. The fields form repeated sets numbered 16 down to 11.
' Each set has four lblGraph labels and four lblTotatsu labels with suffixes 1, 2, 3 and 9, one
' plain label, and two panels. A pair of radio buttons and a lone lblGraphKanten1 label stand
' apart from the sets. The constants below name grid positions: row 0 for the gakunen row, row 1
' for the gakki row, column 0 for kanten, column 2 for data, and 2 fixed rows.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_NyugakunenSeiseki : Inherits ComControl.ComHimaFormB

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Within each numbered set, a lblGraph label and a lblTotatsu label share the same final
    ''' digit. For example, lblGraph169 matches lblTotatsu169 and lblGraph161 matches lblTotatsu161.
    ''' Keep this pattern when adding or renaming a set so the pairs stay easy to match by name.
    ''' </summary>
    Friend WithEvents lblGraph169 As System.Windows.Forms.Label
    Friend WithEvents lblGraph161 As System.Windows.Forms.Label
    Friend WithEvents lblGraph163 As System.Windows.Forms.Label
    Friend WithEvents lblGraph162 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each numbered set holds one plain designer-named label like this one, placed between its
    ''' lblGraph and lblTotatsu fields.
    ''' </summary>
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu169 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu162 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each set has two panels, and these declarations do not say which control sits inside which
    ''' panel. Check the control layout before moving a label between panels.
    ''' </summary>
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu153 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu151 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph159 As System.Windows.Forms.Label
    Friend WithEvents lblGraph151 As System.Windows.Forms.Label
    Friend WithEvents lblGraph153 As System.Windows.Forms.Label
    Friend WithEvents lblGraph152 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu159 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu152 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu143 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu141 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph149 As System.Windows.Forms.Label
    Friend WithEvents lblGraph141 As System.Windows.Forms.Label
    Friend WithEvents lblGraph143 As System.Windows.Forms.Label
    Friend WithEvents lblGraph142 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu149 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu142 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu133 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu131 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph139 As System.Windows.Forms.Label
    Friend WithEvents lblGraph131 As System.Windows.Forms.Label
    Friend WithEvents lblGraph133 As System.Windows.Forms.Label
    Friend WithEvents lblGraph132 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu139 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu132 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu123 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu121 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph129 As System.Windows.Forms.Label
    Friend WithEvents lblGraph121 As System.Windows.Forms.Label
    Friend WithEvents lblGraph123 As System.Windows.Forms.Label
    Friend WithEvents lblGraph122 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu129 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu122 As System.Windows.Forms.Label
    ''' <summary>
    ''' This graph label has no group number and no lblTotatsu partner among these fields. Changes
    ''' to the numbered sets do not cover it.
    ''' </summary>
    Friend WithEvents lblGraphKanten1 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents lblTotatsu113 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu111 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents lblGraph119 As System.Windows.Forms.Label
    Friend WithEvents lblGraph111 As System.Windows.Forms.Label
    Friend WithEvents lblGraph113 As System.Windows.Forms.Label
    Friend WithEvents lblGraph112 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu119 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu112 As System.Windows.Forms.Label
    Friend WithEvents Label682 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because the radio buttons are WithEvents fields, any Handles clause on them is bound to
    ''' whatever object the field holds. Reassigning the field, or setting it to Nothing, detaches
    ''' those handlers from the old control.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Unlike its partner RadioButton1, this button has a descriptive name, so give any handler for
    ''' it a Handles clause that names rdbHyouka.
    ''' </summary>
    Friend WithEvents rdbHyouka As System.Windows.Forms.RadioButton

#Region "カテゴリ"

    '======================================= 定数定義 ========================================

    '-----   行数 定数   ----------
    ''' <summary>
    ''' 学年行の定数
    ''' </summary>
    Private Const ROW_Gakunen As Integer = 0
    ''' <summary>
    ''' 学期行の定数
    ''' </summary>
    Private Const ROW_Gaki As Integer = 1


    '-----   列数 定数   ----------
    ''' <summary>
    ''' 得点強調の列数定数
    ''' </summary>
    Private Const COL_Kanten As Integer = 0
    ''' <summary>
    ''' データ列の列数定数
    ''' </summary>
    Private Const COL_Data As Integer = 2

    '-----   レイアウト 定数   ----------
    Private Const FIXED_ROWS As Integer = 2

#End Region   ' カテゴリ


    '======================================= 変数定義 ========================================

#Region "エクセル関連"

#End Region

End Class
