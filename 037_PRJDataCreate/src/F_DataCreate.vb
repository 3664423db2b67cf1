' Builds grade data for the selected term system. Teacher, class, student and score lists are
' loaded from the original database, then a series of ZN lists each create rows and write them
' into a copied settings database. Both databases are changed inside their own transactions, so a
' failure rolls both back. One progress window, held in a field, is advanced directly during
' loading and through each ZN list's UpdateProgress event during the create and update phases. The
' term-system choice is also saved when the form is closed without running.
Imports ComClass
Imports ComTeacher
Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComShare.MS

Public Class F_DataCreate
    Inherits ComControl.ComHimaFormB

    ''' <summary>
    ''' Progress window shared by btnRun_Click and UpdateProgress. It is Nothing until a run starts,
    ''' so UpdateProgress may only be raised while a run is in progress.
    ''' </summary>
    Private _ProgressWindow As F_Progress = Nothing

    ''' <summary>
    ''' Maps the saved Gakisei value to a radio button: 0 selects rdbGaki3, 1 selects rdbGaki2 and 2
    ''' selects rdbGaki21. Any other value falls back to rdbGaki3, the same as 0.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Select Case G_TC.D_TC_INFO.Gakisei
            Case 0
                rdbGaki3.Checked = True
            Case 1
                rdbGaki2.Checked = True
            Case 2
                rdbGaki21.Checked = True
            Case Else
                rdbGaki3.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Attached to each ZN list's UpdateProgress event during a phase. Each raise advances the bar
    ''' by one step.
    ''' </summary>
    Public Sub UpdateProgress()
        _ProgressWindow.CountUp()
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        'プロジェクトのデフォルト設定データを常にコピーする
        If IO.File.Exists(Path.P_ManagementPass) = False Then
            ' Copies the template only when the management file is missing. An existing file is
            ' kept and reused, and File.Copy is called without overwrite.
            IO.File.Copy(Path.P_TemplatePass, Path.P_ManagementPass)
        End If

        '確認
        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.全校成績データ作成確認) = Windows.Forms.DialogResult.No Then
            ' Answering No returns before any connection is opened or the progress window is
            ' created.
            Return
        End If

        '-----------------------------------------------------------------------
        '処理の開始
        '-----------------------------------------------------------------------
        _ProgressWindow = New F_Progress
        _ProgressWindow.Comment = "準備中です。"
        ' 17 matches the number of CountUp calls made before the first ZN phase: sixteen during
        ' loading plus one after both transactions begin.
        _ProgressWindow.MaximumValue = 17
        _ProgressWindow.Show(Me)

        Try
            ' The outer Finally disconnects this connection and closes the progress window even
            ' when loading or writing throws.
            G_DB.Connect(Path.P_ORIGINALDB, False)
            _ProgressWindow.CountUp()

            '教師マスタを読み込む
            Dim L_TC_INFO = New LIST_TC_INFO(G_DB)
            _ProgressWindow.CountUp()

            '学級（転入、転出を含める）を読み込む
            Dim L_CL_INFO = New LIST_CL_INFO(G_DB, True)
            _ProgressWindow.CountUp()

            '児童マスタを読み込む
            Dim L_JD_MANAGEMENT = New LIST_JD_MANAGEMENT(G_DB)
            _ProgressWindow.CountUp()

            '得点情報
            Dim L_TOKUTEN_INFO As New LIST_JD_TANGEN_KANTEN
            _ProgressWindow.CountUp()
            '教科
            L_TOKUTEN_INFO.P_SY_SUBJECT = G_SY.L_SY_SUBJECT
            _ProgressWindow.CountUp()
            '学期
            L_TOKUTEN_INFO.P_SY_GAKI = G_SY.L_SY_GAKI
            _ProgressWindow.CountUp()
            '観点
            L_TOKUTEN_INFO.P_SY_KANTEN = G_SY.L_SY_KANTEN
            _ProgressWindow.CountUp()
            '使用テスト
            L_TOKUTEN_INFO.P_TC_SAIYO = New LIST_TC_SAIYO(G_DB, String.Empty, -1)
            _ProgressWindow.CountUp()
            '短冊テスト
            L_TOKUTEN_INFO.P_TC_TANGEN = New LIST_TC_TANGEN(G_DB, String.Empty, -1)
            _ProgressWindow.CountUp()
            '観点テスト
            L_TOKUTEN_INFO.P_TC_KANTEN = New LIST_TC_KANTEN(G_DB, String.Empty, -1)
            _ProgressWindow.CountUp()
            '使用観点テスト
            L_TOKUTEN_INFO.P_TC_SAIYOKANTEN = New LIST_TC_SAIYOKANTEN(G_DB, String.Empty, -1)
            _ProgressWindow.CountUp()
            '児童得点（短冊観点）
            L_TOKUTEN_INFO.P_JD_BASE = New LIST_JD_BASE(G_DB)
            _ProgressWindow.CountUp()
            '児童得点（短冊観点）付属情報
            L_TOKUTEN_INFO.P_JD_TEST = New LIST_JD_TEST(G_DB)
            _ProgressWindow.CountUp()
            '得点情報の読み込み
            L_TOKUTEN_INFO.SelectList()
            _ProgressWindow.CountUp()

            '点数補正の読み込み
            Dim L_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(G_DB, L_TOKUTEN_INFO.P_TC_SAIYO, L_TOKUTEN_INFO.P_TC_SAIYOKANTEN)
            _ProgressWindow.CountUp()

            'コピーされた設定DBを処理対象とする。
            Dim db As New ComLib.DB.clsDB
            ' Inner Try owns the second connection. Its Finally disconnects the copied database
            ' before the outer Finally disconnects G_DB.
            Try
                db.Connect(Path.P_ManagementPass, False)
                Dim L_ZN = New ComZenkou.ZN(db)

                'トランザクション
                G_DB.BeginTransaction()

                db.BeginTransaction()

                '処理開始
                _ProgressWindow.CountUp()

                ' Same mapping as OnLoad: rdbGaki3 gives 0, rdbGaki2 gives 1, and otherwise 2.
                Dim gakiSect As Integer
                If Me.rdbGaki3.Checked Then
                    gakiSect = 0
                ElseIf Me.rdbGaki2.Checked = True Then
                    gakiSect = 1
                Else
                    gakiSect = 2
                End If

                '全校_学級 の更新
                '-----------------------------------------------------------------------
                AddHandler L_ZN.L_ZN_CLASS.UpdateProgress, AddressOf UpdateProgress
                _ProgressWindow.Comment = "学級情報を作成中です。"
                ' Creation counts classes. With 12 classes the bar runs from 0 to 12 here, then is
                ' rescaled to however many ZN_CLASS rows were built.
                _ProgressWindow.MaximumValue = L_CL_INFO.LIST.Count
                L_ZN.L_ZN_CLASS.CreateData(L_CL_INFO, gakiSect)

                _ProgressWindow.Comment = "学級情報を更新中です。"
                _ProgressWindow.MaximumValue = L_ZN.L_ZN_CLASS.LIST.Count

                L_ZN.L_ZN_CLASS.updateM_CLASS()

                RemoveHandler L_ZN.L_ZN_CLASS.UpdateProgress, AddressOf UpdateProgress

                '全校_児童 の更新
                '-----------------------------------------------------------------------
                AddHandler L_ZN.L_ZN_JIDO.UpdateProgress, AddressOf UpdateProgress
                _ProgressWindow.Comment = "児童情報を更新中です。"
                _ProgressWindow.MaximumValue = L_TOKUTEN_INFO.P_JD_BASE.LIST.Count
                ' L_ZN_MANAGEMENT is passed in here and written only afterwards by
                ' updateD_MANAGEMENT, so that order must hold. It has no progress handler
                ' attached.
                L_ZN.L_ZN_JIDO.updateD_JIDO(L_TC_INFO, L_CL_INFO, L_TOKUTEN_INFO.P_JD_BASE, L_ZN.L_ZN_MANAGEMENT)

                L_ZN.L_ZN_MANAGEMENT.updateD_MANAGEMENT()

                RemoveHandler L_ZN.L_ZN_JIDO.UpdateProgress, AddressOf UpdateProgress

                '全校_児童_成績 の更新
                '-----------------------------------------------------------------------
                AddHandler L_ZN.L_ZN_JIDO_SEISEKI.UpdateProgress, AddressOf UpdateProgress
                _ProgressWindow.Comment = "児童別成績情報を作成中です。"
                _ProgressWindow.MaximumValue = L_TOKUTEN_INFO.P_JD_BASE.LIST.Count
                L_ZN.L_ZN_JIDO_SEISEKI.CreateSeisekiData(L_CL_INFO, L_TOKUTEN_INFO)

                _ProgressWindow.Comment = "児童別成績情報を更新中です。"
                _ProgressWindow.MaximumValue = L_ZN.L_ZN_JIDO_SEISEKI.LIST.Count

                L_ZN.L_ZN_JIDO_SEISEKI.updateD_JIDO_SEISEKI()

                RemoveHandler L_ZN.L_ZN_JIDO_SEISEKI.UpdateProgress, AddressOf UpdateProgress

                '全校_クラス_成績 の更新
                '-----------------------------------------------------------------------
                AddHandler L_ZN.L_ZN_CLASS_TANGEN.UpdateProgress, AddressOf UpdateProgress
                AddHandler L_ZN.L_ZN_CLASS_KANTEN.UpdateProgress, AddressOf UpdateProgress
                AddHandler L_ZN.L_ZN_CLASS_SEISEKI.UpdateProgress, AddressOf UpdateProgress

                _ProgressWindow.Comment = "クラス別成績情報を作成中です。"
                ' Three creators each walk the class list. For example, 12 classes give a maximum
                ' of 36.
                _ProgressWindow.MaximumValue = L_CL_INFO.LIST.Count * 3
                L_ZN.L_ZN_CLASS_TANGEN.CreateSeisekiData(L_CL_INFO, L_TOKUTEN_INFO)
                L_ZN.L_ZN_CLASS_KANTEN.CreateSeisekiData(L_CL_INFO, L_TOKUTEN_INFO)

                L_ZN.L_ZN_CLASS_SEISEKI.CreateSeisekiData(L_CL_INFO, L_TOKUTEN_INFO, L_TOKUTEN_HOJO)

                _ProgressWindow.Comment = "クラス別成績情報を更新中です。"
                ' Sum of the three lists because all three update calls report to the same bar.
                _ProgressWindow.MaximumValue = L_ZN.L_ZN_CLASS_TANGEN.LIST.Count + L_ZN.L_ZN_CLASS_KANTEN.LIST.Count + L_ZN.L_ZN_CLASS_SEISEKI.LIST.Count
                L_ZN.L_ZN_CLASS_TANGEN.updateD_CLASS_TANGEN()
                L_ZN.L_ZN_CLASS_KANTEN.updateD_CLASS_KANTEN()
                L_ZN.L_ZN_CLASS_SEISEKI.updateD_CLASS_SEISEKI()

                RemoveHandler L_ZN.L_ZN_CLASS_TANGEN.UpdateProgress, AddressOf UpdateProgress
                RemoveHandler L_ZN.L_ZN_CLASS_KANTEN.UpdateProgress, AddressOf UpdateProgress
                RemoveHandler L_ZN.L_ZN_CLASS_SEISEKI.UpdateProgress, AddressOf UpdateProgress

                '全校_学年_成績 の更新
                '-----------------------------------------------------------------------
                AddHandler L_ZN.L_ZN_NEN_SEISEKI.UpdateProgress, AddressOf UpdateProgress
                _ProgressWindow.Comment = "学年別成績情報を作成中です。"
                _ProgressWindow.MaximumValue = 7

                L_ZN.L_ZN_NEN_SEISEKI.CreateSeisekiData(L_CL_INFO, L_TOKUTEN_INFO)

                _ProgressWindow.Comment = "学年別成績情報を更新中です。"
                _ProgressWindow.MaximumValue = L_ZN.L_ZN_NEN_SEISEKI.LIST.Count

                L_ZN.L_ZN_NEN_SEISEKI.updateD_NEN_SEISEKI()
                RemoveHandler L_ZN.L_ZN_NEN_SEISEKI.UpdateProgress, AddressOf UpdateProgress

                ' For every student with a non-empty ManagementNo, copies it into NewManagementNo
                ' and writes the row to G_DB inside the open transaction. Students without one are
                ' left unchanged. This loop does not advance the bar.
                For Each jd As JD_BASE In L_TOKUTEN_INFO.P_JD_BASE.LIST
                    If String.IsNullOrEmpty(jd.ManagementNo) = False Then
                        jd.NewManagementNo = jd.ManagementNo
                        jd.UpdateData(G_DB)
                    End If
                Next

                '全校年度 の更新
                '-----------------------------------------------------------------------
                G_TC.D_TC_INFO.Gakisei = gakiSect
                G_TC.D_TC_INFO.updateM_SENSEI(G_DB)

                '-----------------------------------------------------------------------
                'コミットする
                G_DB.Commit()
                db.Commit()

            Catch ex As Exception
                ' Both transactions are rolled back and the exception is rethrown. The completion
                ' message and the OK result are therefore skipped, while both Finally blocks still
                ' disconnect and close the progress window.
                G_DB.RollBack()
                db.RollBack()
                Throw
            Finally
                db.DisConnect(True)
            End Try

        Finally
            G_DB.DisConnect(True)
            _ProgressWindow.Close()
            _ProgressWindow.Dispose()
        End Try

        '完了
        clsMsg.ShowMessage(Me, clsMsg.メッセージID.全校成績データ作成完了, "全校成績データの作成・更新")
        ' OK is reached only when both commits succeed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Handles the close button by saving the radio selection without creating any data. If no
    ''' button is checked, Gakisei keeps its previous value.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        If rdbGaki3.Checked Then
            G_TC.D_TC_INFO.Gakisei = 0
        Else
            If rdbGaki2.Checked Then
                G_TC.D_TC_INFO.Gakisei = 1
            Else
                If rdbGaki21.Checked Then
                    G_TC.D_TC_INFO.Gakisei = 2
                End If
            End If
        End If

        Try
            ' Connects with no arguments, unlike btnRun_Click, which connects explicitly to
            ' P_ORIGINALDB. The Finally disconnects whether or not the update succeeds.
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                '全校年度 の更新
                G_TC.D_TC_INFO.updateM_SENSEI(G_DB)

                G_DB.Commit()
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

        ' Cancel tells the caller that no data was created, even though the term system was saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Return True
    End Function


End Class
