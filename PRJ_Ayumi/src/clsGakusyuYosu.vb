Imports ComClass
Imports ComShare
Imports ComShare.GL

''' <summary>
''' 学習の様子（観点別評価・評定）の貼り付けと評定の自動設定。
''' 評価・評定の編集（018）などから呼ばれ、貼り付けの画面を出して C_CL の指導要録の評価・評定へ写す。
''' 保存は呼び出し側の画面が閉じる時に行う。
''' </summary>
Public Class clsGakusyuYosu

#Region "プロパティ"
    ''' <summary>データベース</summary>
    Public Property C_DB As ComLib.DB.clsDB
    ''' <summary>システムマスタ</summary>
    Public Property C_SY As ComSys.SY
    ''' <summary>先生データ</summary>
    Public Property C_TC As ComTeacher.TC
    ''' <summary>先生の学年データ</summary>
    Public Property C_TCN As ComTeacher.TCN
    ''' <summary>学級データ</summary>
    Public Property C_CL As ComClass.CL
    ''' <summary>選択中の児童ID</summary>
    Public Property JidoId As String = String.Empty
    ''' <summary>True：テスト＋補助簿の評価を、False：テストの評価を貼り付ける</summary>
    Public Property HojoHyokaFlg As Boolean = False
    ''' <summary>評定を観点別評価から自動で付けるか</summary>
    Public Property HyoteiAutoFlg As Boolean = False
    ''' <summary>学期の貼り付け画面の起動モード</summary>
    Public Property PasteExecMode As F_AyumiPaste1.起動モード = F_AyumiPaste1.起動モード.H1H4より呼び出される画面貼付
    ''' <summary>年間の貼り付け画面の起動モード</summary>
    Public Property NenkanPasteExecMode As F_AyumiPasteNenkan.起動モード = F_AyumiPasteNenkan.起動モード.H1H4より呼び出される画面貼付
    ''' <summary>通知表の貼り付け画面の起動モード</summary>
    Public Property AyumiPasteExecMode As F_AyumiPaste3.起動モード = F_AyumiPaste3.起動モード.H1H4より呼び出される画面貼付
#End Region

#Region "評定の自動設定"
    ''' <summary>
    ''' 評定の自動設定フラグを揃える（学級を読んだ後に呼ぶ）。
    ''' 学期ごとに、どれかの教科が自動（AutoFlg=1）なら、設定の無い教科の行もその学期の設定で作る。
    ''' HyoteiAutoFlg は今の学期の設定になる。
    ''' </summary>
    Public Sub CalcHyoteiAutoFlg()
        ' Exits with no change when the teacher's grade data or its grade-setting list is not
        ' loaded, so HyoteiAutoFlg then keeps whatever value it had before.
        If C_TCN Is Nothing OrElse C_TCN.L_TC_SIDO_HYOTEI Is Nothing Then Exit Sub
        ' GakiList gives the terms of the teacher's term system plus 9 for the whole year, so the
        ' year row is handled like any other term.
        For Each Gaki As Integer In GakiList()
            ' FindList(Gaki) returns the rows of every subject for that term, and a term counts as
            ' automatic as soon as any one subject has AutoFlg = 1.
            Dim auto As Boolean = C_TCN.L_TC_SIDO_HYOTEI.FindList(Gaki).Any(Function(h) h.AutoFlg = 1)
            ' blnOverwrite is False, so only subjects with no row yet get a new row with AutoFlg
            ' 1, and subjects already set to 0 stay manual; terms where no subject is automatic
            ' get no new rows at all.
            If auto Then SetAutoFlg(C_TCN, Gaki, True, False)
        Next
        ' Read after the loop, so rows added above are counted. The flag follows the current term
        ' G_Gaki only, and PasteHyoka uses it even when it pastes into term 9.
        Me.HyoteiAutoFlg = C_TCN.L_TC_SIDO_HYOTEI.FindList(clsGlobal.G_Gaki).Any(Function(h) h.AutoFlg = 1)
    End Sub

    ''' <summary>
    ''' 学期 Gaki の使用教科すべての評定自動フラグを設定する（blnOverwrite=False なら設定の無い教科だけ）
    ''' </summary>
    Friend Shared Sub SetAutoFlg(ByVal TCN As ComTeacher.TCN, ByVal Gaki As Integer, ByVal Auto As Boolean, ByVal blnOverwrite As Boolean)
        ' Shared, so it reads the global system master rather than the C_SY property, and it skips
        ' subjects that CheckUseSubject rejects for grade G_Nen.
        For Each Subject As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST
            If Not clsUtil.CheckUseSubject(clsGlobal.G_Nen, Subject.SubjectCd) Then Continue For
            ' Existence is taken from FindList, because the record that FindData returns below is
            ' filled in and written either way.
            Dim exists As Boolean = TCN.L_TC_SIDO_HYOTEI.FindList(Gaki, Subject.SubjectCd).Count > 0
            If exists AndAlso Not blnOverwrite Then Continue For
            Dim h As ComTeacher.TC_SIDO_HYOTEI = TCN.L_TC_SIDO_HYOTEI.FindData(Gaki, Subject.SubjectCd)
            ' An existing row that already holds the wanted value is left alone, so SetData is
            ' only called for real changes.
            If exists AndAlso h.AutoFlg = If(Auto, 1, 0) Then Continue For
            ' The keys are set from the globals and the loop values before SetData, so a row
            ' created for a subject that had none is stored with complete keys.
            h.TeacherId = clsGlobal.G_TeacherId
            h.Nen = clsGlobal.G_Nen
            h.Gaki = Gaki
            h.SubjectCd = Subject.SubjectCd
            h.AutoFlg = If(Auto, 1, 0)
            TCN.L_TC_SIDO_HYOTEI.SetData(h)
        Next
    End Sub

    ''' <summary>学期制の学期（学年 = 9 を含む）</summary>
    Friend Shared Function GakiList() As List(Of Integer)
        ' Built in the order the system master gives for the teacher's term system. For example,
        ' terms 1, 2 and 3 give {1, 2, 3, 9}.
        Dim lst As New List(Of Integer)
        For Each g As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
            lst.Add(g.Gaki)
        Next
        ' 9 is appended only when the master list does not already hold it, so it never appears
        ' twice.
        If Not lst.Contains(9) Then lst.Add(9)
        Return lst
    End Function
#End Region

#Region "貼り付け"
    ''' <summary>
    ''' 「テスト・補助簿の評価の貼り付け」（学期）。画面で児童の範囲を選び、OK なら今の学期の評価を写す。
    ''' </summary>
    Public Function ProcPasteHyoka(ByVal owner As IWin32Window) As DialogResult
        ' The Using block disposes the dialog after its result and the 全児童 choice have been read.
        Using frm As New F_AyumiPaste1
            frm.ExecMode = Me.PasteExecMode
            frm.HojoHyokaFlg = Me.HojoHyokaFlg
            Dim dr As DialogResult = frm.ShowDialog(owner)
            ' Copies only on OK. 全児童 decides between the whole class and the single child in
            ' JidoId, and the term is always the current G_Gaki.
            If dr = DialogResult.OK Then PasteHyoka(clsGlobal.G_Gaki, frm.全児童)
            Return dr
        End Using
    End Function

    ''' <summary>
    ''' 「テスト・補助簿の評価の貼り付け」（年間 = 学期 9）。1年間のテスト・補助簿から評価を写す。
    ''' </summary>
    Public Function ProcPasteNenkanHyoka(ByVal owner As IWin32Window) As DialogResult
        Using frm As New F_AyumiPasteNenkan
            frm.ExecMode = Me.NenkanPasteExecMode
            frm.HojoHyokaFlg = Me.HojoHyokaFlg
            Dim dr As DialogResult = frm.ShowDialog(owner)
            ' The yearly paste always writes into term 9, whatever the current term is.
            If dr = DialogResult.OK Then PasteHyoka(9, frm.全児童)
            Return dr
        End Using
    End Function

    ''' <summary>
    ''' 「通知表の評価評定を貼り付け」。通知表（D_AYUMI_HYOKA／D_AYUMI_HYOTEI）の今の学期の評価と評定を写す。
    ''' </summary>
    Public Function ProcPasteAyumiHyoka(ByVal owner As IWin32Window) As DialogResult
        ' HojoHyokaFlg is not handed to this dialog, because PasteAyumiHyoka reads only the
        ' report-card tables.
        Using frm As New F_AyumiPaste3
            frm.ExecMode = Me.AyumiPasteExecMode
            Dim dr As DialogResult = frm.ShowDialog(owner)
            If dr = DialogResult.OK Then PasteAyumiHyoka(clsGlobal.G_Gaki, frm.全児童)
            Return dr
        End Using
    End Function

    ''' <summary>対象の児童（全児童か JidoId の児童）</summary>
    Private Function TargetJido(ByVal blnAll As Boolean) As List(Of String)
        ' The whole class is every child of G_ClassId. Otherwise the list holds only JidoId, which
        ' is a single empty id when none was set.
        If blnAll Then Return C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId).Select(Function(j) j.JidoId).ToList
        Return New List(Of String) From {Me.JidoId}
    End Function

    ''' <summary>
    ''' テスト（HojoHyokaFlg ならテスト＋補助簿）の評価を、学期 Gaki の指導要録の観点別評価へ写す。
    ''' 態度の観点は補助簿の評価。評価の無い観点はそのまま。自動評定なら評定も付け直す。
    ''' </summary>
    Friend Sub PasteHyoka(ByVal Gaki As Integer, ByVal blnAll As Boolean)
        ' Works per child, then per subject, so the grade can be recalculated for each child and
        ' subject right after its evaluations are written.
        For Each id As String In TargetJido(blnAll)
            ' Unlike SetAutoFlg, subjects here are not filtered by CheckUseSubject.
            For Each Subject As ComSys.SY_SUBJECT In C_SY.L_SY_SUBJECT.LIST
                Dim changed As Boolean = False
                For Each Kanten As ComSys.SY_KANTEN In C_SY.L_SY_KANTEN.GetKantenRyoiki(Subject.SubjectCd, False)
                    Dim v As String
                    ' With HojoHyokaFlg, the combined test and hojobo value is used for every
                    ' viewpoint, including the attitude one.
                    If Me.HojoHyokaFlg Then
                        v = C_CL.L_JD_TOKUTEN_HOJO.GetTestHojoboHyoka(Gaki, id, Subject.SubjectCd, Kanten.KantenCd)
                    ElseIf Kanten.Is態度 Then
                        v = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(Gaki, id, Subject.SubjectCd, Kanten.KantenCd).Hyoka
                    Else
                        v = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, id, Gaki, Subject.SubjectCd, Kanten.KantenCd, False).Hyoka
                    End If
                    ' A missing or empty value leaves the stored evaluation as it is instead of
                    ' clearing it.
                    If String.IsNullOrEmpty(v) Then Continue For
                    SetSidoHyoka(id, Gaki, Subject.SubjectCd, Kanten.KantenCd, v)
                    changed = True
                Next
                ' The grade is recalculated only when at least one viewpoint was written and the
                ' automatic flag is on, so the grades of untouched subjects are kept.
                If changed AndAlso Me.HyoteiAutoFlg Then C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(C_TCN, C_CL, id, Gaki, Subject.SubjectCd)
            Next
        Next
    End Sub

    ''' <summary>
    ''' 通知表の学期 Gaki の観点別評価と評定を指導要録へ写す。評定を写した教科は、その評定が残るよう自動評定を外す。
    ''' </summary>
    Friend Sub PasteAyumiHyoka(ByVal Gaki As Integer, ByVal blnAll As Boolean)
        ' Subjects form the outer loop so that hyoteiPasted can gather over all children of one
        ' subject before the teacher's flag is decided.
        Dim ids As List(Of String) = TargetJido(blnAll)
        For Each Subject As ComSys.SY_SUBJECT In C_SY.L_SY_SUBJECT.LIST
            Dim hyoteiPasted As Boolean = False
            For Each id As String In ids
                For Each Kanten As ComSys.SY_KANTEN In C_SY.L_SY_KANTEN.GetKantenRyoiki(Subject.SubjectCd, False)
                    Dim a As JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(id, Gaki, Subject.SubjectCd, Kanten.KantenCd)
                    If a Is Nothing OrElse String.IsNullOrEmpty(a.Hyoka) Then Continue For
                    SetSidoHyoka(id, Gaki, Subject.SubjectCd, Kanten.KantenCd, a.Hyoka)
                Next
                Dim t As JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(id, Gaki, Subject.SubjectCd)
                ' A grade of 0 or below counts as not entered. Continue skips only that child's
                ' grade, and its viewpoints have already been copied above.
                If t Is Nothing OrElse t.Hyotei <= 0 Then Continue For
                Dim s As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(id, Gaki, Subject.SubjectCd)
                ' The keys are filled in so a grade row that did not exist yet is stored complete.
                s.JidoId = id
                s.Gaki = Gaki
                s.SubjectCd = Subject.SubjectCd
                s.Hyotei = t.Hyotei
                C_CL.L_JD_SIDO_HYOTEI.SetData(s)
                hyoteiPasted = True
            Next
            ' If any child's grade was copied, automatic grading for this term and subject is
            ' turned off for the whole subject, so a later recalculation in PasteHyoka cannot
            ' overwrite the pasted grades.
            If hyoteiPasted Then
                Dim h As ComTeacher.TC_SIDO_HYOTEI = C_TCN.L_TC_SIDO_HYOTEI.FindData(Gaki, Subject.SubjectCd)
                ' The flag is written only when it is currently 1, so an already manual setting is
                ' not stored again.
                If h.AutoFlg = 1 Then
                    h.AutoFlg = 0
                    C_TCN.L_TC_SIDO_HYOTEI.SetData(h)
                End If
            End If
        Next
    End Sub

    ''' <summary>指導要録の観点別評価を1件入れる（観点は親の観点コードで持つ）</summary>
    Private Sub SetSidoHyoka(ByVal id As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer, ByVal Hyoka As String)
        ' Evaluations are keyed by the parent viewpoint code, so child viewpoints that share a
        ' parent write to the same key in the loop order of the caller.
        Dim cd As Integer = clsUtil.GetPKanten(KantenCd)
        Dim e As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(id, Gaki, SubjectCd, cd)
        e.JidoId = id
        e.Gaki = Gaki
        e.SubjectCd = SubjectCd
        e.KantenCd = cd
        e.Hyoka = Hyoka
        C_CL.L_JD_SIDO_HYOKA.SetData(e)
    End Sub
#End Region

End Class
