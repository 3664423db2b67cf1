' Holds the state for the settings-document registration form: a write-only update-mode flag,
' existence and status flags, five code slots, and the integer row and column positions the form
' uses. The constructor builds the designer controls.
Imports ComControl.ComConst
Imports ComSpread
Imports FarPoint.Win.Spread
Imports ComBase
Imports GrapeCity.Win.Input.Interop
''' <summary>
''' 設定書登録コントローラー
''' </summary>
Partial Public Class F_SETTEISYO
    Inherits ComControl.ComHimaFormC

#Region "変数定義"
    Private _UpdMode As Boolean = False
    ''' <summary>
    ''' Write-only: callers can set the mode, but only code inside the class can read it.
    ''' </summary>
    Public WriteOnly Property UpdMode As Boolean
        Set(ByVal value As Boolean)
            _UpdMode = value
        End Set
    End Property

    '画面モデル
    Private _ExecFlg As Boolean = False
    Private _ExistFlg As Boolean = False '登録済みかどうか
    Private _TangenCd As String = String.Empty
    Private _Status As Boolean = False
    ''' <summary>
    ''' Five entries, each starting as an empty string.
    ''' </summary>
    Private _KantenCd() As String = {"", "", "", "", ""}

    Private ROW_COUNT As Integer = 60
    Private ROW_Title As Integer = 0
    Private COL_RenNo As Integer = 0
    Private COL_KantenCd As Integer = 1
    Private COL_Daisetsu As Integer = 2
    Private COL_Cyusetsu As Integer = 3
    Private COL_Syosetsu As Integer = 4
    Private COL_Haiten As Integer = 5
    Private SIZE_ROW As Integer = 30
    ''' <summary>
    ''' Starts at -1, below the lowest row index used here (0).
    ''' </summary>
    Private _DragOverRow As Integer = -1

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
