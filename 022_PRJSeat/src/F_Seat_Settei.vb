' Lets the user choose a desk layout (three radio buttons) and a desk grid size (two combo boxes)
' for the class in ComShare.GL.clsGlobal.G_ClassId, and saves the choice through C_JD_ZASEKI
' inside a G_DB transaction. The caller must set SetC_CL and SetC_JD_ZASEKI before the form loads,
' because loading reads C_JD_ZASEKI and OK also reads C_CL. On load, ProcInit fills the combos,
' adds default records for classes that have none, and shows the current class's saved values. OK
' checks capacity, asks for confirmation when a change would clear seat data, saves, and leaves
' UpdMode and ClearFlg for the caller.
Imports ComDB.DBGlobal

Public Class F_Seat_Settei

#Region "変数"
    ''' <summary>
    ''' Stays -1 unless OK saves, which sets it to 1.
    ''' </summary>
    Private _UpdMode As Integer = -1
    ''' <summary>
    ''' Becomes True when OK saves a changed layout or size, or when ProcInit creates a default
    ''' record for the current class; once set, it is never reset to False.
    ''' </summary>
    Private _ClearFlg As Boolean = False

    Private C_CL As ComClass.CL = Nothing
    Private C_JD_ZASEKI As ComClass.LIST_JD_ZASEKI = Nothing
#End Region

#Region "プロパティ"
    Public Property SetC_CL() As ComClass.CL
        Get
            Return C_CL
        End Get
        Set(value As ComClass.CL)
            C_CL = value
        End Set
    End Property
    Public Property SetC_JD_ZASEKI() As ComClass.LIST_JD_ZASEKI
        Get
            Return C_JD_ZASEKI
        End Get
        Set(ByVal Value As ComClass.LIST_JD_ZASEKI)
            C_JD_ZASEKI = Value
        End Set
    End Property

    '呼び出し元画面に戻す値-------------------------------------------
    ReadOnly Property UpdMode() As String
        Get
            ' The Integer and Boolean fields are converted implicitly to String, for example "-1",
            ' "1", "True" or "False".
            Return _UpdMode
        End Get
    End Property
    ReadOnly Property ClearFlg() As String
        Get
            Return _ClearFlg
        End Get
    End Property
#End Region

#Region "フォームロード"
    '=========================================================
    '処 理 名：フォームロード
    '=========================================================
    Private Sub F_Seat_Settei_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            '初期ロード
            ProcInit()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "ボタン処理"
    '=========================================================
    '処 理 名：選択
    '=========================================================
    Protected Overrides Function OnOkButton() As Boolean

        Dim clJD_ZASEKI_DAT As ComClass.JD_ZASEKI
        Dim checkInt As Integer
        'クリアフラグデフォルトはfalse
        Dim updflg As Boolean = False
        '座席の数が変わった場合反映時にクラス情報が消えます
        'その場合M_Zasekiを取得します
        Dim l_Set_Class As List(Of ComClass.JD_BASE)


        checkInt = 0

        '確定
        checkInt = System.Int32.Parse(TukueKazu_T.SelectedItem.ToString()) * System.Int32.Parse(TukueKazu_Y.SelectedItem.ToString())
        ' Capacity is rows times columns, for example 7 × 6 = 42; if C_CL.L_JD_BASE.LIST holds 45
        ' entries, the message is shown and False keeps the dialog open with nothing saved.
        If checkInt < C_CL.L_JD_BASE.LIST.Count Then
            '登録する座席数が割当済座席数より少なかった場合チェック
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.情報_調整結果にデータがあります, Text)
            Return False

        End If

        '配置を変更しているか？
        clJD_ZASEKI_DAT = C_JD_ZASEKI.FindData(ComShare.GL.clsGlobal.G_ClassId)

        '配置を変更しているか？
        Select Case clJD_ZASEKI_DAT.Haiti
            ' Haiti codes 1, 2 and 3 correspond to TukueHaiti_S, _P and _T; updflg is set only
            ' when the saved code's button is not checked, and a code outside 1–3 leaves it
            ' unchanged.
            Case 1
                If TukueHaiti_S.Checked = True Then
                    Exit Select
                End If
                updflg = True
            Case 2
                If TukueHaiti_P.Checked = True Then
                    Exit Select
                End If
                updflg = True
            Case 3
                If TukueHaiti_T.Checked = True Then
                    Exit Select
                End If
                updflg = True
        End Select

        '座席の数が変わっていた場合
        If clJD_ZASEKI_DAT.TukueTate <> CInt(TukueKazu_T.SelectedItem) Then
            updflg = True
        End If

        ' A difference in either the row count or the column count counts as a change, just like a
        ' layout change.
        If clJD_ZASEKI_DAT.TukueYoko <> CInt(TukueKazu_Y.SelectedItem) Then
            updflg = True
        End If

        '確認のメッセージ
        l_Set_Class = C_CL.L_JD_BASE.FindListZaseki(ComShare.GL.clsGlobal.G_ClassId, 999)
        ' Confirmation is asked only when something changed and FindListZaseki with 999 returns at
        ' least one entry; answering No cancels before anything is saved.
        If updflg = True AndAlso l_Set_Class.Count > 0 Then
            Dim MsgID As Integer = ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.問合_変更すると座席指定データがクリアされます, "児童")
            If MsgID = DialogResult.No Then
                Return False
            End If
        End If

        ' Saving runs before the flags are set, so if ZasekiInfo_Torok throws, UpdMode and
        ' ClearFlg keep their previous values.
        ZasekiInfo_Torok()

        If updflg = True Then
            _ClearFlg = True
        End If
        _UpdMode = 1

        Return True

    End Function

    '=========================================================
    '処 理 名：閉じる
    '=========================================================
    Protected Overrides Function OnCloseButton() As Boolean

        Dim clJD_ZASEKI_DAT As New ComClass.JD_ZASEKI
        ' Assigning Nothing to a Boolean gives False, and nothing changes it afterwards, so this
        ' method returns False whenever it gets past the prompt.
        Dim updflg As Boolean = Nothing
        ' Uses the same comparison as OnOkButton, but only to decide whether to ask before
        ' discarding unsaved edits.
        Dim f3 As Boolean = False

        '配置を変更しているか？
        clJD_ZASEKI_DAT = C_JD_ZASEKI.FindData(ComShare.GL.clsGlobal.G_ClassId)

        '配置を変更しているか？
        If clJD_ZASEKI_DAT.Haiti = 1 Then
            If TukueHaiti_S.Checked = False Then
                f3 = True
            End If
        End If
        If clJD_ZASEKI_DAT.Haiti = 2 Then
            If TukueHaiti_P.Checked = False Then
                f3 = True
            End If
        End If
        If clJD_ZASEKI_DAT.Haiti = 3 Then
            If TukueHaiti_T.Checked = False Then
                f3 = True
            End If
        End If
        If clJD_ZASEKI_DAT.TukueTate <> TukueKazu_T.SelectedItem Then
            f3 = True
        End If
        If clJD_ZASEKI_DAT.TukueYoko <> TukueKazu_Y.SelectedItem Then
            f3 = True
        End If

        If f3 = True Then
            ' Answering No keeps the dialog open with its edits intact.
            If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.問合_破棄, Text) = DialogResult.No Then
                Return False
            End If
        End If

        Me.Close()

        Return updflg

    End Function

#End Region

#Region "初期表示処理"
    '=========================================================
    '処 理 名：初期表示処理
    '=========================================================
    Private Sub ProcInit()

        Try
            Dim clJD_ZASEKI_DAT As New ComClass.JD_ZASEKI

            'コンボボックス作成
            CreateComboBox()

            'クラス情報が存在しない場合新規追加
            Dim cnt As Integer
            Dim ClassDat As ComTeacher.TC_CLASS
            Dim class_id As String
            Try
                G_DB.Connect()
                Try
                    G_DB.BeginTransaction()

                    ' Each class in G_TC.L_TC_CLASS whose FindData result has an empty ClassId
                    ' gets default values (layout 2, 7 × 7 desks, KyoTak 2, KyotakuIti 2) and is
                    ' saved at once. All of these inserts share one transaction, so one failure
                    ' rolls back every insert and rethrows, and the connection is closed in
                    ' Finally either way.
                    For cnt = 0 To G_TC.L_TC_CLASS.LIST.Count - 1
                        ClassDat = G_TC.L_TC_CLASS.LIST(cnt)
                        class_id = ClassDat.ClassId
                        clJD_ZASEKI_DAT = C_JD_ZASEKI.FindData(class_id)

                        If clJD_ZASEKI_DAT.ClassId = String.Empty Then
                            clJD_ZASEKI_DAT.ClassId = class_id
                            clJD_ZASEKI_DAT.Haiti = 2
                            clJD_ZASEKI_DAT.TukueTate = 7
                            clJD_ZASEKI_DAT.TukueYoko = 7
                            clJD_ZASEKI_DAT.KyoTak = 2
                            clJD_ZASEKI_DAT.KyotakuIti = 2
                            C_JD_ZASEKI.SetData(clJD_ZASEKI_DAT)
                            Call C_JD_ZASEKI.updateM_ZASEKI()

                            ' If the current class was just created, ClearFlg is already True,
                            ' even if the user later closes without pressing OK.
                            If ComShare.GL.clsGlobal.G_ClassId = class_id Then
                                _ClearFlg = True
                            End If

                        End If
                    Next

                    G_DB.Commit()
                Catch ex As Exception
                    G_DB.RollBack()
                    Throw
                End Try
            Finally
                G_DB.DisConnect(True)
            End Try

            '配置画面の現状をセット
            clJD_ZASEKI_DAT = C_JD_ZASEKI.FindData(ComShare.GL.clsGlobal.G_ClassId)

            '配置
            Select Case clJD_ZASEKI_DAT.Haiti
                Case 1
                    TukueHaiti_S.Checked = True
                Case 2
                    TukueHaiti_P.Checked = True
                Case 3
                    TukueHaiti_T.Checked = True
            End Select

            TukueKazu_T.SelectedItem = clJD_ZASEKI_DAT.TukueTate
            TukueKazu_Y.SelectedItem = clJD_ZASEKI_DAT.TukueYoko

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Method"
    Private Sub CreateComboBox()
        '=========================================================
        '機能：机の数コンボボックスを作成する
        '戻値：なし
        '=========================================================
        Dim Row As Integer
        ' Row choices run from 1 to 7 and column choices from 6 to 8, and both combos start with
        ' the text 7, which lies inside both ranges.
        Const ConCount As Integer = 1
        Const ConMax As Integer = 7
        Dim Yoko As Integer
        Const YConCount As Integer = 6
        Const YConMax As Integer = 8

        Try
            '列
            For Row = ConCount To ConMax
                TukueKazu_T.Items.Add(Row)
            Next
            TukueKazu_T.Text = ConMax

            '行
            For Yoko = YConCount To YConMax
                TukueKazu_Y.Items.Add(Yoko)
            Next
            TukueKazu_Y.Text = ConMax

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Turns the checked radio button into code 1, 2 or 3; if none is checked, haito stays 0. It
    ''' then overwrites the current class's record with that code and the two combo values, and
    ''' saves it in its own transaction, rolling back and rethrowing on failure.
    ''' </summary>
    Private Sub ZasekiInfo_Torok()

        Dim haito As Integer

        If TukueHaiti_S.Checked = True Then
            haito = 1
        ElseIf TukueHaiti_P.Checked = True Then
            haito = 2
        ElseIf TukueHaiti_T.Checked = True Then
            haito = 3
        End If

        'データベースへ登録
        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                Dim class_dat As ComClass.JD_ZASEKI
                class_dat = C_JD_ZASEKI.FindData(ComShare.GL.clsGlobal.G_ClassId)

                '値の設定
                class_dat.Haiti = haito
                ' Parsing the item's text works because the combo items are the Integers added in
                ' CreateComboBox.
                class_dat.TukueTate = Integer.Parse(TukueKazu_T.SelectedItem.ToString())
                class_dat.TukueYoko = Integer.Parse(TukueKazu_Y.SelectedItem.ToString())

                'セット
                C_JD_ZASEKI.SetData(class_dat)
                Call C_JD_ZASEKI.updateM_ZASEKI()
                G_DB.Commit()
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

    End Sub
#End Region

End Class
