Imports Xunit
Imports ComShare.GL

''' <summary>
''' 起動：初回にデータベースを作り、選んだ先生・学級が共通変数に入る
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub 初回起動でデータベースを作り選んだ先生と学級を共通変数に入れる()
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "start" & Guid.NewGuid().ToString("N"))
        Menu.Start.SetPath(strFolder)
        Menu.Start.OpenDatabase()
        Try
            Assert.True(IO.File.Exists(Path.P_CURRENTDB))
            Assert.True(IO.File.Exists(Path.P_FixPass))
            Assert.True(IO.File.Exists(Path.P_TemplatePass))
            Dim login = ComDB.DBGlobal.G_SY.L_SY_LOGIN.LIST_TAN(0)
            Menu.Start.SelectTeacher(login.TeacherId, 2026, login.Nen, 1)
            Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
            Assert.Equal(login.TeacherId, clsGlobal.G_TeacherId)
            Assert.Equal(2026, clsGlobal.G_Nendo)
            Assert.Equal(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0).ClassId, clsGlobal.G_ClassId)
            Assert.NotEqual("", clsGlobal.G_ClassId)
        Finally
            ComDB.DBGlobal.G_DB.DisConnect()
        End Try
    End Sub

End Class
