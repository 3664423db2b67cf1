Imports Xunit
Imports ComControl
Imports ComShare.GL

''' <summary>ComControl：基底フォームのフックの順と取消、戻るボタン、児童リストの選択</summary>
Public Class ComControlTests

    ''' <summary>フックを呼ばれた順に記録する画面</summary>
    Private Class LogForm
        Inherits ComHimaFormC
        ''' <summary>
        ''' Log records each hook as it is called, and PreResult and CloseResult let a test choose
        ''' what the Pre hooks and OnCloseButton return.
        ''' </summary>
        Public ReadOnly Log As New List(Of String)
        Public PreResult As Boolean = True
        Public CloseResult As Boolean = True
        Protected Overrides Sub ModuleInitialize()
            Log.Add("ModuleInitialize")
        End Sub
        Protected Overrides Sub ProcSearch(Reason As 画面表示理由, ParamArray params() As Object)
            ' The enum member name is logged, e.g. "ProcSearch:初期表示" when the form first opens.
            Log.Add("ProcSearch:" & Reason.ToString)
        End Sub
        Protected Overrides Function OnPreSubjectChanged() As Boolean
            Log.Add("PreSubject")
            Return PreResult
        End Function
        Protected Overrides Sub OnPostSubjectChanged()
            ' Logging G_SubjectCd here shows that the global already holds the new subject when
            ' the Post hook runs.
            Log.Add("PostSubject:" & clsGlobal.G_SubjectCd)
        End Sub
        Protected Overrides Sub OnFinishSubjectChanged()
            Log.Add("FinishSubject")
        End Sub
        Protected Overrides Function OnPreGakiChanged() As Boolean
            Log.Add("PreGaki")
            Return PreResult
        End Function
        Protected Overrides Sub OnPostGakiChanged()
            Log.Add("PostGaki")
        End Sub
        Protected Overrides Function OnCloseButton() As Boolean
            Log.Add("Close")
            Return CloseResult
        End Function
    End Class

    ''' <summary>
    ''' The globals are static and shared between tests, so each form starts from teacher empty,
    ''' subject 1, term 1.
    ''' </summary>
    Private Shared Function OpenForm() As LogForm
        clsGlobal.G_TeacherId = String.Empty
        clsGlobal.G_SubjectCd = 1
        clsGlobal.G_Gaki = 1
        Dim f As New LogForm With {.教科コンボ使用 = False}
        f.Show()
        ' DoEvents processes pending messages so the opening hooks have run before a test reads
        ' Log.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub 表示でModuleInitializeの後に初期表示()
        Using f = OpenForm()
            Assert.Equal(New String() {"ModuleInitialize", "ProcSearch:初期表示"}, f.Log.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 教科変更はPre_Post_ProcSearch_Finishの順()
        Using f = OpenForm()
            ' Clearing drops the two opening entries so only the subject change is compared.
            f.Log.Clear()
            Assert.True(f.SelectSubject(3))
            Assert.Equal(New String() {"PreSubject", "PostSubject:3", "ProcSearch:選択変更", "FinishSubject"}, f.Log.ToArray)
            Assert.Equal(3, clsGlobal.G_SubjectCd)
        End Using
    End Sub

    <Fact>
    Public Sub OnPreがFalseなら学期も教科も変わらない()
        Using f = OpenForm()
            f.Log.Clear()
            ' With both Pre hooks returning False, each change stops at its Pre hook: only the Pre
            ' entries are logged, the selects return False, and both globals stay 1.
            f.PreResult = False
            Assert.False(f.SelectGaki(2))
            Assert.False(f.SelectSubject(3))
            Assert.Equal(New String() {"PreGaki", "PreSubject"}, f.Log.ToArray)
            Assert.Equal(New Integer() {1, 1}, {clsGlobal.G_Gaki, clsGlobal.G_SubjectCd})
        End Using
    End Sub

    <Fact>
    Public Sub OnCloseButtonがFalseなら画面は閉じない()
        Using f = OpenForm()
            f.CloseResult = False
            ' The protected OnClick is called by reflection to press the close button without a
            ' mouse.
            Dim click = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(f.btnClose, {EventArgs.Empty})
            Assert.True(f.Visible AndAlso Not f.IsDisposed)
            f.CloseResult = True
            click.Invoke(f.btnClose, {EventArgs.Empty})
            Assert.False(f.Visible)
            ' Skip(2) passes over the two opening entries; each click called OnCloseButton exactly
            ' once.
            Assert.Equal(New String() {"Close", "Close"}, f.Log.Skip(2).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 閉じる時は使用不可の入力の検証で止まらない()
        Using f = OpenForm()
            ' A disabled box whose Validating always cancels; closing must still dispose the form.
            Dim box As New TextBox With {.Enabled = False}
            AddHandler box.Validating, Sub(s, e) e.Cancel = True
            f.Controls.Add(box)
            f.Close()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    ''' <summary>X の Mono は前の画面で押したのと同じ位置の押下を二度押しで送る（メニューから二度目に開いた画面の戻る）</summary>
    <Fact>
    Public Sub 入力にフォーカスのある画面で戻るへの二度押しの押下も一度の押下として閉じる()
        Using f = OpenForm()
            Dim box As New TextBox
            f.Controls.Add(box)
            ' The focus is put on a text box so the close button is not the focused control when
            ' the messages arrive.
            box.Focus()
            Dim wnd = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' The two mouse messages the summary describes go straight to the button's WndProc;
            ' lParam packs the point (10, 10) as y in the high word and x in the low word.
            wnd.Invoke(f.btnClose, {Message.Create(f.btnClose.Handle, &H203, New IntPtr(1), New IntPtr(10 << 16 Or 10))})
            wnd.Invoke(f.btnClose, {Message.Create(f.btnClose.Handle, &H202, IntPtr.Zero, New IntPtr(10 << 16 Or 10))})
            Assert.False(f.Visible)
        End Using
    End Sub

    ''' <summary>閉じるボックスで閉じる：WM_SYSCOMMAND(SC_CLOSE) の後に WM_CLOSE</summary>
    Friend Shared Sub CloseBox(ByVal f As Form)
        ' The system-command message is sent to the form's own WndProc before Close, as the
        ' summary describes.
        GetType(Form).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Message.Create(f.Handle, &H112, New IntPtr(&HF060), IntPtr.Zero)})
        f.Close()
    End Sub

    <Fact>
    Public Sub 閉じるボックスはOnCloseButtonを一度通す_Falseなら閉じない_プログラムのCloseは通さない()
        Using f = OpenForm()
            f.CloseResult = False
            CloseBox(f)
            ' OnCloseButton returned False, so the close box left the form open.
            Assert.True(f.Visible AndAlso Not f.IsDisposed)
            ' A Close from code disposes the form without calling OnCloseButton again, which is
            ' why the log holds one "Close".
            f.Close()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"Close"}, f.Log.Skip(2).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷処理の無い画面の印刷ボタンは画面をA4縦の1ページにしてプレビューに出す()
        Using f = OpenForm()
            f.印刷ボタン = ComHimaFormB.印刷種類.縦
            ' A red panel above everything else at (370, 300), 400 × 100, gives the page image a
            ' red band to look for.
            Dim red As New Panel With {.BackColor = Color.Red, .Location = New Point(370, 300), .Size = New Size(400, 100)}
            f.Controls.Add(red)
            red.BringToFront()
            Dim doc As GrapeCity.ActiveReports.Document.SectionDocument = Nothing
            ' The timer is started before the click; while the print path runs, each tick takes
            ' the document of any open ComViewer and closes that viewer.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                       doc = v.Viewer.Document
                                       v.Close()
                                   Next
                               End Sub
            t.Start()
            GetType(ComHimaFormB).GetMethod("btnPrint_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
            t.Stop()
            ' Single also asserts that the preview has exactly one page.
            Dim page = doc.Pages.Single
            Assert.True(page.Width < page.Height)
            ' Every fourth row of the page's centre column is sampled, and at least one pixel must
            ' be the panel's red.
            Assert.Contains(Color.Red.ToArgb, Enumerable.Range(0, page.Image.Height \ 4).Select(Function(y) page.Image.GetPixel(page.Image.Width \ 2, y * 4).ToArgb))
        End Using
    End Sub

    <Fact>
    Public Sub 閉じるボックスは一覧の入力中のセルを戻ると同じく確定してからOnCloseButtonを通す_誤りなら閉じない()
        Using f = OpenForm()
            Dim sp As New ComSpread.ComSpread
            sp.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.RowCount = 1, .ColumnCount = 1})
            ' One cell with a score cell type of Manten 20 and messages turned off, so an entry
            ' over 20 is refused without a dialog.
            sp.ActiveSheet.Cells(0, 0).CellType = New ComSpread.CustomTokutenCellType With {.Manten = 20, .MessageType = ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし}
            AddHandler sp.Change, Sub(s, e) f.Log.Add("Change:" & sp.ActiveSheet.Cells(0, 0).Text)
            f.Controls.Add(sp)
            ' Each pass types into the open editor and then uses the close box: the first pass
            ' (25) must leave the form open, and the second (12) commits and closes.
            For Each typed In {"25", "12"}
                sp.Focus()
                sp.EditMode = True
                sp.EditingControl.Text = typed
                CloseBox(f)
            Next
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"Change:", "Change:12", "Close"}, f.Log.Skip(2).ToArray) ' 25 は断られて空に戻り、閉じない
        End Using
    End Sub

    <Fact>
    Public Sub 学年で開くと年間の無い画面は1学期で開き_全学期の画面は学年で開く()
        ' Sets up the menu start-up against a fresh temp path and opens its database; the global
        ' connection is closed again at the end of the test.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "ccg" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        ' With G_Gaki 9, a 通常 form drops back to term 1 and resets the global to 1, while a 全学期
        ' form keeps 学年 and 9.
        For Each k In {ComHimaFormB.学期種類.通常, ComHimaFormB.学期種類.全学期}
            clsGlobal.G_Gaki = 9
            Using f As New LogForm With {.教科コンボ使用 = False, .学級情報使用 = False, .学期コンボ種類 = k}
                f.Show()
                Application.DoEvents()
                Assert.Equal(If(k = ComHimaFormB.学期種類.通常, "1学期/1", "学年/9"), f.Controls.Find("cmbGaki", True)(0).Text & "/" & clsGlobal.G_Gaki)
            End Using
        Next
        ' G_Gaki is reset to 1 before the next form opens, so 学年 must still be offered even when
        ' the current term is 1.
        clsGlobal.G_Gaki = 1
        Using f As New LogForm With {.教科コンボ使用 = False, .学級情報使用 = False, .学期コンボ種類 = ComHimaFormB.学期種類.全学期}
            f.Show() ' 1学期 の画面（F_TokutenMini1）から開いた集計表も 学年 を選べる
            Application.DoEvents()
            ' GetItemText returns each combo item's displayed text, so the check is on the visible
            ' 学年 entry.
            Assert.Contains("学年", CType(f.Controls.Find("cmbGaki", True)(0), ComboBox).Items.Cast(Of Object).Select(Function(i) CType(f.Controls.Find("cmbGaki", True)(0), ComboBox).GetItemText(i)))
        End Using
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    <Fact>
    Public Sub 児童リストの選択は児童IDを返す()
        Using lst As New ComListJido
            ' Rows are added out of order, and the asserts show index 0 holds J01 and index 1
            ' holds J02, so the list does not keep insertion order.
            lst.lstAddRow("J02", " 2  佐藤")
            lst.lstAddRow("J01", " 1  鈴木")
            lst.SelectedIndex = 1
            ' For row 1 the MeiboNo 2 and the bare name are both taken from the display text " 2
            ' name".
            Assert.Equal(New Object() {"J02", 2, "佐藤"}, {lst.SelectedValue, lst.GetMeiboNo(1), lst.GetJidoNmOnly(1)})
            lst.SelectedValue = "J01"
            Assert.Equal(0, lst.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub 右パネルは画面デザイナーの幅212のパネルを切らずに入れpnlFillと重ならない()
        Using f As New PRJ_GAKURYOKUTORE.F_GakuTore
            Dim 右 = f.Controls.Find("pnlRight", True).Single
            ' The explanation panel (width 212) must fit inside the right panel's client area
            ' without being cut off.
            Assert.True(右.ClientRectangle.Contains(f.Controls.Find("ComHimaSubPanel1", True).Single.Bounds)) ' 入力方法の説明(幅212)
            Assert.False(右.Bounds.IntersectsWith(f.Controls.Find("pnlFill", True).Single.Bounds))
        End Using
    End Sub

    <Fact>
    Public Sub ボタンのキャプションのドル記号は改行として描く()
        ' Renders a button with the caption into a 185 × 33 bitmap and joins every pixel's ARGB
        ' into one string, so two renderings can be compared exactly.
        Dim 描く = Function(caption As String)
                     Using b As New ComHimaButton(), bmp As New Bitmap(185, 33)
                         b.Size = bmp.Size
                         b.Caption = caption
                         b.DrawToBitmap(bmp, New Rectangle(0, 0, 185, 33))
                         Return String.Join(",", Enumerable.Range(0, 185 * 33).Select(Function(i) bmp.GetPixel(i Mod 185, i \ 185).ToArgb))
                     End Using
                 End Function
        ' A "$" in the caption must draw exactly like a CRLF line break.
        Assert.Equal(描く("テスト・補助簿" & vbCrLf & "の評価の貼り付け"), 描く("テスト・補助簿$の評価の貼り付け"))
    End Sub

    ''' <summary>画面の部品(名前)が互いに重ならず、どれもその真ん中で一番手前に見える(押せる)</summary>
    Friend Shared Sub 重ならずに見える(ByVal f As Form, ByVal ParamArray names() As String)
        ' Single fails unless each name matches exactly one control, and hidden controls are left
        ' out of the check.
        Dim ctls = names.Select(Function(n) f.Controls.Find(n, True).Single).Where(Function(c) c.Visible).ToList
        ' Converts a control's client area to the form's client coordinates, so nested controls
        ' can be compared with each other.
        Dim 枠 = Function(c As Control) f.RectangleToClient(c.RectangleToScreen(c.ClientRectangle))
        For Each c In ctls
            Assert.Empty(ctls.Where(Function(o) o IsNot c AndAlso 枠(o).IntersectsWith(枠(c))).Select(Function(o) c.Name & "/" & o.Name))
            ' The centre point is converted to screen coordinates because each level of the walk
            ' below turns it into its own client coordinates.
            Dim pt As Point = f.PointToScreen(New Point(枠(c).Left + c.Width \ 2, 枠(c).Top + c.Height \ 2))
            Dim top As Control = f
            ' Walks down to the deepest visible child under the point; if another control covers
            ' the centre, that control is found instead and the name check fails.
            While top.GetChildAtPoint(top.PointToClient(pt), GetChildAtPointSkip.Invisible) IsNot Nothing
                top = top.GetChildAtPoint(top.PointToClient(pt), GetChildAtPointSkip.Invisible)
            End While
            Assert.Equal(c.Name, top.Name)
        Next
    End Sub
End Class
