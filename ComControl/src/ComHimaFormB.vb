Imports System.ComponentModel
Imports ComShare.CS
Imports ComShare.GL

''' <summary>
''' 業務画面の基底フォーム。
''' タイトル帯(戻る/キャンセルボタン)、pnlBase(上段のコンボ・印刷/Excel/テンキーボタン、教科フレーム picSubject1-9、pnlFill)を持ち、
''' 表示時に C_TCN / C_CL(/ C_ZN)を読み込んで ModuleInitialize → ProcSearch(初期表示) を呼ぶ。
''' 教科・学期・学級・年度・学年・組の変更は OnPre…(False で取消) → 変更 → OnPost… → ProcSearch → OnFinish… の順。
''' </summary>
Public Class ComHimaFormB
    Inherits ComHimaForm

#Region "列挙"
    ''' <summary>ProcSearch を呼ぶ理由</summary>
    Public Enum 画面表示理由
        初期表示 = 0
        再表示
        再検索
        他画面からの復帰
        選択変更
        教科変更等
        学年変更
        児童変更
        クラス選択
        項数変更
        GUI変更
        IRAI
        その他更新
        _9その他
        サイズ変更
        スプレッド再計算
        性別選択変更によるソート
        成績公表への設定
        指定無し
        指定観点単位変更
        更新
        最後に表示した内容
        紐付け結果の保存と診断
        表示指示
        表示時
        画面検索処理
        悪い例_設定ファイルの再読み込み
        悪い例_保存用
        通常
        通常表示
        非表示
    End Enum

    ''' <summary>学期コンボの種類(なし系はコンボを出さない)</summary>
    Public Enum 学期種類
        なし = 0
        種類なし
        無し
        使用しない
        学期無し
        学期指定なし
        通常
        使用
        全
        全学期
        学期
        学期制
        学期普通
        後期
        成績入力と同じ
        観点表付き
    End Enum

    ''' <summary>教科フレーム(picSubject1-9 の枠)の種類</summary>
    Public Enum 教科フレーム種類
        なし = 0
        無
        使用しない
        すべて
        全て
        先生に従う
        児童一覧_右にスペース
        印刷
        右
        学期別複数種目
        教科あり_成績
        教科弐_修正表示
        教科親フレーム
        教科静的
        片側
        立て
    End Enum

    ''' <summary>戻るボタンの種類(ボタンの画像名)</summary>
    Public Enum クローズ種類
        メニューに戻る = 0
        Menu
        メニュー
        メニューへ
        PROJECT呼出
        キャンセル
        キャンセルのみ
        クローズ
        クローズ非表示
        ダイアログ
        データ送信
        一覧へ
        共通選択
        処理終了
        出力
        子画面
        左上戻る
        戻る
        画面クローズ
        確認有
        通常
        閉じる
    End Enum

    ''' <summary>印刷ボタンの種類(なし系はボタンを出さない)</summary>
    Public Enum 印刷種類
        通常 = 0
        なし
        印刷なし
        印刷不可
        非表示
        まとめ表現
        全校印刷
        出力
        単票
        帳票
        画面印刷
        直接
        縦
        表示設定
        通知表印刷
        通知表印刷ボタン
    End Enum

    ''' <summary>キャンセルボタンの種類</summary>
    Public Enum キャンセル種類
        終了 = 0
        上書きボタン
    End Enum
#End Region

#Region "コントロール"
    ''' <summary>
    ''' These controls are created in New. The Handles clauses below connect their events. pnlBase
    ''' holds the top row of controls and the subject frames, and pnlFill is the area left for the
    ''' derived screen's own controls.
    ''' </summary>
    Protected Friend WithEvents pnlBase As Panel
    Protected Friend WithEvents pnlFill As Panel
    Protected Friend WithEvents picSubject1 As ComHimaPicture
    Protected Friend WithEvents picSubject2 As ComHimaPicture
    Protected Friend WithEvents picSubject3 As ComHimaPicture
    Protected Friend WithEvents picSubject4 As ComHimaPicture
    Protected Friend WithEvents picSubject5 As ComHimaPicture
    Protected Friend WithEvents picSubject6 As ComHimaPicture
    Protected Friend WithEvents picSubject7 As ComHimaPicture
    Protected Friend WithEvents picSubject8 As ComHimaPicture
    Protected Friend WithEvents picSubject9 As ComHimaPicture
    Protected Friend WithEvents cmbNendo As ComHimaNenCombo
    Protected Friend WithEvents cmbNen As ComHimaNenCombo
    Protected Friend WithEvents cmbKumi As ComHimaKumiCombo
    Protected Friend WithEvents cmbClass As ComHimaClassCombo
    Protected Friend WithEvents cmbGaki As ComHimaCombobox
    Protected Friend WithEvents cmbSubject As ComHimaCombobox
    Protected Friend WithEvents btnCancel As ComHimaButton
    Protected Friend WithEvents btnPrint As ComHimaButton
    Protected Friend WithEvents btnExcel As ComHimaButton
    Protected Friend WithEvents btnTenkey As ComHimaButton
    Protected Friend WithEvents btnSyoken As ComHimaButton

    ''' <summary>
    ''' btnClose is not WithEvents. Its setter attaches the Click handler by hand.
    ''' </summary>
    Private _btnClose As ComHimaButton
    ''' <summary>戻るボタン(派生側で差し替え可)</summary>
    Public Overridable Property btnClose As ComHimaButton
        Get
            Return _btnClose
        End Get
        Set(value As ComHimaButton)
            ' Removing the handler from the old button before attaching it to the new one keeps
            ' exactly one subscription. Assigning Nothing just detaches it.
            If _btnClose IsNot Nothing Then RemoveHandler _btnClose.Click, AddressOf btnClose_Click
            _btnClose = value
            If _btnClose IsNot Nothing Then AddHandler _btnClose.Click, AddressOf btnClose_Click
        End Set
    End Property
#End Region

#Region "データ"
    ''' <summary>選択中の学級のデータ</summary>
    Public Property C_CL As ComClass.CL
    ''' <summary>先生・教科別のデータ</summary>
    Public Property C_TCN As ComTeacher.TCN
    ''' <summary>全校のデータ(全校管理)</summary>
    Public Property C_ZN As ComZenkou.ZN

    ''' <summary>読込・コンボ設定中(イベントで処理しない)。作られてから OnLoad が終わるまでも立てておく(デザイナの Checked などで処理しない)</summary>
    Protected _LoadFlag As Boolean = True
    ''' <summary>全校コンボで選んだ学級の学期制</summary>
    Protected _MyGakiSei As Integer = 0
    ''' <summary>画面の学年(全校管理なら学年コンボの値、でなければ G_Nen)</summary>
    Protected ReadOnly Property _Nen As Integer
        Get
            ' The grade comes from the combo only for whole-school screens whose grade list has
            ' items. Otherwise it falls back to G_Nen.
            If 全校管理 AndAlso cmbNen.Items.Count > 0 Then Return cmbNen.SelectedValue
            Return clsGlobal.G_Nen
        End Get
    End Property
    ''' <summary>メニュー番号</summary>
    Protected _MenuNo As clsCst.メニューNO
#End Region

#Region "フラグ・設定"
    Private _学期コンボ種類 As 学期種類 = 学期種類.通常
    Private _教科フレーム As 教科フレーム種類 = 教科フレーム種類.なし
    Private _戻るボタン As クローズ種類 = クローズ種類.メニューに戻る
    Private _印刷ボタン As 印刷種類 = 印刷種類.通常
    Private _キャンセルボタン種類 As キャンセル種類 = キャンセル種類.終了
    Private _Shown As Boolean = False

    Public Property MenuNo As clsCst.メニューNO
        Get
            Return _MenuNo
        End Get
        Set(value As clsCst.メニューNO)
            _MenuNo = value
        End Set
    End Property
    Public Property SubMenuNo As Integer
    ''' <summary>他画面から呼ばれる子画面(戻る=閉じる)</summary>
    Public Property IsSubDialog As Boolean
    ''' <summary>教科フレームを使わず pnlFill を全面に使う</summary>
    Public Property 全面使用 As Boolean
    ''' <summary>全校のデータ(C_ZN)と年度/学年/組コンボを使う</summary>
    Public Property 全校管理 As Boolean
    Public Property 全校年度コンボ使用 As Boolean = True
    Public Property 全校学年コンボ使用 As Boolean
    Public Property 全校組コンボ使用 As Boolean
    Public Property 教科コンボ使用 As Boolean = True
    Public Property 学級コンボ使用 As Boolean = True
    ''' <summary>学級データ(C_CL)を読む</summary>
    Public Property 学級情報使用 As Boolean = True
    Public Property EXCELボタン As Boolean = True
    Public Property キャンセルボタン As Boolean
    Public Property テンキー使用 As Boolean
    Public Property 所見一覧出力ボタン As Boolean
    Public Property 観点別パネル As Control
    Public Property 観点別ラジオ As RadioButton
    Public Property 国語表示 As Boolean = True
    Public Property 社会表示 As Boolean = True
    Public Property 算数表示 As Boolean = True
    Public Property 理科表示 As Boolean = True
    Public Property 生活表示 As Boolean = True
    Public Property 音楽表示 As Boolean = True
    Public Property 図工表示 As Boolean = True
    Public Property 家庭表示 As Boolean = True
    Public Property 体育表示 As Boolean = True
    Public Property 外国語表示 As Boolean = True

    Public Property 学期コンボ種類 As 学期種類
        Get
            Return _学期コンボ種類
        End Get
        Set(value As 学期種類)
            _学期コンボ種類 = value
        End Set
    End Property
    Public Property 教科フレーム As 教科フレーム種類
        Get
            Return _教科フレーム
        End Get
        Set(value As 教科フレーム種類)
            _教科フレーム = value
        End Set
    End Property
    Public Property 戻るボタン As クローズ種類
        Get
            Return _戻るボタン
        End Get
        Set(value As クローズ種類)
            _戻るボタン = value
            ' CloseImageName returns Nothing for kinds such as 通常 or 確認有, and then the button
            ' keeps its current image.
            If btnClose IsNot Nothing AndAlso CloseImageName(value) IsNot Nothing Then btnClose.ImageName = CloseImageName(value)
        End Set
    End Property
    Public Property 印刷ボタン As 印刷種類
        Get
            Return _印刷ボタン
        End Get
        Set(value As 印刷種類)
            _印刷ボタン = value
        End Set
    End Property
    Public Property キャンセルボタン種類 As キャンセル種類
        Get
            Return _キャンセルボタン種類
        End Get
        Set(value As キャンセル種類)
            _キャンセルボタン種類 = value
            ' 上書きボタン shows the "上書き" image and every other value shows "キャンセル". btnCancel already
            ' exists at this point only after the constructor has run.
            btnCancel.ImageName = If(value = キャンセル種類.上書きボタン, "上書き", "キャンセル")
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(1140, 690)
        ' pnlBase is a ComBasePanel so the designer's cast to ISupportInitialize succeeds. It sits
        ' just below the 60-pixel title band.
        pnlBase = New ComBasePanel With {.Name = "pnlBase", .Location = New Point(11, 62), .Size = New Size(1118, 620), .BackColor = Color.White}
        pnlFill = New Panel With {.Name = "pnlFill", .Location = New Point(14, 50), .Size = New Size(1090, 558), .BackColor = Color.White}
        ' The nine subject frames are created alike: 14 by 14, transparent and outside the tab
        ' order. ArrangeBase shows or hides all of them together.
        Dim pics() As ComHimaPicture = New ComHimaPicture(8) {}
        For i As Integer = 0 To 8
            pics(i) = New ComHimaPicture With {.Name = "picSubject" & (i + 1).ToString, .BackColor = Color.Transparent, .TabStop = False, .Size = New Size(14, 14)}
        Next
        picSubject1 = pics(0) : picSubject2 = pics(1) : picSubject3 = pics(2)
        picSubject4 = pics(3) : picSubject5 = pics(4) : picSubject6 = pics(5)
        picSubject7 = pics(6) : picSubject8 = pics(7) : picSubject9 = pics(8)
        ' All combos start hidden and SetCombos decides which appear. cmbNendo shares its position
        ' with cmbClass, and cmbKumi shares its position with cmbGaki.
        cmbNendo = New ComHimaNenCombo With {.Name = "cmbNendo", .Location = New Point(32, 7), .Size = New Size(129, 33), .Visible = False}
        cmbNen = New ComHimaNenCombo With {.Name = "cmbNen", .Location = New Point(181, 7), .Size = New Size(80, 33), .Visible = False}
        cmbKumi = New ComHimaKumiCombo With {.Name = "cmbKumi", .Location = New Point(278, 7), .Size = New Size(80, 33), .Visible = False}
        cmbClass = New ComHimaClassCombo With {.Name = "cmbClass", .Location = New Point(32, 7), .Size = New Size(120, 33), .Visible = False}
        cmbGaki = New ComHimaCombobox With {.Name = "cmbGaki", .Location = New Point(278, 7), .Size = New Size(120, 33), .Visible = False}
        cmbSubject = New ComHimaCombobox With {.Name = "cmbSubject", .Location = New Point(414, 7), .Size = New Size(150, 33), .Visible = False}
        btnPrint = New ComHimaButton With {.Name = "btnPrint", .ImageName = "印刷", .Location = New Point(1000, 7), .Size = New Size(100, 36)}
        btnExcel = New ComHimaButton With {.Name = "btnExcel", .ImageName = "Excel", .Location = New Point(857, 7), .Size = New Size(130, 36)}
        btnTenkey = New ComHimaButton With {.Name = "btnTenkey", .ImageName = "テンキー", .Location = New Point(720, 7), .Size = New Size(120, 36), .Visible = False}
        btnSyoken = New ComHimaButton With {.Name = "btnSyoken", .ImageName = "所見一覧出力", .Location = New Point(590, 7), .Size = New Size(120, 36), .Visible = False}
        btnCancel = New ComHimaButton With {.Name = "btnCancel", .ImageName = "キャンセル", .Location = New Point(854, 12), .Size = New Size(130, 40), .Visible = False}
        ' Assigning through the btnClose property attaches the Click handler. For the default
        ' kind, CloseImageName already returns "メニューに戻る".
        btnClose = New ComHimaButton With {.Name = "btnClose", .ImageName = If(CloseImageName(_戻るボタン), "メニューに戻る"), .Location = New Point(989, 12), .Size = New Size(140, 40)}
        pnlBase.Controls.Add(pnlFill)
        pnlBase.Controls.AddRange(pics)
        pnlBase.Controls.AddRange(New Control() {cmbNendo, cmbNen, cmbKumi, cmbClass, cmbGaki, cmbSubject, btnPrint, btnExcel, btnTenkey, btnSyoken})
        ' btnCancel and btnClose are children of the form, not of pnlBase, so 画面上 uses their
        ' Bounds as they are.
        Me.Controls.AddRange(New Control() {pnlBase, btnCancel, btnClose})
    End Sub

    ''' <summary>
    ''' Example: 戻る and 閉じる return their own names, キャンセル returns "キャンセル", and 通常 returns Nothing. A
    ''' number that is not an enum member, such as 99, turns into the string "99" and gets "戻る".
    ''' </summary>
    Private Shared Function CloseImageName(ByVal kind As クローズ種類) As String
        Select Case kind
            Case クローズ種類.メニューに戻る, クローズ種類.Menu, クローズ種類.メニュー, クローズ種類.メニューへ
                Return "メニューに戻る"
            Case クローズ種類.キャンセル
                Return "キャンセル"
            Case クローズ種類.戻る, クローズ種類.閉じる
                Return kind.ToString
            Case Else
                '名前の無い値（画面表示理由の値が渡されたときなど）は「戻る」。ほかの種類（通常・確認有…）は閉じ方で、絵は画面のデザインのまま（Nothing）
                Return If(IsNumeric(kind.ToString), "戻る", Nothing)
        End Select
    End Function

#Region "フック(派生画面で上書き)"
    ''' <summary>画面の初期化(データ読込後、初期表示の前)</summary>
    Protected Overridable Sub ModuleInitialize()
    End Sub
    ''' <summary>画面の表示</summary>
    Protected Overridable Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
    End Sub
    ''' <summary>戻るボタン。False で画面を閉じない</summary>
    Protected Overridable Function OnCloseButton() As Boolean
        Return True
    End Function
    ''' <summary>キャンセルボタン。False で画面を閉じない</summary>
    Protected Overridable Function OnCancelButton() As Boolean
        Return True
    End Function
    ''' <summary>印刷ボタン(既定: 見えている画面を A4 1 枚に縮めて ComViewer で見せる。縦 は縦向き、ほかは横向き)</summary>
    Protected Overridable Sub OnPrintButton()
        ' Only 縦 prints in portrait. Every other kind, including 通常, prints in landscape.
        Dim blnTate As Boolean = _印刷ボタン = 印刷種類.縦
        Dim rpt As New GrapeCity.ActiveReports.SectionReport
        ' The page size is A4 in inches, with width and height swapped for landscape.
        Dim page As New GrapeCity.ActiveReports.Document.Section.Page With {.Width = If(blnTate, 8.27F, 11.69F), .Height = If(blnTate, 11.69F, 8.27F)}
        rpt.Document.Pages.Add(page)
        rpt.Document.Printer.Landscape = Not blnTate
        ' The form is rendered at client size into bmp, and g draws the scaled result onto the
        ' page image.
        Using bmp As New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height), g As Graphics = Graphics.FromImage(page.Image)
            Using gb As Graphics = Graphics.FromImage(bmp), pea As New PaintEventArgs(gb, Me.ClientRectangle)
                ' The background and the title band are painted first, and 子を重ねる then places the
                ' children over them.
                Me.OnPaintBackground(pea) ' フォームは枠を除いて描く
                Me.OnPaint(pea)
                子を重ねる(Me, gb)
            End Using
            ' The scale keeps the aspect ratio inside a 40-pixel margin. Example: for a page image
            ' of 1100 by 800 and a 1140 by 690 form, the scale is min(1020/1140, 720/690), about
            ' 0.895.
            Dim sngZoom As Single = Math.Min((page.Image.Width - 80) / bmp.Width, (page.Image.Height - 80) / bmp.Height)
            g.DrawImage(bmp, 40, 40, bmp.Width * sngZoom, bmp.Height * sngZoom)
        End Using
        ' The viewer is shown modally, owned by this form, and disposed when it closes.
        Using frm As New ComReport.ComViewer With {.Title = Me.Text, .Report = rpt, .RunFlg = False}
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>見えている子コントロールを奥から順に描いて重ねる(Mono の DrawToBitmap は子を描かないので一つずつ)</summary>
    Private Shared Sub 子を重ねる(ByVal c As Control, ByVal g As Graphics)
        ' In WinForms, a higher index in Controls is further back, so walking down from the last
        ' index draws back to front.
        For i As Integer = c.Controls.Count - 1 To 0 Step -1
            Dim child As Control = c.Controls(i)
            ' Zero-sized children are skipped because a Bitmap cannot have a width or height of
            ' zero.
            If Not child.Visible OrElse child.Width <= 0 OrElse child.Height <= 0 Then Continue For
            Using bmp As New Bitmap(child.Width, child.Height)
                ' Each child is drawn into its own bitmap, its own children are layered onto that
                ' bitmap recursively, and the result is placed at the child's Location in the
                ' parent's coordinates.
                child.DrawToBitmap(bmp, New Rectangle(Point.Empty, child.Size))
                Using gc As Graphics = Graphics.FromImage(bmp)
                    子を重ねる(child, gc)
                End Using
                g.DrawImageUnscaled(bmp, child.Location)
            End Using
        Next
    End Sub
    Protected Overridable Sub OnExcelButton()
    End Sub
    Protected Overridable Sub OnSyokenButton()
    End Sub
    ''' <summary>テンキーボタン(既定: GetTenkey の画面を表示)</summary>
    Protected Overridable Sub OnTenkeyButton()
        Dim frm As Form = GetTenkey()
        ' The window returned by GetTenkey is shown modeless and owned by this form. With the
        ' default GetTenkey, which returns Nothing, the button does nothing.
        If frm IsNot Nothing Then frm.Show(Me)
    End Sub
    Protected Overridable Function GetTenkey() As Form
        Return Nothing
    End Function
    ''' <summary>全校の年度コンボに出す年（学級の年度・学年から。入学年度別の画面は入学年度にする）</summary>
    Protected Overridable Function 全校年度(ByVal nendo As Integer, ByVal nen As Integer) As Integer
        ' By default the combo shows the class's own school year.
        Return nendo
    End Function
    ''' <summary>全校管理で C_ZN を作る</summary>
    Protected Overridable Sub MakeupSeisekiSuii()
    End Sub
    Protected Overridable Function OnPreSubjectChanged() As Boolean
        Return True
    End Function
    Protected Overridable Sub OnPostSubjectChanged()
    End Sub
    Protected Overridable Sub OnFinishSubjectChanged()
    End Sub
    Protected Overridable Function OnPreGakiChanged() As Boolean
        Return True
    End Function
    Protected Overridable Sub OnPostGakiChanged()
    End Sub
    Protected Overridable Sub OnFinishGakiChanged()
    End Sub
    Protected Overridable Function OnPreClassDataReload() As Boolean
        Return True
    End Function
    Protected Overridable Sub OnPostClassDataReload()
    End Sub
    Protected Overridable Sub OnFinishClassChanged()
    End Sub
    Protected Overridable Function OnPreNendoChanged() As Boolean
        Return True
    End Function
    Protected Overridable Sub OnPostNendoChanged()
    End Sub
    Protected Overridable Function OnPreNenChanged() As Boolean
        Return True
    End Function
    Protected Overridable Sub OnPostNenChanged()
    End Sub
    Protected Overridable Function OnPreKumiChanged() As Boolean
        Return True
    End Function
    Protected Overridable Sub OnPostKumiChanged()
    End Sub
#End Region

#Region "表示"
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' In the designer, no layout or data work runs, and _LoadFlag keeps its initial True.
        If Me.DesignMode Then Exit Sub
        ' The order matters. ArrangeBase applies the flags set by the derived screen, LoadData
        ' fills C_ZN, C_TCN and C_CL, SetCombos reads them, and ModuleInitialize can then rely on
        ' filled combos. Combo events are ignored throughout.
        _LoadFlag = True
        Try
            ArrangeBase()
            ComFont.低いラベルを直す(Me)
            LoadData()
            SetCombos()
            ModuleInitialize()
            If clsGlobal.G_Gaki = 9 AndAlso cmbGaki.SelectedIndex < 0 AndAlso G_SY IsNot Nothing AndAlso G_TC IsNot Nothing Then SetGakiItems(True) ' ModuleInitialize で 学年(9) にする画面は 学年 を選べる
            btnSyoken.Visible = 所見一覧出力ボタン ' ModuleInitialize で変えた値も効かせる（F_Sido は担任でない先生で消す）
            btnCancel.Visible = キャンセルボタン ' 同じく（F_Setteiritsu は ModuleInitialize で出す）
        Finally
            ' The flag is lowered even if a step throws. In that case the exception propagates and
            ' the initial ProcSearch is not reached.
            _LoadFlag = False
        End Try
        ' The first display runs with events enabled, so combo changes made inside ProcSearch go
        ' through the normal change path.
        ProcSearch(画面表示理由.初期表示)
    End Sub

    ''' <summary>
    ''' フラグに従いボタン・コンボ・教科フレームを出し分ける
    ''' </summary>
    Private Sub ArrangeBase()
        ' IsNoneKind decides which print kinds hide the button.
        btnPrint.Visible = Not IsNoneKind(_印刷ボタン)
        btnExcel.Visible = EXCELボタン
        btnTenkey.Visible = テンキー使用
        btnSyoken.Visible = 所見一覧出力ボタン
        btnCancel.Visible = キャンセルボタン
        重なる部品の左へ(btnPrint, btnExcel) ' 通知表の印刷の広いボタンは Excel ボタンの位置も覆うので、Excel ボタンの方を寄せる
        重なる部品の左へ(btnExcel, Nothing)
        ' A sub dialog with the default kind shows "閉じる". Otherwise the kind's image is used, and
        ' a kind with no image keeps the one the button already has.
        btnClose.ImageName = If(IsSubDialog AndAlso _戻るボタン = クローズ種類.メニューに戻る, "閉じる", If(CloseImageName(_戻るボタン), btnClose.ImageName))
        ' The nine frames share one visibility. They are hidden when 全面使用 is set or the frame kind
        ' is なし, 無 or 使用しない.
        Dim blnFrame As Boolean = Not 全面使用 AndAlso _教科フレーム <> 教科フレーム種類.なし AndAlso _教科フレーム <> 教科フレーム種類.無 AndAlso _教科フレーム <> 教科フレーム種類.使用しない
        For Each pic As ComHimaPicture In SubjectFrames()
            pic.Visible = blnFrame
        Next
    End Sub

    ''' <summary>
    ''' ボタンが上段の見えている部品(画面デザイナーが置いたボタンやフォーム上の元に戻す/やり直しなど。except は除く)と重なる間、その左へ寄せる
    ''' </summary>
    Private Sub 重なる部品の左へ(ByVal btn As Control, ByVal except As Control)
        If Not btn.Visible Then Exit Sub
        ' The candidates are visible children of the form and of pnlBase, excluding the button
        ' itself, except, pnlBase and the subject pictures.
        Dim 部品 = Me.Controls.Cast(Of Control).Concat(pnlBase.Controls.Cast(Of Control)).Where(Function(c) c.Visible AndAlso c IsNot btn AndAlso c IsNot except AndAlso c IsNot pnlBase AndAlso Not TypeOf c Is ComHimaPicture).ToList
        Dim o As Control = 部品.FirstOrDefault(Function(c) 画面上(c).IntersectsWith(画面上(btn)))
        While o IsNot Nothing AndAlso btn.Left > 0
            ' The button moves left by the overlap plus a 16-pixel gap. Example: if the button's
            ' form-space right edge is 1111 and the overlapping control starts at 1040, it moves
            ' 87 pixels, ending 16 pixels short of that control.
            btn.Left -= 画面上(btn).Right - 画面上(o).Left + 16
            ' After each move the search repeats, because the new position may overlap another
            ' control. The loop stops once nothing overlaps or Left is no longer positive.
            o = 部品.FirstOrDefault(Function(c) 画面上(c).IntersectsWith(画面上(btn)))
        End While
    End Sub

    ''' <summary>フォーム上の位置</summary>
    Private Function 画面上(ByVal c As Control) As Rectangle
        ' Only children of pnlBase are translated, by adding pnlBase's location. Other controls
        ' are assumed to be direct children of the form.
        Return If(c.Parent Is pnlBase, New Rectangle(c.Left + pnlBase.Left, c.Top + pnlBase.Top, c.Width, c.Height), c.Bounds)
    End Function

    Private Function SubjectFrames() As ComHimaPicture()
        Return New ComHimaPicture() {picSubject1, picSubject2, picSubject3, picSubject4, picSubject5, picSubject6, picSubject7, picSubject8, picSubject9}
    End Function

    Private Shared Function IsNoneKind(ByVal kind As 印刷種類) As Boolean
        ' 全校印刷 は全校成績データを作る画面(037)のもので、印刷するものが無い
        Return kind = 印刷種類.なし OrElse kind = 印刷種類.印刷なし OrElse kind = 印刷種類.印刷不可 OrElse kind = 印刷種類.非表示 OrElse kind = 印刷種類.全校印刷
    End Function

    ''' <summary>
    ''' The six none-like kinds hide the term combo. Every other value shows it, including a value
    ''' outside the enum.
    ''' </summary>
    Private Function UseGakiCombo() As Boolean
        Select Case _学期コンボ種類
            Case 学期種類.なし, 学期種類.種類なし, 学期種類.無し, 学期種類.使用しない, 学期種類.学期無し, 学期種類.学期指定なし
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' 選ばれている先生・学級・教科(GL の値)で C_TCN / C_CL を、全校管理なら C_ZN を読む
    ''' </summary>
    Protected Overridable Sub LoadData()
        If 全校管理 Then
            ' The MakeupSeisekiSuii hook runs first and may fill C_ZN. An empty ZN is created only
            ' when it did not.
            MakeupSeisekiSuii()
            If C_ZN Is Nothing Then C_ZN = New ComZenkou.ZN()
        End If
        ' Without a database or a teacher id, nothing is read, and C_TCN and C_CL stay as they
        ' were.
        If G_DB Is Nothing OrElse String.IsNullOrEmpty(clsGlobal.G_TeacherId) Then Exit Sub
        G_DB.Connect()
        Try
            ' Objects already assigned, for example by the derived screen before OnLoad, are kept
            ' and not read again. C_CL is built from C_TCN, so C_TCN is read first.
            If C_TCN Is Nothing Then
                C_TCN = New ComTeacher.TCN(_MenuNo, G_DB, G_SY, G_TC, clsGlobal.G_TeacherId, clsGlobal.G_Nen, False, True)
            End If
            If 学級情報使用 AndAlso C_CL Is Nothing Then
                C_CL = New ComClass.CL(G_DB, G_SY, G_TC, C_TCN, clsGlobal.G_TeacherId, clsGlobal.G_ClassId, _MenuNo)
            End If
        Finally
            ' The connection is released in Finally, even when a read throws.
            G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>
    ''' 学級・学期・教科(全校管理なら年度・学年・組)のコンボを設定する
    ''' </summary>
    Private Sub SetCombos()
        If 全校管理 AndAlso C_ZN IsNot Nothing Then
            cmbNendo.Visible = 全校年度コンボ使用
            cmbNen.Visible = 全校学年コンボ使用
            cmbKumi.Visible = 全校組コンボ使用
            Dim lst = C_ZN.L_ZN_CLASS.LIST
            ' The year list holds the distinct values of 全校年度 in ascending order, shown as "N年度".
            ' The current year is preselected through the same mapping so it matches the list.
            cmbNendo.SetItems(lst.Select(Function(x) 全校年度(CInt(x.Nendo), CInt(x.Nen))).Distinct.OrderBy(Function(x) x), Function(x) x.ToString & "年度", 全校年度(clsGlobal.G_Nendo, clsGlobal.G_Nen))
            ' SetNenItems reads the selected year, and SetKumiItems reads both the year and the
            ' grade, so they must run in this order.
            SetNenItems()
            SetKumiItems()
        End If
        ' Without G_TC, the class, term and subject combos keep their initial hidden state.
        If G_TC Is Nothing Then Exit Sub
        cmbClass.Visible = 学級コンボ使用 AndAlso Not 全校管理
        If cmbClass.Visible Then
            ' Classes with DelFlg 1 are left out. G_ClassId is preselected.
            cmbClass.SetClassItems(G_TC.L_TC_CLASS.LIST.Where(Function(c) c.DelFlg <> 1), clsGlobal.G_ClassId) ' 外した少人数クラスは出さない
        End If
        cmbGaki.Visible = UseGakiCombo()
        If G_SY IsNot Nothing Then SetGakiItems() ' 隠した学期コンボもメニューの学期を持つ(画面が cmbGaki を読む)
        cmbSubject.Visible = 教科コンボ使用
        ' 画面が教科コンボを学級・学期のコンボの位置に置いていれば、学級・学期のコンボの右へ出す(重なって教科名が隠れないように)
        If cmbSubject.Visible AndAlso (cmbClass.Visible AndAlso cmbSubject.Bounds.IntersectsWith(cmbClass.Bounds) OrElse cmbGaki.Visible AndAlso cmbSubject.Bounds.IntersectsWith(cmbGaki.Bounds)) Then cmbSubject.Left = Math.Max(If(cmbClass.Visible, cmbClass.Right, 0), If(cmbGaki.Visible, cmbGaki.Right, 0)) + 16
        ' Filling the subject list also aligns G_SubjectCd with what the combo shows.
        If cmbSubject.Visible Then ChangeSubject()
    End Sub

    ''' <summary>
    ''' 学期コンボ：学期制の学期を出し、G_Gaki を選ぶ。学年(9)で開いた時、学年 を出すのは 年間 を見せる画面（全学期・観点表付き、学期コンボを隠す画面、
    ''' 学年も = ModuleInitialize で 9 にした画面）だけ（全学期・観点表付きは学期で開いても 学年 を出す）。ほかの画面は 9 を 1学期 にして開く（F_TokutenMini1 が F_SyukeiMin2 から戻る時と同じ）
    ''' </summary>
    Private Sub SetGakiItems(Optional ByVal 学年も As Boolean = False)
        ' Whole-school screens use the term system of the class picked in the combos. Other
        ' screens use the teacher's term system.
        Dim gakiSei As Integer = If(全校管理, _MyGakiSei, G_TC.D_TC_INFO.Gakisei)
        学年も = clsGlobal.G_Gaki = 9 AndAlso (学年も OrElse Not UseGakiCombo()) OrElse _学期コンボ種類 = 学期種類.全学期 OrElse _学期コンボ種類 = 学期種類.観点表付き ' 年間を見せる画面は学期から開いても 学年 を選べる
        ' Only terms of the current term system are listed. The whole-year entry, Gaki 9, is
        ' listed only when 学年も is true.
        cmbGaki.SetList(G_SY.L_SY_GAKI.LIST.FindAll(Function(g) g.Gakisei = gakiSei AndAlso (g.Gaki <> 9 OrElse 学年も)), "NmGaki", "Gaki", clsGlobal.G_Gaki)
        ' When 9 was left out of the list but the combo still selected a term, G_Gaki takes that
        ' term, so the global value matches what the combo shows.
        If clsGlobal.G_Gaki = 9 AndAlso Not 学年も AndAlso cmbGaki.SelectedIndex >= 0 Then clsGlobal.G_Gaki = CInt(cmbGaki.SelectedValue)
    End Sub

    Private Sub SetNenItems()
        ' The year is compared against the combo's SelectedValue, which is late-bound.
        Dim lst = C_ZN.L_ZN_CLASS.LIST.Where(Function(x) x.Nendo = cmbNendo.SelectedValue)
        cmbNen.SetItems(lst.Select(Function(x) CInt(x.Nen)).Distinct.OrderBy(Function(x) x), Function(x) x.ToString & "年", clsGlobal.G_Nen)
    End Sub

    Private Sub SetNenKumiItems()
        SetNenItems()
        SetKumiItems()
        '年度で変わる教科の表示（OnPreNendoChanged の 〇〇表示）を教科コンボに映す
        If cmbSubject.Visible Then ChangeSubject()
    End Sub

    Private Sub SetKumiItems()
        Dim lst = C_ZN.L_ZN_CLASS.LIST.Where(Function(x) x.Nendo = cmbNendo.SelectedValue AndAlso x.Nen = cmbNen.SelectedValue).ToList
        cmbKumi.SetList(lst.Select(Function(x) New ComItem(x.Kumi, x.Kumi & "組")).ToList, Nothing, Nothing, Nothing)
        ' The term system is refreshed for the first matching class after every change to the
        ' class list.
        SetMyGakiSei()
    End Sub

    ''' <summary>選んだ組の学級の学期制</summary>
    Private Sub SetMyGakiSei()
        Dim zc = C_ZN.L_ZN_CLASS.LIST.FirstOrDefault(Function(x) x.Nendo = cmbNendo.SelectedValue AndAlso x.Nen = cmbNen.SelectedValue AndAlso x.Kumi = cmbKumi.SelectedValue)
        ' When no class matches the selected year, grade and class, the previous term system is
        ' kept.
        If zc IsNot Nothing Then _MyGakiSei = zc.GakiSei
    End Sub

    ''' <summary>
    ''' 教科コンボを GL.G_SubjectCd に合わせる(表示教科は 〇〇表示 のフラグに従う)
    ''' </summary>
    Protected Sub ChangeSubject()
        If G_SY Is Nothing Then Exit Sub
        ' The previous flag is saved and restored, not cleared, so a call made inside OnLoad or
        ' ChangeWith leaves their suppression in place. Meanwhile, refilling the list does not
        ' trigger SelectSubject.
        Dim blnLoad As Boolean = _LoadFlag
        _LoadFlag = True
        Try
            Dim lst = G_SY.L_SY_SUBJECT.LIST.Where(Function(x) IsSubjectShown(x.SubjectCd)).ToList
            cmbSubject.SetList(lst, "SubjectNm", "SubjectCd", clsGlobal.G_SubjectCd)
            ' If the old subject is now hidden, G_SubjectCd follows whatever the combo selected
            ' instead.
            If cmbSubject.SelectedValue IsNot Nothing Then clsGlobal.G_SubjectCd = CInt(cmbSubject.SelectedValue)
        Finally
            _LoadFlag = blnLoad
        End Try
    End Sub

    Private Function IsSubjectShown(ByVal cd As Integer) As Boolean
        ' The code is compared in its string form against each subject's ToID value. Any code not
        ' among the ten is never listed.
        Select Case cd.ToString
            Case clsCst.教科コード.国語.ToID : Return 国語表示
            Case clsCst.教科コード.社会.ToID : Return 社会表示
            Case clsCst.教科コード.算数.ToID : Return 算数表示
            Case clsCst.教科コード.理科.ToID : Return 理科表示
            Case clsCst.教科コード.生活.ToID : Return 生活表示
            Case clsCst.教科コード.音楽.ToID : Return 音楽表示
            Case clsCst.教科コード.図工.ToID : Return 図工表示
            Case clsCst.教科コード.家庭.ToID : Return 家庭表示
            Case clsCst.教科コード.体育.ToID : Return 体育表示
            Case clsCst.教科コード.外国語.ToID : Return 外国語表示
        End Select
        Return False
    End Function
#End Region

#Region "変更"
    ''' <summary>
    ''' 変更の共通手順: OnPre…(False なら取消して False) → 変更 → OnPost… → ProcSearch → OnFinish…
    ''' </summary>
    Protected Function ChangeWith(ByVal pre As Func(Of Boolean), ByVal apply As Action, ByVal post As Action, ByVal finish As Action) As Boolean
        ' A refusal returns before anything changes. pre runs before the flag is raised, so it
        ' sees the state before the change.
        If Not pre() Then Return False
        ' Combo events fired by list refills during apply and post are ignored. The flag is reset
        ' to False, not to its earlier value.
        _LoadFlag = True
        Try
            apply()
            post()
        Finally
            _LoadFlag = False
        End Try
        ' If apply or post throws, ProcSearch and finish are skipped.
        ProcSearch(画面表示理由.選択変更)
        finish()
        Return True
    End Function

    ''' <summary>教科を変える(OnPreSubjectChanged が False なら元の教科のまま)</summary>
    Public Function SelectSubject(ByVal intSubjectCd As Integer) As Boolean
        ' The old code is saved so a refusal can restore it. RestoreCombo then moves the combo
        ' back, because the user already changed it.
        Dim intOld As Integer = clsGlobal.G_SubjectCd
        Dim ok As Boolean = ChangeWith(AddressOf OnPreSubjectChanged,
                                       Sub() clsGlobal.G_SubjectCd = intSubjectCd,
                                       AddressOf OnPostSubjectChanged, AddressOf OnFinishSubjectChanged)
        If Not ok Then clsGlobal.G_SubjectCd = intOld
        RestoreCombo(cmbSubject, clsGlobal.G_SubjectCd)
        Return ok
    End Function

    ''' <summary>学期を変える(OnPreGakiChanged が False なら元の学期のまま)</summary>
    Public Function SelectGaki(ByVal intGaki As Integer) As Boolean
        Dim ok As Boolean = ChangeWith(AddressOf OnPreGakiChanged, Sub() clsGlobal.G_Gaki = intGaki,
                                       AddressOf OnPostGakiChanged, AddressOf OnFinishGakiChanged)
        ' Nothing needs saving here, because on a refusal apply never runs and G_Gaki still holds
        ' the old term.
        RestoreCombo(cmbGaki, clsGlobal.G_Gaki)
        Return ok
    End Function

    ''' <summary>学級を変える(OnPreClassDataReload が False なら元の学級のまま)</summary>
    Public Function SelectClass(ByVal strClassId As String) As Boolean
        Dim ok As Boolean = ChangeWith(AddressOf OnPreClassDataReload,
                                       Sub()
                                           clsGlobal.G_ClassId = strClassId
                                           ReloadClassData()
                                       End Sub,
                                       Sub()
                                           _LoadFlag = False ' 学級の読み直し後は初期表示と分けて _LoadFlag を下ろして呼ぶ(022・018 は立っていれば初期表示として飛ばす)
                                           OnPostClassDataReload()
                                       End Sub, AddressOf OnFinishClassChanged)
        RestoreCombo(cmbClass, clsGlobal.G_ClassId)
        Return ok
    End Function

    Private Sub ReloadTeacherData()
        If C_TCN Is Nothing OrElse G_DB Is Nothing Then Exit Sub
        G_DB.Connect()
        Try
            C_TCN.ProcNew(_MenuNo, G_DB, G_SY, G_TC, clsGlobal.G_TeacherId, clsGlobal.G_Nen, False, True)
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    Private Sub ReloadClassData()
        If C_CL Is Nothing OrElse G_DB Is Nothing Then Exit Sub
        G_DB.Connect()
        Try
            ' The existing C_CL object is reloaded in place for the new class, so references to it
            ' held elsewhere stay valid.
            C_CL.LoadData(clsGlobal.G_TeacherId, clsGlobal.G_ClassId, _MenuNo)
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    Private Sub RestoreCombo(ByVal cmb As ComClassicComboBox, ByVal value As Object)
        ' An empty combo is left alone. Otherwise the flag is raised so setting SelectedValue does
        ' not re-enter SelectSubject, SelectGaki or SelectClass.
        If cmb.Items.Count = 0 Then Exit Sub
        Dim blnLoad As Boolean = _LoadFlag
        _LoadFlag = True
        Try
            cmb.SelectedValue = value
        Finally
            _LoadFlag = blnLoad
        End Try
    End Sub

    Private Sub cmbSubject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSubject.SelectedIndexChanged
        If _LoadFlag OrElse cmbSubject.SelectedValue Is Nothing Then Exit Sub
        ' Comparing with the global value skips the work when a restore or refill selects the
        ' subject already in use.
        If CInt(cmbSubject.SelectedValue) <> clsGlobal.G_SubjectCd Then SelectSubject(CInt(cmbSubject.SelectedValue))
    End Sub

    Private Sub cmbGaki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGaki.SelectedIndexChanged
        If _LoadFlag OrElse cmbGaki.SelectedValue Is Nothing Then Exit Sub
        If CInt(cmbGaki.SelectedValue) <> clsGlobal.G_Gaki Then SelectGaki(CInt(cmbGaki.SelectedValue))
    End Sub

    Private Sub cmbClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClass.SelectedIndexChanged
        ' Class ids are strings, so both the empty check and the comparison are done on strings.
        If _LoadFlag OrElse String.IsNullOrEmpty(cmbClass.SelectedValue) Then Exit Sub
        If cmbClass.SelectedValue <> clsGlobal.G_ClassId Then SelectClass(cmbClass.SelectedValue)
    End Sub

    Private _OldNendo As Integer = -1
    Private _OldNen As Integer = -1
    Private _OldKumi As Object = Nothing

    Private Sub cmbNendo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNendo.SelectedIndexChanged
        ' While loading, the year is only recorded, so a later refusal has a value to go back to.
        If _LoadFlag Then _OldNendo = cmbNendo.SelectedValue : Exit Sub
        ' The year change follows the common steps with no finish hook. On a refusal, the combo is
        ' put back to the recorded year with events suppressed.
        If Not ChangeWith(AddressOf OnPreNendoChanged, AddressOf SetNenKumiItems, AddressOf OnPostNendoChanged, AddressOf NoOp) Then
            _LoadFlag = True : cmbNendo.SelectedValue = _OldNendo : _LoadFlag = False
        End If
        ' The recorded year is updated on both paths, so it always matches the combo.
        _OldNendo = cmbNendo.SelectedValue
    End Sub

    Private Sub cmbNen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNen.SelectedIndexChanged
        If _LoadFlag Then _OldNen = cmbNen.SelectedValue : Exit Sub
        ' The grade change refreshes only the class list, and with it the term system.
        If Not ChangeWith(AddressOf OnPreNenChanged, Sub() SetKumiItems(), AddressOf OnPostNenChanged, AddressOf NoOp) Then
            _LoadFlag = True : cmbNen.SelectedValue = _OldNen : _LoadFlag = False
        End If
        _OldNen = cmbNen.SelectedValue
    End Sub

    Private Sub cmbKumi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKumi.SelectedIndexChanged
        ' The class combo is tracked and restored by item object, not by value.
        If _LoadFlag Then _OldKumi = cmbKumi.SelectedItem : Exit Sub
        If Not ChangeWith(AddressOf OnPreKumiChanged, AddressOf SetMyGakiSei, AddressOf OnPostKumiChanged, AddressOf NoOp) Then
            _LoadFlag = True : cmbKumi.SelectedItem = _OldKumi : _LoadFlag = False
        End If
        _OldKumi = cmbKumi.SelectedItem
    End Sub
#End Region

#Region "ボタン"
    Private Sub NoOp()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        ' When OnCloseButton returns False the form stays open. Close does not ask OnCloseButton
        ' again, because _閉じるボックス is false for a programmatic close.
        If OnCloseButton() Then Me.Close()
    End Sub

    ''' <summary>閉じるボックス(WM_SYSCOMMAND の SC_CLOSE)からの閉じる(その後の WM_CLOSE まで)</summary>
    Private _閉じるボックス As Boolean

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The low four bits of a WM_SYSCOMMAND wParam are reserved, so they are masked off before
        ' the comparison.
        If m.Msg = &H112 AndAlso (m.WParam.ToInt64 And &HFFF0) = &HF060 Then _閉じるボックス = True ' WM_SYSCOMMAND の SC_CLOSE(Mono はこの後で WM_CLOSE を送る)
        Try
            MyBase.WndProc(m)
        Finally
            ' The flag is cleared after WM_CLOSE has been handled, even if handling throws, so a
            ' later programmatic Close skips the close-box checks.
            If m.Msg = &H10 Then _閉じるボックス = False ' WM_CLOSE
        End Try
    End Sub

    ''' <summary>閉じるボックスで閉じる時は戻るボタンと同じく OnCloseButton を通す(False で閉じない)。プログラムの Close では通さない</summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If _閉じるボックス AndAlso Not e.Cancel AndAlso e.CloseReason = CloseReason.UserClosing Then
            ' The flag is cleared before the checks, so the hooks run only once for one close-box
            ' press.
            _閉じるボックス = False
            ' If finishing the grid input fails, OnCloseButton is not called and the form stays
            ' open.
            e.Cancel = Not 一覧の入力を終える() OrElse Not OnCloseButton()
        End If
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' 一覧のセルの入力中なら、戻るのクリックで一覧からフォーカスが移る時と同じく入力を終える(値をセルに入れ、一覧の Change で検査する)。
    ''' 閉じるボックスではフォーカスが移らない。Change で元の値に戻された(誤りで断られた)時は False。
    ''' 終えた後は、Windows が閉じる前にするのと同じく一覧を検証する(Validating で行を写す画面がある。Mono が閉じる前に検証したのは編集中のコントロール)
    ''' </summary>
    Private Function 一覧の入力を終える() As Boolean
        Dim ctl As Control = ActiveControl
        ' Walks up from the focused control to the enclosing FpSpread. With no grid, ctl ends as
        ' Nothing and the function returns True.
        While ctl IsNot Nothing AndAlso Not TypeOf ctl Is FarPoint.Win.Spread.FpSpread
            ctl = ctl.Parent
        End While
        Dim spd As FarPoint.Win.Spread.FpSpread = DirectCast(ctl, FarPoint.Win.Spread.FpSpread)
        If spd Is Nothing OrElse Not spd.EditMode Then Return True
        Dim cell As FarPoint.Win.Spread.Cell = spd.ActiveSheet.ActiveCell
        Dim before As Object = cell.Value, 断られた As Boolean
        ' The Change handler compares the cell value after editing ends with the value before. An
        ' equal value means the screen's Change handling put the old value back. If Change is not
        ' raised, 断られた stays False.
        Dim h As FarPoint.Win.Spread.ChangeEventHandler = Sub(s, a) 断られた = Equals(cell.Value, before)
        AddHandler spd.Change, h
        spd.StopCellEditing()
        ' The temporary handler is removed right after editing ends, so it catches only this one
        ' Change.
        RemoveHandler spd.Change, h
        ' ValidateChildren is the ComHimaForm override, which checks only the innermost active
        ' control while its WM_CLOSE flag is set.
        Return Not 断られた AndAlso ValidateChildren()
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Overwrite uses the close path, so OnCloseButton runs instead of OnCancelButton, and
        ' DialogResult is not set to Cancel.
        If _キャンセルボタン種類 = キャンセル種類.上書きボタン Then btnClose_Click(sender, e) : Exit Sub ' 上書きは閉じる時と同じく画面の保存を通す
        If OnCancelButton() Then
            ' DialogResult is set before Close, so a caller of ShowDialog receives Cancel.
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        OnPrintButton()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        OnExcelButton()
    End Sub

    Private Sub btnTenkey_Click(sender As Object, e As EventArgs) Handles btnTenkey.Click
        OnTenkeyButton()
    End Sub

    Private Sub btnSyoken_Click(sender As Object, e As EventArgs) Handles btnSyoken.Click
        OnSyokenButton()
    End Sub
#End Region

#Region "子コントロール"
    ''' <summary>
    ''' 画面デザイナーは基底の部品(cmbClass・btnTenkey など)をフォーム直下として並び順を付けるが、
    ''' ここではパネルの中に置いているので、その部品はいる親の中で並び順を付ける
    ''' </summary>
    Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
        ' Replaces the form's control collection so that z-order requests for controls placed
        ' inside pnlBase are redirected.
        Return New ComControlCollection(Me)
    End Function

    Private Class ComControlCollection
        Inherits Control.ControlCollection

        Public Sub New(ByVal owner As Control)
            MyBase.New(owner)
        End Sub

        Public Overrides Sub SetChildIndex(child As Control, newIndex As Integer)
            ' Example: when the designer calls SetChildIndex on the form for cmbClass, which lives
            ' in pnlBase, the index is applied within pnlBase's collection. Direct children and
            ' Nothing go to the base method.
            If child IsNot Nothing AndAlso child.Parent IsNot Nothing AndAlso child.Parent IsNot Me.Owner Then
                child.Parent.Controls.SetChildIndex(child, newIndex)
            Else
                MyBase.SetChildIndex(child, newIndex)
            End If
        End Sub
    End Class
#End Region

End Class
