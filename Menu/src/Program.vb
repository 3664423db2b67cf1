''' <summary>
''' プログラムの開始
''' </summary>
Module Program

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' Installed before the startup steps, so a failure message shown below also gets its
        ' button text drawn on Mono.
        Start.メッセージボックスのボタンの文字を描かせる()
        Try
            Start.SetPath(Start.DataFolder())
            Start.OpenDatabase()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "起動", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning here skips Application.Run, so the menu never opens without paths and a
            ' database.
            Return
        End Try
        Application.Run(New F_Menu)
        ' Reached only after the menu form closes and the message loop ends.
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

End Module
