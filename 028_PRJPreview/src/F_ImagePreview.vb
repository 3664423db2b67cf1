' Previews one report-card item for the current grade. SetEntity finds the layout entity by the
' shape name in 図形名 and records the target shape, fields and serial number in the shared
' G_Manager. It applies the font-control flags, passes the entity to UpdateEntity, and gives it to
' pnlPreview, or shows lblNoformat when no visible entity is found. The caller sets the public
' properties first, then either shows the form, whose Load runs SetEntity, or calls RefreshView.
' Closing by the user only hides the form, and WndProc keeps the caption drawn as active.
Imports PRJ_TsutiSakusei
Imports ComShare

Public Class F_ImagePreview

    ''' <summary>
    ''' Default outer size, applied by Load only while PreviewMove is False, so a size the user has
    ''' set is kept on later loads.
    ''' </summary>
    Public Const pcnsDefWidth As Integer = 856
    Public Const pcnsDefHeight As Integer = 298
#Region "変数宣言"
    Dim f_InitDisp As Boolean = True
    Dim f_udtTsuika_Exist As Boolean = False
    Dim _SyoshikiMei As String
    Dim _Gakki As String
    Dim _Target, _OldDispType, _NewDispType As Integer
    Dim _LocationX As Integer, _LocationY As Integer

    Dim _OldDispField As EDispField ''以前のフィールド表示フラグ
    Dim _NewDispField As EDispField ''現在のフィールド表示フラグ

    Dim _FormName As String ''表示中の通知表分類（「総合的な学習の時間」など）
    Dim _GakusyuSyoken As String
    Dim _LKeishiki As Integer
    Dim _f_disp_sougou As Integer
    Dim _Sougou As String
    Dim _Skanten As String
    Dim _Shyouka As String
    Dim _Language As String
    Dim _Lkanten As String
    Dim _Lhyouka As String
    Dim _LSyoken As String

    Dim _f_disp_toku As Integer
    Dim _SyokenToku As String
    Dim _Biko As String


    Dim _YobiCnt As String
    Dim _Yobi11 As String
    Dim _Yobi12 As String
    Dim _Yobi13 As String
    Dim _Yobi14 As String
    Dim _Yobi15 As String
    Dim _Yobi16 As String
    Dim _Yobi17 As String
    Dim _Yobi18 As String
    Dim _Yobi19 As String
    Dim _Yobi20 As String


    Dim _f_disp_tks As Integer
    Dim _TokugakuHyoka As String
    Dim _TokugakuSubjectCd As String

    Dim _GakusyuSyokenAll(3) As String
    Dim _SougouAll(3) As String
    Dim _SkantenAll(3) As String
    Dim _ShyoukaAll(3) As String
    Dim _LanguageAll(3) As String
    Dim _LkantenAll(3) As String
    Dim _LhyoukaAll(3) As String
    Dim _LSyokenAll(3) As String
    Dim _TgakkyuAll(3) As String
    Dim _TgahyokaAll(3) As String
    Dim _TjidoukaiAll(3) As String
    Dim _TjihyokaAll(3) As String
    Dim _TclubAll(3) As String
    Dim _TclhyokaAll(3) As String
    Dim _TgyoujiAll(3) As String
    Dim _TgyhyokaAll(3) As String

    Dim _SyokenTokuAll(3) As String
    Dim _BikoAll(3) As String
    Dim _YobiAll(20, 3) As String '通知項目予備の可変対応とりあえず増やして対応
    Dim _TokugakuHyokaAll(15, 3) As String '通知項目特学評価の可変対応とりあえず増やして対応

    Private Enum ETarget
        T_GakusyuYosu
        T_Sogo
        T_Tokubetsu
        T_SeikatsuYosu
        T_Syoken
        T_Yobi
        T_Tokugaku
    End Enum


    Public Enum EDispType As Integer
        D_GakusyuSyoken = 1
        D_SogoGakusyu = 2
        D_SogoGaikokugo = 3
        D_SogoGaikokugoSyoken = 4
        D_TokubetsuKatsudo_T = 5
        D_TokubetsuKatsudo_K = 6
        D_Syukketsu_B = 7
        D_SogoSyoken = 8
        D_Yobi11 = 9
        D_Yobi12 = 10
        D_Yobi13 = 11
        D_Yobi14 = 12
        D_Yobi15 = 13
        D_Yobi16 = 14
        D_Yobi17 = 15
        D_Yobi18 = 16
        D_Yobi19 = 17
        D_Yobi20 = 18
        D_Tokugaku = 19
        D_KoryuSyoken = 20
    End Enum

    Private _bln As Boolean

    Private _FontControl As Boolean
    ''' <summary>
    ''' Becomes True after the first Load applies the default size. A caller can read or set it
    ''' through PreviewMove to keep or reset the size.
    ''' </summary>
    Private f_ImagePreview_move As Boolean = False

#End Region


    Public Enum EDispField As Integer
        総合的な学習の時間_総合学習 = 1
        総合的な学習の時間_学習活動 = 2
        総合的な学習の時間_観点 = 3
        総合的な学習の時間_評価 = 4
        外国語活動の記録_総合学習 = 11
        外国語活動の記録_観点 = 12
        外国語活動の記録_評価 = 13
        外国語活動の記録_所見 = 14
        特別活動の記録_学級活動 = 21
        特別活動の記録_学級活動評価 = 22
        特別活動の記録_児童会活動 = 23
        特別活動の記録_児童会活動評価 = 24
        特別活動の記録_クラブ活動 = 25
        特別活動の記録_クラブ活動評価 = 26
        特別活動の記録_学校行事 = 27
        特別活動の記録_学校行事評価 = 28
        特別活動の記録_活動のようす = 29
    End Enum

    ''' <summary>
    ''' 図形名 chooses the case taken in SetEntity. 連番 picks one field of 特別活動の記録 or the slot of 予備項目,
    ''' and 学期 and 対象教科 feed the link-item lookup.
    ''' </summary>
    Public Property 図形名 As String = String.Empty
    Public Property 項目 As String = String.Empty
    Public Property 児童 As ComClass.JD_BASE = Nothing
    Public Property 学期 As Integer
    Public Property 連番 As Integer
    Public Property 対象教科 As Integer
    Public Property C_DB As ComLib.DB.clsDB = Nothing

    Public Property PreviewMove As Boolean
        Get
            Return f_ImagePreview_move
        End Get
        Set(value As Boolean)
            f_ImagePreview_move = value
        End Set
    End Property

    Public WriteOnly Property FontControl() As Boolean
        Set(ByVal Value As Boolean)
            _FontControl = Value
        End Set
    End Property

    ''' <summary>
    ''' Per-item font flags, passed only for 学習のようす所見評価. Every other shape receives the single
    ''' _FontControl flag instead.
    ''' </summary>
    Dim _FontControls() As Boolean = Nothing
    Public WriteOnly Property FontControls() As Boolean()
        Set(ByVal Value As Boolean())
            _FontControls = Value
        End Set
    End Property

    Public WriteOnly Property FormName As String
        Set(value As String)
            _FormName = value
        End Set
    End Property

    Public WriteOnly Property LocationX As Integer
        Set(value As Integer)
            _LocationX = value
        End Set
    End Property

    Public WriteOnly Property LocationY As Integer
        Set(value As Integer)
            _LocationY = value
        End Set
    End Property

    Private Sub F_ImagePreview_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user is cancelled and the form is only hidden, so the same instance and its settings
        ' are kept for the next RefreshView or Show.
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            Me.Visible = False
            e.Cancel = True
        End If
    End Sub

    Private Sub F_ImagePreview_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' A first Load resets the size to the defaults and sets the flag. Later Loads, or a
            ' caller that set PreviewMove to True beforehand, keep the current size.
            If Not f_ImagePreview_move Then
                Me.Size = New System.Drawing.Size(pcnsDefWidth, pcnsDefHeight)
                f_ImagePreview_move = True
            End If
            ' Position comes from LocationX and LocationY, and defaults to (0, 0) when neither was
            ' set.
            Me.Location = New Point(_LocationX, _LocationY)
            pnlPreview.DisplayPosition = New System.Drawing.Point(42, 42)

            SetEntity()

        Catch ex As Exception
            ' Only the first source name is kept, so a name set deeper in the call is not
            ' overwritten. The exception is then rethrown.
            If ex.Data("NM") Is Nothing Then
                ex.Data.Add("NM", "F_ImagePreview_Load")
            End If
            Throw
        End Try
    End Sub

    Private Sub F_ImagePreview_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        ' subSizeControl runs twice. The first pass can resize pnlSample, and the second
        ' recomputes with the HScroll and VScroll state as it stands after that resize.
        Call subSizeControl()
        Call subSizeControl()
    End Sub

    Private Sub SetEntity()
        ''画面が活性になった場合、タイトルに表示中の様式を表示します。
        Me.Text = _FormName


        ''入力部品に必要なデータを保持
        G_Manager.P_JD_BASE = 児童
        ' The shared input components read the child and term from these globals. They are set
        ' before any lookup so later calls see the current values.
        G_Gaki = 学期

        Dim entity As PRJ_TsutiSakusei.Entity = Nothing

        ''アイテムの有無チェック
        entity = G_Entities(G_Gakunen).FindBySubName(図形名)

        ' For 特別活動の記録 the direct result is discarded, so the case below takes its 連番 branch, and
        ' the entity is found later through FindLinkItem.
        If 図形名 = "特別活動の記録" Then entity = Nothing


        Select Case 図形名
            Case "予備項目"
                ''入力中の項目設定
                G_Manager.対象図形 = 図形名
                ' For 予備項目 only the shape and serial are recorded. 対象フィールド keeps whatever an
                ' earlier call left in it.
                G_Manager.対象連番 = 連番
            Case Else
                ''入力中の項目設定
                Select Case 図形名
                    Case "特別活動の記録"
                        G_Manager.対象図形 = "特別活動の記録"
                        If entity IsNot Nothing Then
                            G_Manager.対象フィールド = New String() {"学級活動", "学級活動評価", "児童会活動", "児童会活動評価",
                                                                  "クラブ活動", "クラブ活動評価", "学校行事", "学校行事評価"}
                        Else
                            ' The serial chooses one field. For example, 連番 3 gives {"児童会活動"}. A
                            ' value outside 1 to 8 leaves 対象フィールド unchanged from the previous
                            ' call.
                            Select Case 連番
                                Case 1
                                    G_Manager.対象フィールド = New String() {"学級活動"}
                                Case 2
                                    G_Manager.対象フィールド = New String() {"学級活動評価"}
                                Case 3
                                    G_Manager.対象フィールド = New String() {"児童会活動"}
                                Case 4
                                    G_Manager.対象フィールド = New String() {"児童会活動評価"}
                                Case 5
                                    G_Manager.対象フィールド = New String() {"クラブ活動"}
                                Case 6
                                    G_Manager.対象フィールド = New String() {"クラブ活動評価"}
                                Case 7
                                    G_Manager.対象フィールド = New String() {"学校行事"}
                                Case 8
                                    G_Manager.対象フィールド = New String() {"学校行事評価"}
                            End Select

                        End If
                    Case "活動のようす"
                        G_Manager.対象図形 = "特別活動の記録"
                        G_Manager.対象フィールド = New String() {"活動のようす"}
                    Case "出欠備考"
                        G_Manager.対象図形 = "出欠備考"
                        G_Manager.対象フィールド = Nothing
                    Case "総合的な学習の時間"
                        G_Manager.対象図形 = "総合的な学習の時間"
                        G_Manager.対象フィールド = Nothing
                    Case "外国語活動の記録"
                        G_Manager.対象図形 = "外国語活動の記録"
                        G_Manager.対象フィールド = New String() {"知識・技能", "思考・判断・表現", "主体的に学習に取組む態度"}
                    Case "外国語活動の所見"
                        G_Manager.対象図形 = "外国語活動の記録"
                        G_Manager.対象フィールド = New String() {"評価"}
                    Case "総合所見"
                        G_Manager.対象図形 = "総合所見"
                        G_Manager.対象フィールド = Nothing
                    Case "交流級所見"
                        G_Manager.対象図形 = "交流級所見"
                        G_Manager.対象フィールド = Nothing
                    Case "学習のようす所見評価"
                        G_Manager.対象図形 = "教科別所見"
                        G_Manager.対象フィールド = Nothing
                    Case "学習所見"
                        G_Manager.対象図形 = "学習所見"
                        G_Manager.対象フィールド = Nothing
                    Case "道徳"
                        G_Manager.対象図形 = "道徳"
                        G_Manager.対象フィールド = Nothing
                End Select
        End Select

        ''特別活動の記録で9学級活動と1クラブのように、1つのモードに複数アイテムがある場合
        If entity Is Nothing OrElse entity.Visible = False Then

            If 図形名 = "予備項目" Then
                entity = G_Entities(G_Gakunen).FindLinkItem(学期, G_Manager.対象図形, G_Manager.対象連番)
            Else
                entity = G_Entities(G_Gakunen).FindLinkItem(学期, G_Manager.対象図形, G_Manager.対象フィールド, 対象教科)
                If entity IsNot Nothing Then
                    '' 複数リンクアイテム
                    If 図形名 = "特別活動の記録" OrElse 図形名 = "活動のようす" Then
                        '' 全ての項目を対象にする。
                        G_Manager.対象フィールド = New String() {"学級活動", "学級活動評価", "児童会活動", "児童会活動評価",
                                                              "クラブ活動", "クラブ活動評価", "学校行事", "学校行事評価", "活動のようす"}
                    End If
                End If
            End If
        End If

        If entity IsNot Nothing Then
            If 図形名 = "学習のようす所見評価" Then
                entity.SetAutoFontControl(_FontControls)
            Else
                ' 予備項目 passes its serial, so the flag applies to that slot only.
                If 図形名 = "予備項目" Then
                    entity.SetAutoFontControl(連番, _FontControl)
                Else
                    entity.SetAutoFontControl(_FontControl)
                End If

            End If

        End If

        If entity IsNot Nothing Then
            UpdateEntity(entity, False)
        End If

        ' Set even when no entity was found, so G_Manager stays in preview mode after every
        ' SetEntity call.
        G_Manager.Preview = True

        If entity IsNot Nothing AndAlso entity.Visible = True Then
            lblNoformat.Visible = False
            ' The panel is repositioned, resized and reassigned only when a different entity is
            ' shown. A RefreshView on the same entity keeps the current layout, but
            ' RaiseUpdatedEvent still runs each time.
            If pnlPreview.Entity1 IsNot entity Then
                pnlPreview.Location = New System.Drawing.Point(10, 10)
                pnlPreview.Size = New System.Drawing.Size(824, 240)

                pnlPreview.Entity1 = entity
                Call subSizeControl()
                Call subSizeControl()
                pnlPreview.Refresh()
            End If
            entity.RaiseUpdatedEvent()
        Else
            ' No visible entity: the panel is cleared and repainted, and the "no format" label is
            ' shown in its place.
            pnlPreview.Entity1 = Nothing
            pnlPreview.Refresh()
            lblNoformat.Visible = True
        End If

    End Sub

    Public Sub RefreshView()

        SetEntity()

    End Sub

    ''' <summary>
    ''' Sizes pnlSample to the form and centres pnlPreview inside it, allowing 18 more pixels for
    ''' each scroll bar shown. With no scroll bars, an 856x298 form gives pnlSample 848x264. The
    ''' 824x240 preview then sits at ((848-824)/2, (264-240)/2) = (12, 12).
    ''' </summary>
    Private Sub subSizeControl()

        ' With both scroll bars, pnlSample is just 24 pixels larger than the preview, which is
        ' pinned at (10, 10) instead of centred.
        If Me.HScroll AndAlso Me.VScroll Then
            pnlSample.Size = New Size(pnlPreview.Width + 24, pnlPreview.Height + 24)
            pnlPreview.Location = New Point(10, 10)
        ElseIf Me.HScroll Then
            pnlSample.Size = New Size(pnlPreview.Width + 24, Me.Height - 34 - 18)
            ' Only the vertical offset is centred here, and the horizontal margin stays 10. The
            ' ElseIf below does the reverse.
            pnlPreview.Location = New Point(10, CInt(clsUtil.ToRoundUp((pnlSample.Height - pnlPreview.Height) / 2, 0)))
        ElseIf Me.VScroll Then
            pnlSample.Size = New Size(Me.Width - 8 - 18, pnlPreview.Height + 24)
            pnlPreview.Location = New Point(CInt(clsUtil.ToRoundUp((pnlSample.Width - pnlPreview.Width) / 2, 0)), 10)
        Else
            pnlSample.Size = New Size(Me.Width - 8, Me.Height - 34)
            pnlPreview.Location = New Point(CInt(clsUtil.ToRoundUp((pnlSample.Width - pnlPreview.Width) / 2, 0)), CInt(clsUtil.ToRoundUp((pnlSample.Height - pnlPreview.Height) / 2, 0)))
        End If

    End Sub

    ''メニューの項目をクリックしても選択状態にならないための方策
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Win32 message numbers. WM_NCACTIVATE with WParam 1 makes Windows draw the caption as
        ' active.
        Const WM_ACTIVATEAPP As Integer = &H1C
        Const WM_NCACTIVATE As Integer = &H86

        Select Case m.Msg
            Case WM_NCACTIVATE
                ' Forcing WParam to 1 keeps the caption looking active even when this window loses
                ' focus, for example when a menu item elsewhere is clicked.
                m.WParam = New System.IntPtr(1)
            Case WM_ACTIVATEAPP
                ' An application-activation change is passed on as a non-client activation with
                ' its own WParam. The caption therefore follows whether the application, rather
                ' than this window, is active.
                m.Msg = WM_NCACTIVATE
        End Select

        MyBase.WndProc(m)
    End Sub


End Class
