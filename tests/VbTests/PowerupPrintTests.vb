Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports PRJ_PowerupPrint

''' <summary>
''' 046 個別パワーアッププリントのインストール案内：ROM からのインストール、インストールせずに閉じる、案内ページを開く
''' </summary>
Public Class PowerupPrintTests

    ''' <summary>案内を表示する</summary>
    Private Shared Function OpenForm() As F_PowerupInstall
        Dim f As New F_PowerupInstall()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub インストールで閉じてInstalledがTrue()
        Dim f = OpenForm()
        f.btnInstall.PerformClick()
        Application.DoEvents()
        Assert.True(f.Installed)
        ' Either outcome counts as closed, since a form may be hidden or disposed.
        Assert.True(f.IsDisposed OrElse Not f.Visible)
    End Sub

    <Fact>
    Public Sub 閉じるボタンではInstalledがFalse()
        Dim f = OpenForm()
        ' Calls the protected OnClick, because btnClose is only typed as Control here and has no
        ' PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Controls.Find("btnClose", True)(0), {EventArgs.Empty})
        Application.DoEvents()
        Assert.False(f.Installed)
        Assert.True(f.IsDisposed OrElse Not f.Visible)
    End Sub

    <Fact>
    Public Sub アクセスは手元のファイルでも例外を出さず開いたまま()
        ' A local HTML file stands in for the page URL, so opening it needs no network.
        clsGlobal.G_VersionUpUrl = IO.Path.Combine(IO.Path.GetTempPath(), "VersionUp" & Guid.NewGuid().ToString("N") & ".html")
        IO.File.WriteAllText(clsGlobal.G_VersionUpUrl, "<html></html>")
        Dim f = OpenForm()
        f.btnAccess.PerformClick()
        Application.DoEvents()
        Assert.False(f.Installed)
        ' The form stays open after btnAccess, so the test closes it itself.
        Assert.True(f.Visible)
        f.Close()
    End Sub

End Class
