Imports Xunit
Imports ComShare.GL

''' <summary>
''' 起動：初回にデータベースを作り、選んだ先生・学級が共通変数に入る
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Each run gets its own temp folder, so the database is created fresh. SetPath comes before
    ''' OpenDatabase, and the three File.Exists checks then confirm that opening created the current
    ''' database and the two files under Path.
    ''' </summary>
    <Fact>
    Public Sub 初回起動でデータベースを作り選んだ先生と学級を共通変数に入れる()
        ' A GUID in "N" format is 32 hex digits with no hyphens, so no two runs share a folder and
        ' a database left from an earlier run can't stand in for the first-launch case.
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "start" & Guid.NewGuid().ToString("N"))
        Menu.Start.SetPath(strFolder)
        Menu.Start.OpenDatabase()
        Try
            Assert.True(IO.File.Exists(Path.P_CURRENTDB))
            Assert.True(IO.File.Exists(Path.P_FixPass))
            Assert.True(IO.File.Exists(Path.P_TemplatePass))
            ' Takes the first teacher from the login list that OpenDatabase loaded, and passes its
            ' TeacherId and Nen on, so the selection matches the seeded data.
            Dim login = ComDB.DBGlobal.G_SY.L_SY_LOGIN.LIST_TAN(0)
            Menu.Start.SelectTeacher(login.TeacherId, 2026, login.Nen, 1)
            Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
            Assert.Equal(login.TeacherId, clsGlobal.G_TeacherId)
            Assert.Equal(2026, clsGlobal.G_Nendo)
            Assert.Equal(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0).ClassId, clsGlobal.G_ClassId)
            ' Guards against the equality above passing only because both class ids were empty.
            Assert.NotEqual("", clsGlobal.G_ClassId)
        Finally
            ' Disconnecting in Finally releases the database even when an assert fails.
            ComDB.DBGlobal.G_DB.DisConnect()
        End Try
    End Sub

    ''' <summary>メニューで題名の画面を開き、開いた画面に act をしてから閉じるボックスで閉じる</summary>
    Private Shared Sub メニューから開いて閉じる(Of T As Form)(ByVal frm As Menu.F_Menu, ByVal title As String, ByVal act As Action(Of T))
        ' Finds the menu row whose second column equals the title; First throws when no row
        ' matches, which fails the test.
        frm.lvwMenu.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = title).Selected = True
        ' The Tick handler acts on the opened form while btnOpen's click is still running, so the
        ' timer must start before the click; tm.Stop afterwards ends polling if no form of type T
        ' appeared.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f In Application.OpenForms.OfType(Of T).ToList
                                    ' Stopping first keeps a later tick from acting on the same
                                    ' form again while act or the close is still running.
                                    tm.Stop()
                                    act(f)
                                    ComControlTests.CloseBox(f)
                                Next
                            End Sub
        tm.Start()
        frm.btnOpen.PerformClick()
        tm.Stop()
    End Sub

    <Fact>
    Public Sub 全校成績データで学期制を変えて閉じるとメニューの学期は新しい学期制の学期になる()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "start" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Try
            Using frm As New Menu.F_Menu
                frm.Show()
                メニューから開いて閉じる(Of PRJ_DataCreate.F_DataCreate)(frm, "全校成績データの作成・更新", Sub(f) f.rdbGaki2.Checked = True) ' 2学期制（前期・後期）を選んで閉じる
                ' After the data form closes, the menu's term combo holds SY_GAKI items in the
                ' order first half, second half, then the whole year, so the menu reloaded its
                ' terms from the new two-term setting.
                Assert.Equal(New String() {"前期", "後期", "学年"}, frm.cmbGaki.Items.Cast(Of ComSys.SY_GAKI).Select(Function(g) g.NmGaki).ToArray)
            End Using
        Finally
            ComDB.DBGlobal.G_DB.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub 少人数クラスの設定を閉じるとメニューの学級は使っている学級_選んでいた学級はそのまま()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "start" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Try
            Using frm As New Menu.F_Menu
                frm.Show()
                ' Each call opens the small-class settings form from the menu, runs the given
                ' action on it, then closes it.
                Dim 設定 = Sub(組 As Action(Of PRJ_SetteiXyz.F_SETTEIXYZ)) メニューから開いて閉じる(frm, "少人数クラスの設定", 組) ' 保存して閉じる
                ' GetItemText turns each combo item into its displayed text, so the asserts
                ' compare what the user sees rather than item objects.
                Dim 学級 = Function() frm.cmbClass.Items.Cast(Of Object).Select(Function(o) frm.cmbClass.GetItemText(o)).ToArray
                設定(Sub(f)
                       SetteiXyzTests.組を作る(f, 1)
                       SetteiXyzTests.組を作る(f, 2)
                   End Sub)
                Assert.Equal({"4年1組", "4年A組", "4年B組"}, 学級())
                ' Index 2 is the B group; it is selected before the next settings pass to check
                ' that the selection survives the reload.
                frm.cmbClass.SelectedIndex = 2
                設定(Sub(f) SetteiXyzTests.組を作る(f, 2, 外す:=1))
                Assert.Equal({"4年1組", "4年B組"}, 学級())
                ' The B group moves from index 2 to index 1 once the A group is gone, yet it stays
                ' the selected class.
                Assert.Equal("4年B組", frm.cmbClass.Text)
            End Using
        Finally
            ComDB.DBGlobal.G_DB.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub メッセージボックスのボタンは日本語の既定の書体でも文字を描く()
        Menu.Start.メッセージボックスのボタンの文字を描かせる()
        ' -1 means "not measured": if the Tick never ran, the final assert fails because -1 is not
        ' above 0.
        Dim 文字の点 As Integer = -1
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               ' The system message box is found by its form type name
                               ' "MessageBoxForm", and its first button is taken.
                               Dim b = Application.OpenForms.OfType(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").SelectMany(Function(f) f.Controls.OfType(Of Button)).First
                               t.Stop()
                               ' The button is rendered into an off-screen bitmap cleared to its
                               ' back color, so only what OnPaint draws differs from the
                               ' background.
                               Using bmp As New Bitmap(b.Width, b.Height), g = Graphics.FromImage(bmp)
                                   g.Clear(b.BackColor)
                                   ' OnPaint is protected, so it is invoked through reflection
                                   ' with a PaintEventArgs over the client area. The next
                                   ' statement counts pixels darker than brightness 0.3 inside a
                                   ' 6-pixel inset: a 75×23 button, for example, scans x 6–68 and
                                   ' y 6–16.
                                   GetType(Control).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {New PaintEventArgs(g, b.ClientRectangle)})
                                   文字の点 = (From x In Enumerable.Range(6, b.Width - 12) From y In Enumerable.Range(6, b.Height - 12) Where bmp.GetPixel(x, y).GetBrightness() < 0.3F).Count
                               End Using
                               ' Clicking the button dismisses the box, so MessageBox.Show below
                               ' returns once the count is stored.
                               b.PerformClick()
                           End Sub
        t.Start()
        ' Show blocks until the Tick handler clicks the button, so the count is already set when
        ' the assert runs.
        MessageBox.Show("テスト", "テスト")
        Assert.True(文字の点 > 0)
    End Sub

End Class
