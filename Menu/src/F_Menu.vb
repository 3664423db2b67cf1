Imports ComShare.CS
Imports ComShare.GL

''' <summary>
''' メニュー：先生・年度・学級を選び、画面をメニュー番号順に並べて開く
''' </summary>
Public Class F_Menu

    ''' <summary>
    ''' メニューに並べる画面（メニュー番号、題名、画面を作る処理）
    ''' </summary>
    Public Class 画面
        ''' <summary>
        ''' F_Menu_Load sorts on this value, but it is not unique: several entries use 0, and others
        ''' such as _2得点入力, 全校成績データ作成 and 通知票作成 repeat. Because OrderBy is stable, entries with
        ''' equal numbers keep the order they have in 画面一覧.
        ''' </summary>
        Public ReadOnly MenuNo As Integer
        Public ReadOnly Title As String
        ''' <summary>
        ''' btnOpen_Click calls this each time the entry is opened, so every open builds a new form.
        ''' A factory that returns Nothing tells btnOpen_Click that it showed the screen itself or
        ''' could not open it.
        ''' </summary>
        Public ReadOnly Create As Func(Of Form)

        Public Sub New(ByVal prmMenuNo As Integer, ByVal prmTitle As String, ByVal prmCreate As Func(Of Form))
            MenuNo = prmMenuNo
            Title = prmTitle
            Create = prmCreate
        End Sub
    End Class

    ''' <summary>
    ''' 画面の一覧（部品がビルドに入るたびにここへ加える）
    ''' </summary>
    Public Shared Function 画面一覧() As List(Of 画面)
        ' Only delegates are built here, so no form is created and no database is touched until an
        ' entry's Create is called. Title is the text shown in the second column of lvwMenu.
        Return New List(Of 画面) From {
            New 画面(clsCst.メニューNO.教務_4_電話連絡網, "電話連絡網", Function() New PRJ_Tel.F_TEL()),
            New 画面(clsCst.メニューNO.成績推移シート_入学年度別, "成績推移シート【入学年度別】", Function() New PRJ_NyugakunenSeiseki.F_NyugakunenSeiseki()),
            New 画面(clsCst.メニューNO._49_教科成績推移シート, "個人成績推移シート【教科別】", Function() New PRJ_SeisekiSuiiSheet.F_SeisekiSuiiSheet()),
            New 画面(clsCst.メニューNO.児童名簿, "家庭情報", Function() New PRJ_JidouFamily.F_JidouFamily()),
            New 画面(clsCst.メニューNO.家庭情報_一覧, "家庭情報", Function() New PRJ_JidouFamily.F_JidouFamilyL()),
            New 画面(clsCst.メニューNO.クラス別定期考査状況, "クラス別得点集計表", Function() New PRJ_TokutenClass.F_TOKUTENCLASS()),
            New 画面(clsCst.メニューNO.手入力形成プリント_国語_算数, "形成プリント（国語・算数）", Function() New PRJ_TokutenMini1.F_TokutenMini1()),
            New 画面(clsCst.メニューNO.形成プリント設定, "形成プリント設定", Function() New PRJ_TokutenMini1.F_SetteiMini1()),
            New 画面(0, "成績相関シート（形成プリント・テスト）", Function() New PRJ_TokutenMini1.F_SyukeiMin3()),
            New 画面(clsCst.メニューNO.学習到達度シート, "学習到達度シート", Function() New PRJ_SindanTatsu.F_SINDANTATSU()),
            New 画面(clsCst.メニューNO.No12, "プレテスト得点集計表", Function() New PRJ_SYUKEIPRE.F_SYUKEIPRE()),
            New 画面(CType(20, clsCst.メニューNO), "成績相関シート(プレテスト用)", Function() New PRJ_PSoukan.F_PSoukan()),
            New 画面(clsCst.メニューNO._2得点入力, "F_Tokuten", Function() New PRJ_Tokuten.F_Tokuten()),
            New 画面(clsCst.メニューNO._2得点入力, "F_TokutenS", Function() New PRJ_TokutenS.F_TokutenS()),
            New 画面(clsCst.メニューNO.教科毎の評価入力, "評価・評定の編集", Function() New PRJ_HyoteiHen.F_HyoteiHen()),
            New 画面(clsCst.メニューNO.座席表, "座席表", Function() New PRJ_Seat.F_Seat()),
            New 画面(clsCst.メニューNO.所見用, "日常の記録", Function() New PRJ_Syoken.F_Syoken()),
            New 画面(clsCst.メニューNO.所見用記録ノート_学期別, "日常の記録（所見用）", Function() New PRJ_Syoken.F_SyokenL()),
            New 画面(clsCst.メニューNO.全校成績データ作成, "全校成績データの作成・更新", Function() New PRJ_DataCreate.F_DataCreate()),
            New 画面(0, "成績推移シート【学年別】", Function() New PRJ_GakunenSeiseki.F_GakunenSeiseki()),
            New 画面(0, "学力調査トレーニング", Function() New PRJ_GAKURYOKUTORE.F_GakuTore()),
            New 画面(0, "クラス別学力シート", Function() New PRJ_ClassGakuryoku.F_ClassGakuryoku()),
            New 画面(clsCst.メニューNO.全校成績データ作成, "前年度児童名簿書き出し", Function() New PRJ_ZennenJidoWrite.F_ListCreate()),
            New 画面(clsCst.メニューNO.学習の記録, "学習の記録", Function() New PRJ_Gakusyu.F_GAKUSYU()),
            New 画面(clsCst.メニューNO.年間成績推移, "年間成績推移シート", Function() New PRJ_NenkanSui.F_NENKANSUI()),
            New 画面(0, "個別パワーアッププリント", AddressOf 個別プリントを開く),
            New 画面(0, "一括入力", AddressOf 一括入力を開く),
            New 画面(0, "学力テスト(ＣＲＴなど)", Function() New PRJ_Crt.F_Crt()),
            New 画面(0, "みまもりノート", AddressOf みまもりノートを開く),
            New 画面(clsCst.メニューNO.MY_設定, "少人数クラスの設定", Function() New PRJ_SetteiXyz.F_SETTEIXYZ()),
            New 画面(clsCst.メニューNO.総合的な学習の時間, "学級編成サポート", Function() New PRJ_ClassHensei.F_ClassHensei()),
            New 画面(clsCst.メニューNO.設定_05_小設問の設定, "小設問の設定", AddressOf 小設問の設定を開く),
            New 画面(clsCst.メニューNO.小設問S_P表, "小設問反応表／Ｓ－Ｐ表", Function() New PRJ_SPList.F_SP()),
            New 画面(clsCst.メニューNO.二次_設定_単元別設定_職員別設定1関連, "外国語活動補助簿の設定", Function()
                                                                                              ' This runs when the entry is opened, before the
                                                                                              ' form is built, so it overwrites whatever subject
                                                                                              ' the previous screen left in clsGlobal.G_SubjectCd.
                                                                                              clsGlobal.G_SubjectCd = CInt(clsCst.教科コード.外国語活動) ' 全学期の一括設定（044）が読む教科
                                                                                              ' 外国語補助簿の画面 returns the same form after giving it
                                                                                              ' C_TCN and C_CL, so the lambda can return that
                                                                                              ' result directly.
                                                                                              Return 外国語補助簿の画面(New PRJ_EnglishHojobo.F_SetteiHojobo())
                                                                                          End Function),
            New 画面(clsCst.メニューNO.二次_設定_単元別設定_職員別設定1関連, "設定の書出・読込（外国語単元）", Function() 外国語補助簿の画面(New PRJ_EnglishHojobo.F_SetteiHozonTangen())),
            New 画面(clsCst.メニューNO.メニューNO_ひまわり先生クラウドデータ連携, "ひまわり先生クラウドデータ連携", Function() New PRJ_CloudRenkei.F_CloudRenkei()),
            New 画面(clsCst.メニューNO.H教務補助簿入力, "道徳補助簿入力", Function() New PRJ_DotokuInput.F_DotokuInput()),
            New 画面(clsCst.メニューNO.通知票作成, "通知表プレビュー", Function() 通知表プレビューを開く()),
            New 画面(clsCst.メニューNO.道徳成長の記録, "成長の記録【道徳】", Function() New PRJ_DotokuInput.F_DotokuAyumi()),
            New 画面(clsCst.メニューNO.指導要録, "指導要録用資料の作成", Function() New PRJ_Sido.F_Sido()),
            New 画面(0, "評価項目の一括設定", Function()
                                             clsGlobal.G_SubjectCd = CInt(clsCst.教科コード.総合教科) ' 総合の単元に評価項目を一括で足す画面
                                             ' A separate F_SetteiHozon is created only to get a
                                             ' C_TCN prepared by 外国語補助簿の画面. That C_TCN is copied
                                             ' onto the F_KyotsuSettei that is returned, and the
                                             ' F_SetteiHozon itself is not returned.
                                             Return New PRJ_DotokuInput.F_KyotsuSettei() With {.C_TCN = 外国語補助簿の画面(New PRJ_DotokuInput.F_SetteiHozon()).C_TCN}
                                         End Function),
            New 画面(clsCst.メニューNO.評価入力, "Excel書出・読込（得点入力集計表）", Function() Excel書出読込を開く(clsCst.メニューNO.評価入力, PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.得点入力集計表)),
            New 画面(clsCst.メニューNO.H教務補助簿入力, "Excel書出・読込（補助簿）", Function() Excel書出読込を開く(clsCst.メニューNO.H教務補助簿入力, PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.補助簿)),
            New 画面(clsCst.メニューNO.通知票作成, "Excel書出・読込（通知表）", Function() Excel書出読込を開く(clsCst.メニューNO.通知票作成, PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.通知表)),
            New 画面(clsCst.メニューNO.指導要録, "Excel書出・読込（指導要録）", Function() Excel書出読込を開く(clsCst.メニューNO.指導要録, PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.指導要録)),
            New 画面(clsCst.メニューNO.通知票作成, "Excel書出・読込（校務支援システム連携　通知表）", Function() Excel書出読込を開く(clsCst.メニューNO.通知票作成, PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.校務支援システム連携_通知表)),
            New 画面(clsCst.メニューNO.指導要録, "Excel書出・読込（校務支援システム連携　指導要録）", Function() Excel書出読込を開く(clsCst.メニューNO.指導要録, PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.校務支援システム連携_指導要録))
        }
    End Function

    ''' <summary>
    ''' 個別パワーアッププリントのインストール案内を開き、閉じたあとで Installed を読む（メニューの題名に結果を出す）
    ''' </summary>
    Public Shared Property 個別プリントInstalled As Boolean = False

    ''' <summary>
    ''' 小設問の設定を開く（自作でない単元の小設問として、固定データベースの FX_SYOSETSUMON を渡す）
    ''' </summary>
    Private Shared Function 小設問の設定を開く() As Form
        ' The form is returned without being shown; btnOpen_Click shows it modally and disposes
        ' it.
        Dim frm As New PRJ_SetteiSyo.F_SETTEISYO()
        Dim DB As New ComLib.DB.clsDB()
        Try
            ' Connect is inside the Try, so DisConnect in Finally runs even if connecting or
            ' loading fails. The list is read while connected to the P_FixPass database, not to
            ' G_DB.
            DB.Connect(ComShare.GL.Path.P_FixPass, False)
            frm.P_FX_SYOSETSUMON = New ComTangen.LIST_FX_SYOSETSUMON(DB)
        Finally
            DB.DisConnect(True)
        End Try
        Return frm
    End Function

    ''' <summary>
    ''' みまもりノートの「最新の投稿」の基準（前回閉じたときの最終の投稿 No）。閉じるたびに画面から受け取る
    ''' </summary>
    Public Shared Property みまもりLastNo As String = String.Empty

    ''' <summary>
    ''' みまもりノートを開く（ログイン中の先生と前回の最終投稿 No を渡し、閉じたら最終投稿 No を受け取る）
    ''' </summary>
    Private Shared Function みまもりノートを開く() As Form
        Dim frm As New PRJ_MimamoriNote.F_MimamoriNote()
        frm.P_TC_INFO = ComDB.DBGlobal.G_TC.D_TC_INFO
        frm.P_LAST_NO = みまもりLastNo
        ' The lambda captures frm, so on close it copies the form's P_LAST_NO back, and the next
        ' open passes that value in. Because the value lives only in a Shared property, it starts
        ' again from String.Empty each time the program starts.
        AddHandler frm.FormClosed, Sub(sender, e) みまもりLastNo = frm.P_LAST_NO
        Return frm
    End Function

    ''' <summary>
    ''' 外国語活動補助簿の設定・設定の書出・読込（外国語単元）：メニューで選んだ先生・学級の C_TCN / C_CL を渡す
    ''' （どちらも学級の一覧を使わずに C_CL を読む）
    ''' </summary>
    Public Shared Function 外国語補助簿の画面(Of T As Form)(ByVal frm As T) As T
        ' The menu number is fixed here, whatever MenuNo the calling entry has.
        Dim menuNo = clsCst.メニューNO.二次_設定_単元別設定_職員別設定1関連
        Dim DB = ComDB.DBGlobal.G_DB
        ' Connect is outside the Try, so if it throws, neither TCN nor CL is built and DisConnect
        ' is not called.
        DB.Connect()
        Try
            ' TCN is built first because CL takes it as an argument; both are created while the
            ' connection is open.
            Dim tcn As New ComTeacher.TCN(menuNo, DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, clsGlobal.G_TeacherId, clsGlobal.G_Nen, False, True)
            Dim cl As New ComClass.CL(DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, tcn, clsGlobal.G_TeacherId, clsGlobal.G_ClassId, menuNo)
            ' CallByName sets the properties by name at run time, so T only needs settable C_TCN
            ' and C_CL members. A form without them fails here with an exception, not at compile
            ' time.
            CallByName(frm, "C_TCN", CallType.Let, tcn)
            CallByName(frm, "C_CL", CallType.Let, cl)
        Finally
            DB.DisConnect(True)
        End Try
        ' Returning T instead of Form lets callers use the concrete type, as the 評価項目の一括設定 entry
        ' does when it reads .C_TCN from the result.
        Return frm
    End Function

    ''' <summary>
    ''' Excel の書出・読込（040）：メニューで選んだ先生・学級・学期の TCN / CL を渡す
    ''' </summary>
    Public Shared Function Excel書出読込を開く(ByVal menuNo As clsCst.メニューNO, ByVal kubun As PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分) As Form
        Dim DB = ComDB.DBGlobal.G_DB
        ' Math.Max raises a G_Gaki below 1 to 1: 0 becomes 1, while 2 or 9 pass through unchanged.
        Dim frm As New PRJ_ExcelReadWrite.F_ReadWriteSelect With {.P_Kubun = kubun, .P_Gaki = Math.Max(clsGlobal.G_Gaki, 1)}
        DB.Connect()
        Try
            ' Unlike 外国語補助簿の画面, this TCN gets the menu number passed in. P_TCN must be set before
            ' P_CL because CL is built from it.
            frm.P_TCN = New ComTeacher.TCN(menuNo, DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, clsGlobal.G_TeacherId, clsGlobal.G_Nen, False, True)
            frm.P_CL = New ComClass.CL(DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, frm.P_TCN, clsGlobal.G_TeacherId, clsGlobal.G_ClassId, menuNo)
        Finally
            DB.DisConnect(True)
        End Try
        ' Only the 通知表 kind writes back; 校務支援システム連携_通知表 is a different enum member and gets no
        ' handler.
        If kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.通知表 Then
            ' FormClosed fires while btnOpen_Click is still inside ShowDialog, before Using
            ' disposes the form, so frm.P_CL can still be read. Nothing is written unless P_Result
            ' is True.
            AddHandler frm.FormClosed, Sub(sender, e) If frm.P_Result Then 通知表を書く(frm.P_CL)
        End If
        Return frm
    End Function

    ''' <summary>
    ''' 通知表の読込（通知表読込は CL に入れるだけ）で CL に入れた評価・評定・所見・生活・出欠を、ひとつのトランザクションで書く
    ''' </summary>
    Private Shared Sub 通知表を書く(ByVal CL As ComClass.CL)
        Dim DB = ComDB.DBGlobal.G_DB
        ' Connect is before the Try, so if connecting fails, RollBack and DisConnect are skipped.
        DB.Connect()
        Try
            ' All eight updates run in this order inside one transaction. If any of them throws,
            ' RollBack undoes the earlier ones and Throw passes the original exception on to the
            ' caller.
            DB.BeginTransaction()
            CL.L_JD_AYUMI_HYOKA.updateD_AYUMI_HYOKA()
            CL.L_JD_AYUMI_HYOTEI.updateD_AYUMI_HYOTEI()
            CL.L_JD_AYUMI_JIDO.updateD_AYUMI_JIDO()
            CL.L_JD_AYUMI_SEIKATSU.updateD_AYUMI_SEIKATSU()
            CL.L_JD_AYUMI_TOKUGAKU.updateD_AYUMI_TOKUGAKU()
            CL.L_JD_INFO.updateD_JIDO_INFO()
            CL.L_JD_SYUSSEKI_M.updateD_SYUSSEKI_M()
            CL.L_JD_SYUSSEKI_S.updateD_SYUSSEKI_S()
            DB.Commit()
        Catch
            DB.RollBack()
            Throw
        Finally
            DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>
    ''' This field keeps the preview window across opens, so the same window, with its size and
    ''' position, is reused until it is disposed.
    ''' </summary>
    Private Shared 通知表プレビュー As PRJ_Preview.F_ImagePreview
    ''' <summary>
    ''' This counter goes up by one on each open of the preview and is never reset; taken modulo the
    ''' item count, it cycles through the layout items.
    ''' </summary>
    Private Shared プレビュー項目 As Integer = 0

    ''' <summary>
    ''' 通知表プレビュー：先生の書式（無ければ標準。データの Xml に無ければプログラムの隣の Xml から写す）のレイアウトを読み、
    ''' 学級の最初の児童・いまの学期で、選ぶたびにレイアウトの次の項目を表示する。画面はモードレスで表示して RefreshView し、
    ''' 閉じても隠れるだけなので同じ画面を大きさ・位置そのままで使う（メニューがダイアログで開く画面は返さない）
    ''' </summary>
    Public Shared Function 通知表プレビューを開く() As Form
        Dim ta = ComDB.DBGlobal.G_TC.L_TC_SYOSIKI.FindData(clsGlobal.G_TeacherId)
        ' An empty or Nothing SyoshikiMei falls back to "標準".
        Dim strName As String = If(String.IsNullOrEmpty(ta.SyoshikiMei), "標準", ta.SyoshikiMei)
        Dim strXml As String = PRJ_TsutiSakusei.TsutiXml.GetXmlFileName(False, strName, PRJ_TsutiSakusei.EnumPaperType.通知票_校長所見除く, PRJ_TsutiSakusei.EnumPattern.Ptn01)
        Dim strShipped As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Xml", strName & ".xml")
        ' File.Copy is reached only when the target file is missing, so an existing layout file is
        ' never overwritten.
        If Not IO.File.Exists(strXml) AndAlso IO.File.Exists(strShipped) Then IO.File.Copy(strShipped, strXml)
        ' This is the open F_Menu, or Nothing if no menu is open; it becomes the owner of the
        ' format check and of the preview window.
        Dim owner As Form = Application.OpenForms.OfType(Of F_Menu).FirstOrDefault
        ' Returning Nothing makes btnOpen_Click return at once, without showing a dialog or
        ' rebuilding the lists.
        If Not PRJ_TsutiSakusei.CheckSyoshiki(owner, strName, ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei) Then Return Nothing
        ' InitializeGlobal runs first; LoadXML then receives G_Page, G_Tsuika, G_Rectangle, G_Yobi
        ' and G_System, and G_Entities is read only after both calls.
        PRJ_TsutiSakusei.InitializeGlobal()
        PRJ_TsutiSakusei.TsutiXml.LoadXML(strXml, PRJ_TsutiSakusei.G_Page, PRJ_TsutiSakusei.G_Tsuika, PRJ_TsutiSakusei.G_Rectangle,
                                          PRJ_TsutiSakusei.G_Yobi, PRJ_TsutiSakusei.G_System, Nothing, Nothing, -1)
        PRJ_TsutiSakusei.G_Gakunen = clsGlobal.G_Nen
        ' When the year has no entities, DefaultIfEmpty leaves one item, "総合所見", so items.Count is
        ' at least 1 and the Mod below never divides by zero.
        Dim items = PRJ_TsutiSakusei.G_Entities(clsGlobal.G_Nen).Select(Function(x) x.SubName).DefaultIfEmpty("総合所見").ToList
        ' A new window is created only when none exists or the previous one was disposed.
        If 通知表プレビュー Is Nothing OrElse 通知表プレビュー.IsDisposed Then 通知表プレビュー = New PRJ_Preview.F_ImagePreview
        With 通知表プレビュー
            ' This is the first child of the selected class, or Nothing if that list is empty.
            .児童 = New ComClass.LIST_JD_BASE(ComDB.DBGlobal.G_DB, Nothing, clsGlobal.G_ClassId).LIST.FirstOrDefault
            .学期 = clsGlobal.G_Gaki
            ' With 3 items and プレビュー項目 = 4, 4 Mod 3 = 1, so items(1) is shown; the counter then
            ' becomes 5, and the next open shows items(2).
            .図形名 = items(プレビュー項目 Mod items.Count)
            .FormName = .図形名
            プレビュー項目 += 1
            ' Show is modeless and is called only when the window is hidden. RefreshView runs on
            ' every open, so the new item is drawn even when the window is already visible.
            If Not .Visible Then .Show(owner)
            .RefreshView()
        End With
        ' Returning Nothing keeps btnOpen_Click from calling ShowDialog on the shared window and
        ' from disposing it in its Using block.
        Return Nothing
    End Function

    Private Shared Function 個別プリントを開く() As Form
        Dim frm As New PRJ_PowerupPrint.F_PowerupInstall()
        ' This handler runs after the dialog closes: it stores the result in the Shared
        ' 個別プリントInstalled, then writes it into the title of the selected lvwMenu row.
        AddHandler frm.FormClosed, Sub(sender, e)
                                       個別プリントInstalled = frm.Installed
                                       ' Owner is expected to be the F_Menu passed to ShowDialog;
                                       ' if it is not an F_Menu, TryCast gives Nothing and the
                                       ' title is left alone.
                                       Dim menu = TryCast(frm.Owner, F_Menu)
                                       If menu IsNot Nothing AndAlso menu.lvwMenu.SelectedItems.Count > 0 Then
                                           ' SubItems(1) is the Title column filled in
                                           ' F_Menu_Load. The selected row is still the one that
                                           ' was opened, because the dialog was modal.
                                           menu.lvwMenu.SelectedItems(0).SubItems(1).Text = "個別パワーアッププリント" & If(frm.Installed, "（インストール済み）", "（未インストール）")
                                       End If
                                   End Sub
        Return frm
    End Function

    ''' <summary>
    ''' 一括入力：選んだ先生の C_TCN と、いまの学期・教科（その教科に無ければ最初の教科）で補助簿の項目がある単元を渡して開き、
    ''' OK で閉じたら返した観点（-1 は全観点）と評価をメニューの題名に出す
    ''' </summary>
    Private Shared Function 一括入力を開く() As Form
        ' This TCN uses menu number 0 and the shorter constructor, on G_DB, with no Connect call
        ' here.
        Dim tcn As New ComTeacher.TCN(0, ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, clsGlobal.G_TeacherId, clsGlobal.G_Nen)
        ' Only units of the current G_Gaki that have at least one TC_TANGEN_HOJO entry are kept,
        ' ordered by SubjectCd and then by Sort.
        Dim tangens = tcn.L_TC_TANGEN.LIST.Where(Function(t) t.Gaki = clsGlobal.G_Gaki AndAlso tcn.L_TC_TANGEN_HOJO.FindList(t.SubjectCd, t.TangenCd).Count > 0).OrderBy(Function(t) t.SubjectCd).ThenBy(Function(t) t.Sort).ToList
        ' If(a, b) takes the first unit of the current subject, or else the first unit overall;
        ' both are Nothing when the list is empty.
        Dim tangen = If(tangens.FirstOrDefault(Function(t) t.SubjectCd = clsGlobal.G_SubjectCd), tangens.FirstOrDefault())
        ' When there is no unit at all, a placeholder for the current subject with TangenCd "" is
        ' passed instead.
        If tangen Is Nothing Then tangen = New ComTeacher.TC_TANGEN With {.SubjectCd = clsGlobal.G_SubjectCd, .TangenCd = ""}
        ' The current subject follows the chosen unit. For example, if G_SubjectCd is 3, no unit
        ' of subject 3 qualifies and units of subject 1 do, it becomes 1 and stays 1 after the
        ' form closes.
        clsGlobal.G_SubjectCd = tangen.SubjectCd
        Dim frm As New PRJ_HojoboInput.F_InputAll With {.C_TCN = tcn, .C_TANGEN = tangen}
        AddHandler frm.FormClosed, Sub(sender, e)
                                       Dim menu = TryCast(frm.Owner, F_Menu)
                                       ' The title changes only when the form is closed with OK; a
                                       ' KantenCd of -1 is shown as "-1".
                                       If frm.DialogResult = DialogResult.OK AndAlso menu IsNot Nothing AndAlso menu.lvwMenu.SelectedItems.Count > 0 Then
                                           menu.lvwMenu.SelectedItems(0).SubItems(1).Text = "一括入力（観点 " & frm.KantenCd & "・評価 " & frm.Hyoka & "）"
                                       End If
                                   End Sub
        Return frm
    End Function

    Private Sub F_Menu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This runs before cmbTeacher has items. ValueChanged fires the teacher handler, which
        ' returns at once because nothing is selected yet.
        numNendo.Value = clsGlobal.G_Nendo
        cmbTeacher.Items.AddRange(ComDB.DBGlobal.G_SY.L_SY_LOGIN.LIST.ToArray())
        ' Tag keeps the 画面 object so that btnOpen_Click can call its Create.
        For Each o As 画面 In 画面一覧().OrderBy(Function(s) s.MenuNo)
            Dim item As New ListViewItem(New String() {o.MenuNo.ToString(), o.Title})
            item.Tag = o
            lvwMenu.Items.Add(item)
        Next
        ' Selecting index 0 raises SelectedIndexChanged, which selects the teacher and fills the
        ' term and class lists; with no logins, those lists stay empty.
        If cmbTeacher.Items.Count > 0 Then cmbTeacher.SelectedIndex = 0
    End Sub

    Private Sub cmbTeacher_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTeacher.SelectedIndexChanged, numNendo.ValueChanged
        Dim login = TryCast(cmbTeacher.SelectedItem, ComSys.SY_LOGIN)
        If login Is Nothing Then Return
        ' This handler also runs when numNendo changes, re-selecting the same teacher for the new
        ' value. Math.Max turns a login.Nen of 0 into 1, and the current G_Gaki is passed on
        ' unchanged.
        Start.SelectTeacher(login.TeacherId, CInt(numNendo.Value), Math.Max(login.Nen, 1), clsGlobal.G_Gaki)
        ' Both list builders read ComDB.DBGlobal.G_TC, so they run after Start.SelectTeacher.
        SetGakiItems()
        SetClassItems()
    End Sub

    ''' <summary>
    ''' 学級の一覧：使っている学級。先生を選んだ時と、画面（少人数クラスの設定など）が閉じた時に作り、選んでいた学級が残っていればそれを選ぶ
    ''' </summary>
    Private Sub SetClassItems()
        Dim old = TryCast(cmbClass.SelectedItem, ComTeacher.TC_CLASS)
        ' Clearing the items raises SelectedIndexChanged with no item selected, and
        ' cmbClass_SelectedIndexChanged ignores that.
        cmbClass.Items.Clear()
        cmbClass.Items.AddRange(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST.Where(Function(c) c.DelFlg <> 1).ToArray()) ' 外した少人数クラスは出さない
        ' The match is by ClassId because the rebuilt list may hold different objects. With no
        ' match, SelectedItem becomes Nothing and the next line falls back to the first class.
        cmbClass.SelectedItem = cmbClass.Items.Cast(Of ComTeacher.TC_CLASS).FirstOrDefault(Function(c) old IsNot Nothing AndAlso c.ClassId = old.ClassId)
        If cmbClass.SelectedIndex < 0 AndAlso cmbClass.Items.Count > 0 Then cmbClass.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 学期の一覧：先生の学期制（M_SENSEI の Gakisei）の学期。先生を選んだ時と、画面（学期制を変える 037 など）が閉じた時に作る
    ''' </summary>
    Private Sub SetGakiItems()
        ' The current term is read before the list is rebuilt. Clearing raises
        ' SelectedIndexChanged with no item, which cmbGaki_SelectedIndexChanged ignores, so G_Gaki
        ' is kept.
        Dim intGaki As Integer = clsGlobal.G_Gaki
        cmbGaki.Items.Clear()
        cmbGaki.Items.AddRange(ComDB.DBGlobal.G_SY.L_SY_GAKI.LIST.FindAll(Function(g) g.Gakisei = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei).ToArray())
        ' When the saved term is not among the teacher's terms, nothing is selected and G_Gaki
        ' keeps its old value.
        cmbGaki.SelectedItem = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, intGaki)
    End Sub

    Private Sub cmbClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClass.SelectedIndexChanged
        Dim cls = TryCast(cmbClass.SelectedItem, ComTeacher.TC_CLASS)
        ' Every change of class goes through Start.SelectClass, including the automatic ones made
        ' by SetClassItems.
        If cls IsNot Nothing Then Start.SelectClass(cls)
    End Sub

    ''' <summary>
    ''' 画面が扱う学期（学年 = 9 は指導要録の年間の評価）
    ''' </summary>
    Private Sub cmbGaki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGaki.SelectedIndexChanged
        Dim gaki = TryCast(cmbGaki.SelectedItem, ComSys.SY_GAKI)
        ' There is no range check here; the Excel entries raise values below 1 to 1 themselves.
        If gaki IsNot Nothing Then clsGlobal.G_Gaki = gaki.Gaki
    End Sub

    Private Sub cmbClass_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbClass.Format
        Dim cls = TryCast(e.ListItem, ComTeacher.TC_CLASS)
        ' This formatting is for display only: Nen 3 and Kumi "2" show as "3年2組", while the item
        ' itself stays a TC_CLASS.
        If cls IsNot Nothing Then e.Value = cls.Nen & "年" & cls.Kumi & "組"
    End Sub

    ''' <summary>
    ''' This handler covers both the button and activating a row in lvwMenu.
    ''' </summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, lvwMenu.ItemActivate
        If lvwMenu.SelectedItems.Count = 0 Then Return
        Dim o As 画面 = DirectCast(lvwMenu.SelectedItems(0).Tag, 画面)
        ' Using disposes the form after ShowDialog; a Nothing result is allowed by Using and
        ' simply skips disposal.
        Using frm As Form = o.Create()
            ' Returning here also skips the list rebuild below.
            If frm Is Nothing Then Return ' 自分で表示した（または開けなかった）画面
            frm.ShowDialog(Me)
        End Using
        ' The lists are rebuilt after every modal screen so that changes made there show up, in
        ' the same order cmbTeacher_SelectedIndexChanged uses.
        SetGakiItems()
        SetClassItems()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
