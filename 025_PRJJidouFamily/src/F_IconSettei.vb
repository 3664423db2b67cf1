''' <summary>
''' 児童の画像の設定：画像ファイルを選ぶ（クリアで画像なし）。選んだパスを IconFilePath で受け渡す
''' </summary>
Public Class F_IconSettei

    ''' <summary>画像ファイルのパス（空は画像なし）</summary>
    Public Property IconFilePath As String = String.Empty

    ''' <summary>
    ''' 画面の初期化：受け取った画像を表示する
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        ' Shows the path the caller set before opening the dialog. An empty path, or one whose
        ' file is missing, shows the default image.
        SetPicture(IconFilePath)
    End Sub

    ''' <summary>
    ''' ファイル選択
    ''' </summary>
    Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnFile.Click
        Using dlg As New OpenFileDialog
            dlg.Title = "画像ファイルの選択"
            dlg.Filter = "画像ファイル (*.jpg;*.jpeg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp"
            ' The dialog opens in the current image's folder. With no current path, the dialog
            ' keeps its own default folder.
            If Not String.IsNullOrEmpty(IconFilePath) Then dlg.InitialDirectory = IO.Path.GetDirectoryName(IconFilePath)
            ' Cancelling keeps the current path and picture.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            SetPicture(dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' クリア（画像なし）
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        SetPicture(String.Empty)
    End Sub

    ''' <summary>
    ''' 画像を表示してパスを覚える
    ''' </summary>
    Private Sub SetPicture(ByVal strPath As String)
        ' A null argument is stored as empty, so IconFilePath is not set to Nothing here.
        IconFilePath = If(strPath, String.Empty)
        lblFile.Text = IO.Path.GetFileName(IconFilePath)
        ' A path whose file is gone is still kept and its name is shown, but the picture falls
        ' back to the built-in default.
        If IconFilePath <> String.Empty AndAlso IO.File.Exists(IconFilePath) Then
            pcbIcon.ImageFile = IconFilePath
        Else
            pcbIcon.ImageName = "I_デフォルト児童"
        End If
    End Sub

End Class
