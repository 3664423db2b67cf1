Imports Xunit
Imports ComLib.DB
Imports ComClass
Imports ComTeacher

''' <summary>
''' ComChart：画面が出すチャート画像（030 年間推移グラフ、034 全校クラスチャート、042 棒グラフ、053 ミニテストチャート）を
''' 一時データベースの学級の成績から描き、画像と描いた値を確かめる
''' </summary>
Public Class ComChartTests
    Implements IDisposable

    ''' <summary>
    ''' Teacher and student ids present in the initial data.
    ''' </summary>
    Private Const C_先生 As String = "T0001"
    Private Const C_児童 As String = "J2026000001"
    ''' <summary>
    ''' Subject codes used throughout: 1 for the Japanese unit and mini test, 3 for the math units.
    ''' </summary>
    Private Const 国語 As Integer = 1
    Private Const 算数 As Integer = 3

    Private ReadOnly _Dir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "charttests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _DB As New clsDB
    Private ReadOnly _SY As ComSys.SY

    ''' <summary>
    ''' 初期データ（先生 T0001・4年1組・児童5人）に、算数は 1学期 U1・2学期 U2（観点11・12 配点50）、
    ''' 国語は 1学期 K1（旧観点1～4 配点25）とミニテスト M1（旧観点1～4 配点10）を入れ、児童1の得点を付ける
    ''' </summary>
    Public Sub New()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "cur.db")
        ' Each test class instance creates its own database from the "CURRENT" template in a
        ' unique temp folder.
        ComDB.DBGlobal.CreateDatabase(strPath, "CURRENT")
        _DB.Connect(strPath, False)
        _SY = New ComSys.SY(_DB)

        Dim tcn As TCN = NewTCN()
        ' Each entry is one unit: term, subject, unit code, its viewpoint codes, and the points
        ' allotted to each viewpoint.
        For Each t In {New With {.Gaki = 1, .Subject = 算数, .Tangen = "U1", .Kanten = {11, 12}, .Haiten = 50},
                       New With {.Gaki = 2, .Subject = 算数, .Tangen = "U2", .Kanten = {11, 12}, .Haiten = 50},
                       New With {.Gaki = 1, .Subject = 国語, .Tangen = "K1", .Kanten = {1, 2, 3, 4}, .Haiten = 25}}
            tcn.L_TC_TANGEN.SetData(New TC_TANGEN With {.TeacherId = C_先生, .Nen = 4, .Gaki = t.Gaki, .SubjectCd = t.Subject, .TangenCd = t.Tangen, .TangenNm = t.Tangen, .Nerai = "", .HyojiFlg = 1})
            For i As Integer = 0 To t.Kanten.Length - 1
                ' Nyujun is the 1-based position of the viewpoint in the unit, which differs from
                ' the viewpoint code for math (11 becomes 1).
                tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = C_先生, .Nen = 4, .Gaki = t.Gaki, .SubjectCd = t.Subject, .TangenCd = t.Tangen, .Nyujun = i + 1, .KantenCd = t.Kanten(i), .Haiten = t.Haiten})
            Next
        Next
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN()
        Dim tc As TC = NewTC()
        For k As Integer = 1 To 4
            ' Mini test M1 has viewpoints 1 to 4, each out of 10 points.
            tc.L_TC_KANTEN_MINI.SetData(New TC_KANTEN_MINI With {.TeacherId = C_先生, .MiniKbn = 1, .TangenCd = "M1", .Nyujun = k, .KantenCd = k, .Haiten = 10})
        Next
        tc.L_TC_KANTEN_MINI.updateM_KANTEN_MINI()

        Dim cl As CL = NewCL()
        ' 算数：1学期 80%・60%、2学期 100%・50%（3学期は無し）　国語：100%・80%・60%・20%
        For Each s In {({1, 算数, 11, 40}), ({1, 算数, 12, 30}), ({2, 算数, 11, 50}), ({2, 算数, 12, 25}),
                       ({1, 国語, 1, 25}), ({1, 国語, 2, 20}), ({1, 国語, 3, 15}), ({1, 国語, 4, 5})}
            ' Japanese scores go to K1, and math scores to U1 or U2 by term.
            Dim strTangen As String = If(s(1) = 国語, "K1", If(s(0) = 1, "U1", "U2"))
            ' Japanese viewpoint codes are already 1–4. Math codes 11 and 12 become positions 1
            ' and 2.
            Dim nyujun As Integer = If(s(1) = 国語, s(2), s(2) - 10)
            Dim t As JD_TEST = cl.L_JD_TEST.FindData(s(0), C_児童, s(1), strTangen, 0, nyujun, s(2))
            ' The record returned by FindData has every key field assigned again before it is
            ' saved.
            t.JidoId = C_児童 : t.Gaki = s(0) : t.SubjectCd = s(1) : t.TangenCd = strTangen : t.Nyujun = nyujun : t.KantenCd = s(2)
            t.Tokuten = s(3)
            cl.L_JD_TEST.SetData(t)
        Next
        cl.L_JD_TEST.updateD_TOKUTEN()
        ' ミニテスト：90%・70%・50%・30%
        For k As Integer = 1 To 4
            Dim m As JD_TOKUTEN_MINI = cl.L_JD_TOKUTEN_MINI.FindData(1, C_児童, 1, 国語, "M1", k)
            m.JidoId = C_児童 : m.Gaki = 1 : m.MiniKbn = 1 : m.SubjectCd = 国語 : m.TangenCd = "M1" : m.KantenCd = k
            ' 11-2k gives 9, 7, 5 and 3 out of 10, the 90/70/50/30% expected by the mini test
            ' chart.
            m.Tokuten = 11 - 2 * k
            cl.L_JD_TOKUTEN_MINI.SetData(m)
        Next
        cl.L_JD_TOKUTEN_MINI.updateD_TOKUTEN_MINI()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _DB.DisConnect()
        Try
            ' Deletion errors are ignored, so a file still in use cannot fail the test during
            ' cleanup.
            System.IO.Directory.Delete(_Dir, True)
        Catch
        End Try
    End Sub

    Private Function NewTC() As TC
        Return New TC(_DB, _SY, C_先生, 4)
    End Function

    Private Function NewTCN() As TCN
        ' Each factory builds fresh objects over the same database, so they read the rows saved in
        ' the constructor.
        Return New TCN(CType(0, ComShare.CS.clsCst.メニューNO), _DB, _SY, NewTC(), C_先生, 4)
    End Function

    Private Function NewCL() As CL
        Return New CL(_DB, _SY, NewTC(), NewTCN(), C_先生, "C2026040101", CType(0, ComShare.CS.clsCst.メニューNO))
    End Function

    ''' <summary>画像に色 c に近い（各成分の差が tol 以内の）画素がいくつあるか</summary>
    Private Shared Function CountColor(ByVal img As Bitmap, ByVal c As Color, Optional ByVal tol As Integer = 40) As Integer
        Dim n As Integer = 0
        For y As Integer = 0 To img.Height - 1
            For x As Integer = 0 To img.Width - 1
                Dim p As Color = img.GetPixel(x, y)
                ' Fully transparent pixels never count. A tolerance of 0 demands an exact RGB
                ' match.
                If p.A > 0 AndAlso Math.Abs(CInt(p.R) - c.R) <= tol AndAlso Math.Abs(CInt(p.G) - c.G) <= tol AndAlso Math.Abs(CInt(p.B) - c.B) <= tol Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub 年間推移グラフは学期ごとの観点別と総合の到達率を描き_凡例にマークを出す()
        ' 030 F_NENKANSUI と同じ設定
        Dim g As New ComChart.NenkanSuiiGraph With {.C_SY = _SY, .C_TC = NewTC(), .C_TCN = NewTCN(), .C_CL = NewCL(), .凡例 = False, .Size = New Size(300, 200)}
        ' The fourth argument to CreateImage selects the subject, here math.
        Dim img As Bitmap = g.CreateImage(C_児童, 算数)

        Assert.Equal(New Size(300, 200), img.Size)
        Assert.Equal({"1学期", "2学期", "3学期"}, g.AxisX)
        ' Term 1 viewpoint 11 is 40/50=80% and term 2 is 50/50=100%. Term 3 has no scores, shown
        ' as -1.
        Assert.Equal({80, 100, -1}, g.Items(0).Datas)    ' 観点11
        Assert.Equal({60, 50, -1}, g.Items(1).Datas)     ' 観点12
        ' The total is summed over both viewpoints: term 1 (40+30)/100=70% and term 2
        ' (50+25)/100=75%.
        Assert.Equal({70, 75, -1}, g.Items(2).Datas)     ' 総合（99）
        For Each it In g.Items
            ' Each series' exact line color must appear, so every line was actually drawn.
            Assert.True(CountColor(img, it.LineColor, 0) > 10)
        Next

        g.Size = New Size(200, 80)
        g.凡例 = True
        Dim h As Bitmap = g.CreateHanrei()
        Assert.Equal({"知識・技能", "思考・判断・表現", "総合"}, g.Items.Select(Function(i) i.Title))
        ' 1行目：線は y=11、菱形マークは線の中央 x=33 で線より上にはみ出す
        Assert.Equal(g.Items(0).LineColor.ToArgb, h.GetPixel(33, 8).ToArgb)
        ' At x=21 the same row stays white, because only the line is present there.
        Assert.Equal(Color.White.ToArgb, h.GetPixel(21, 8).ToArgb)
        Assert.True(CountColor(h, Color.Black, 60) > 20)    ' 凡例の文字
    End Sub

    <Fact>
    Public Sub 全校クラスチャートは学級と学年の観点別到達率を描く()
        ' 034 の前に全校集計（管理データベース）を作る
        Dim T As New LIST_JD_TANGEN_KANTEN With {.P_TC_TANGEN = New LIST_TC_TANGEN(_DB, String.Empty, -1), .P_TC_KANTEN = New LIST_TC_KANTEN(_DB, String.Empty, -1),
                                                  .P_TC_SAIYOKANTEN = New LIST_TC_SAIYOKANTEN(_DB, String.Empty, -1), .P_JD_BASE = New LIST_JD_BASE(_DB), .P_JD_TEST = New LIST_JD_TEST(_DB)}
        ' The unit, viewpoint and score data is loaded first, because CreateSeisekiData aggregates
        ' from it.
        T.SelectList()
        Dim strZn As String = System.IO.Path.Combine(_Dir, "zn.db")
        ComDB.DBGlobal.CreateDatabase(strZn, "TEMPLATE")
        Dim db As New clsDB
        db.Connect(strZn, False)
        Try
            Dim zn As New ComZenkou.ZN(db)
            zn.L_ZN_CLASS_KANTEN.CreateSeisekiData(New LIST_CL_INFO(_DB, True), T)
            zn.L_ZN_CLASS_KANTEN.updateD_CLASS_KANTEN()
            ' A new ZN is built after saving, so the chart reads what was written to the aggregate
            ' database rather than the in-memory list.
            zn = New ComZenkou.ZN(db)

            Dim chart As New ComChart.ZenkoClassChart With {.C_SY = _SY, .L_ZN_CLASS_KANTEN = zn.L_ZN_CLASS_KANTEN, .TitleFontSize = 8.0!,
                                                            .Padding = New Padding(6, 30, 6, 6), .Size = New Size(220, 200)}
            Dim names As List(Of String) = Nothing, cls As List(Of Integer) = Nothing, nen As List(Of Integer) = Nothing
            chart.GetChartData(2026, 4, "1", 1, 国語, names, cls, nen)
            Assert.Equal({"関心・意欲・態度", "思考・判断・表現", "技能", "言語"}, names)
            ' Japanese 25, 20, 15 and 5 out of 25 give 100, 80, 60 and 20%.
            Assert.Equal({100, 80, 60, 20}, cls)
            Assert.Equal({100, 80, 60, 20}, nen)       ' 学年（学級1つ）

            Dim img As Bitmap = chart.CreateImage(2026, 4, "1", 1, 国語)
            Assert.Equal(New Size(220, 200), img.Size)
            Assert.True(CountColor(img, ComShare.CS.clsCst.Color_チャート_オレンジ) > 20)
            Assert.True(CountColor(img, chart.TitleColor, 60) > 20)      ' 観点名
        Finally
            db.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub ミニテストチャートはミニテストとテストの観点別到達率を描く()
        ' The global teacher and grade are set to the same values the local objects use.
        ComShare.GL.clsGlobal.G_TeacherId = C_先生
        ComShare.GL.clsGlobal.G_Nen = 4
        Dim chart As New ComChart.MiniTestChart With {.C_SY = _SY, .C_TC = NewTC(), .C_TCN = NewTCN(), .C_CL = NewCL(), .Size = New Size(260, 240)}
        Dim names As List(Of String) = Nothing, mini As List(Of Integer) = Nothing, test As List(Of Integer) = Nothing
        chart.GetChartData(C_児童, 1, ComShare.CS.clsCst.ミニテスト区分.ミニテスト, 国語, False, names, mini, test)
        Assert.Equal(4, names.Count)
        ' Mini test 9, 7, 5 and 3 out of 10 give 90–30%. The test series reuses the unit K1 rates.
        Assert.Equal({90, 70, 50, 30}, mini)
        Assert.Equal({100, 80, 60, 20}, test)

        Dim img As Bitmap = chart.CreateImage(C_児童, 1, ComShare.CS.clsCst.ミニテスト区分.ミニテスト, 国語, False)
        Assert.Equal(New Size(260, 240), img.Size)
        Assert.True(CountColor(img, ComShare.CS.clsCst.Color_チャート_オレンジ) > 20)
        Assert.True(CountColor(img, ComShare.CS.clsCst.Color_チャート_エメラルド) > 20)
        Assert.True(CountColor(img, chart.TitleColor, 60) > 20)
    End Sub

    <Fact>
    Public Sub 棒グラフは到達率の長さの棒を透明な背景に描く()
        Dim cl As CL = NewCL()
        ' Term 1 math viewpoint 11 is 40/50, so the rate is 80.
        Dim rate As Integer = cl.L_JD_TANGEN_KANTEN.PickupKanten(cl, C_児童, 1, 算数, 11, False).TotatuRitu
        ' 042 F_GakuBunseki と同じ設定
        Dim graph As New ComChart.BarGraph With {.Size = New Size(400, 130), .ReportMode = True, .背景透明 = True, .Value = rate,
                                                 .ShowAverage = False, .FrameColor = Color.Black, .FrameWidth = 1, .FillColor = Color.Red}
        Dim img As Bitmap = graph.CreateImage()

        Assert.Equal(New Size(400, 130), img.Size)
        ' 80% → 幅 320、太さ 65（GetBarHeight）で上下中央
        Assert.Equal(65, graph.GetBarHeight())
        ' The bar runs from x=0 to 319 and is 65 px thick, centred vertically on a height of 130.
        ' The point (160, 64) is therefore inside it.
        Assert.Equal(Color.Red.ToArgb, img.GetPixel(160, 64).ToArgb)
        ' x=319 is the last column of a bar 320 wide, where the 1 px black frame is drawn.
        Assert.Equal(Color.Black.ToArgb, img.GetPixel(319, 64).ToArgb)
        ' Beyond the bar, and above it at y=20, pixels are fully transparent because of the
        ' transparent background.
        Assert.Equal(0, img.GetPixel(330, 64).A)
        Assert.Equal(0, img.GetPixel(160, 20).A)
        ' 同じ部品で2枚目を作っても、帳票用に太らせた中心線の太さは1枚目と同じ
        Dim img2 As Bitmap = graph.CreateImage()
        Assert.Equal(CountColor(img, graph.CenterLineColor, 0), CountColor(img2, graph.CenterLineColor, 0))
    End Sub

    <Fact>
    Public Sub 観点別の棒グラフは帳票で同じ部品から何枚作っても達成目標の線と平均のマークが同じ大きさ()
        ' 算数の観点11・12 を 80%・60%（平均 70%・50%）、達成目標 40% で1行 60 px に描く
        Dim graph As New ComChart.BarGraph With {.Size = New Size(400, 130), .ReportMode = True, .FrameColor = Color.Black}
        ' The color the test looks for on the achievement target line is the math color stored for
        ' viewpoint 13, variant 1.
        Dim taido As Color = _SY.L_SY_GRAPH_COLOR.GetColor(算数, 13, 1)
        Dim imgs As New List(Of Bitmap)
        ' Two images are made from the same component with identical data. Any growth in line or
        ' mark size between calls would change the pixel counts.
        For n As Integer = 1 To 2
            imgs.Add(graph.CreateImageEx(_SY, 算数, New List(Of Integer) From {11, 12}, New List(Of Integer) From {80, 60},
                                         New List(Of Integer) From {70, 50}, 40, "A", 60, 5))
        Next

        Assert.True(CountColor(imgs(0), taido, 0) > 0)
        Assert.True(CountColor(imgs(0), graph.AverageColor, 0) > 0)
        Assert.Equal(CountColor(imgs(0), taido, 0), CountColor(imgs(1), taido, 0))
        Assert.Equal(CountColor(imgs(0), graph.AverageColor, 0), CountColor(imgs(1), graph.AverageColor, 0))
        Assert.Equal(CountColor(imgs(0), Color.Black, 0), CountColor(imgs(1), Color.Black, 0))
    End Sub

    <Fact>
    Public Sub レーダーチャートは頂点数によらずタイトルの下で画像の内側に収まる()
        ' Triangle, square and pentagon are each drawn, with all values at 100%, so the red
        ' polygon reaches its largest extent.
        For Each titles In {({"あ", "い", "う"}), ({"あ", "い", "う", "え"}), ({"知識・技能", "思考・判断", "技能", "知識", "態度"})}
            Dim chart As New ComChart.ChartCreatror With {.Size = New Size(200, 200), .DataColor = Color.Green}
            chart.SetTitle(titles)
            chart.SetDatas(Enumerable.Repeat(100, titles.Length).ToArray, Color.Red)
            Dim img As Bitmap = chart.CreateImage()

            ' 100% の多角形（赤）の外接矩形
            Dim l As Integer = 999, t As Integer = 999, r As Integer = -1, b As Integer = -1
            For y As Integer = 0 To img.Height - 1
                For x As Integer = 0 To img.Width - 1
                    Dim p As Color = img.GetPixel(x, y)
                    ' Strong red pixels belong to the 100% polygon. Their min and max coordinates
                    ' give its bounding box.
                    If p.R > 200 AndAlso p.G < 80 AndAlso p.B < 80 Then
                        l = Math.Min(l, x) : r = Math.Max(r, x) : t = Math.Min(t, y) : b = Math.Max(b, y)
                    End If
                Next
            Next
            Assert.True(l >= chart.Padding.Left AndAlso r < 200 - chart.Padding.Right AndAlso b < 200 - chart.Padding.Bottom, String.Join(",", titles))
            ' A width over 80 px rules out a polygon collapsed to a point while still fitting the
            ' padding check.
            Assert.True(r - l > 80, String.Join(",", titles))
            ' 上のタイトル（紺）の行より下から始まる
            Dim titleBottom As Integer = 0
            ' Only rows above the polygon's top are scanned. The last row with navy pixels is the
            ' bottom of the top title.
            For y As Integer = 0 To t
                For x As Integer = 0 To img.Width - 1
                    Dim p As Color = img.GetPixel(x, y)
                    If p.B > 90 AndAlso p.R < 60 AndAlso p.G < 60 Then titleBottom = y
                Next
            Next
            ' The title must be found, and the polygon must start strictly below it.
            Assert.True(titleBottom > 0 AndAlso t > titleBottom, String.Join(",", titles))
        Next
    End Sub

    <Fact>
    Public Sub レーダーチャートの上のタイトルの値が右にはみ出すときは右の余白の内側へ寄せる()
        Dim chart As New ComChart.ChartCreatror With {.Size = New Size(200, 200), .Padding = New Padding(20), .DataColor = Color.Green}
        chart.SetTitle({"知識・技能の到達", "い", "う", "え", "お"})
        chart.SetDatas({100, 100, 100, 100, 100}, Color.Red)
        Dim img As Bitmap = chart.CreateImage()

        ' 上のタイトルの行にある値（緑）の右端
        Dim r As Integer = -1
        ' The top 40 rows cover the top title and its green value text. The rightmost green pixel
        ' is tracked.
        For y As Integer = 0 To 40
            For x As Integer = 0 To img.Width - 1
                Dim p As Color = img.GetPixel(x, y)
                If p.G > 60 AndAlso p.R < 60 AndAlso p.B < 60 Then r = Math.Max(r, x)
            Next
        Next
        ' That right edge must stay between the centre and 200-20=180, the inner edge of the right
        ' padding.
        Assert.InRange(r, 100, 200 - chart.Padding.Right)
    End Sub

End Class
