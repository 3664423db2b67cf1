''' <summary>
''' 学年別成績フォーム
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_GakunenSeiseki
    Inherits ComControl.ComHimaFormB

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The lblGraph and lblTotatsu labels come in six groups whose first two digits run 11 to 16,
    ''' and each group uses the final digits 1, 2, 3 and 9. Declaring every control WithEvents lets
    ''' methods of this partial class attach handlers with a Handles clause, and Friend makes each
    ''' one reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents lblGraph169 As System.Windows.Forms.Label
    Friend WithEvents lblGraph161 As System.Windows.Forms.Label
    Friend WithEvents lblGraph163 As System.Windows.Forms.Label
    Friend WithEvents lblGraph162 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label47, like Label43, Label39, Label32, Label15 and Label73, keeps a designer-default name,
    ''' and one such label is declared alongside each of the six numbered groups.
    ''' </summary>
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu169 As System.Windows.Forms.Label
    Friend WithEvents lblTotatsu162 As System.Windows.Forms.Label
    ''' <summary>
    ''' Panels are declared in pairs, one pair per numbered group, such as Panel11 and Panel12 here.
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
    ''' lblGraphKanten1 breaks the numeric pattern: it ends in a word and a single digit rather than
    ''' a three-digit code, and no lblTotatsu label with a matching name is declared.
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
    ''' <summary>
    ''' Label682 is declared outside the six numbered groups and has no lblGraph or lblTotatsu
    ''' partner.
    ''' </summary>
    Friend WithEvents Label682 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButton1 keeps a designer-default name while rdbHyouka has a chosen one, and the Checked
    ''' state of each can be read directly through these fields.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbHyouka As System.Windows.Forms.RadioButton

#Region "定数宣言"

    ''' <summary>
    ''' Row and column indexes are zero-based, and ROW_Gakunen and ROW_Gaki occupy rows 0 and 1 as
    ''' header rows.
    ''' </summary>
    Private Const ROW_Gakunen As Integer = 0        '学年行
    Private Const ROW_Gaki As Integer = 1           '学期行
    Private Const COL_Kanten As Integer = 0         '観点
    ''' <summary>
    ''' COL_Data is 2 while COL_Kanten is 0, so column 1 lies between them and is not named by any
    ''' constant here.
    ''' </summary>
    Private Const COL_Data As Integer = 2           'データ表示項目
    ''' <summary>
    ''' FIXED_ROWS must stay equal to the number of header rows above it. With rows 0 and 1 as
    ''' headers, the first data row index is 2, and changing ROW_Gaki without adjusting this value
    ''' would make header and data rows overlap or leave a gap.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 2         '固定行数

#End Region

#Region "変数宣言"

    '一時ファイル名
    Private ReadOnly EXL_TMP_FILE As String
    '保存ファイル名
    Private ReadOnly EXL_SAVE_FILE As String

#End Region

End Class
