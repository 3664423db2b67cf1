''' <summary>
''' クラウド連携用の進捗フォーム(表示時に書き出しを実行して閉じる)
''' </summary>
Public Class F_Progress
    Inherits PRJ_DataCreate.F_Progress

    ''' <summary>暗号化キー</summary>
    Public Property Key As String = String.Empty
    ''' <summary>初期化ベクトル</summary>
    Public Property IV As String = String.Empty
    ''' <summary>保存ファイルパス</summary>
    Public Property SaveFilePath As String = String.Empty

    Private _Export As Boolean = False
    ''' <summary>書き出し成否</summary>
    Public ReadOnly Property Export As Boolean
        Get
            Return _Export
        End Get
    End Property

    ''' <summary>
    ''' 表示時に書き出しを行う
    ''' </summary>
    Private Sub F_Progress_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The Finally block disconnects and then closes the form whether the export succeeded or
        ' threw.
        Try
            ComDB.DBGlobal.G_DB.Connect()
            Dim ct As New DataReadWrite
            ct.frmObj = Me
            ct.Key = Key
            ct.IV = IV
            ' Key and IV must be set before the form is shown. The result is kept in _Export,
            ' which stays False if ExportData throws, so callers read Export after the dialog
            ' closes.
            _Export = ct.ExportData(SaveFilePath)
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
            Me.Close()
        End Try
    End Sub

End Class
