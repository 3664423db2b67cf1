Imports ComShare.GL

''' <summary>
''' クラウドデータ読込確認（一覧表示し、OKで評価・所見を書き込む）
''' </summary>
Public Class F_Read

    ''' <summary>学年</summary>
    Public _Nen As Integer
    ''' <summary>学級ID</summary>
    Public _ClassId As String = String.Empty
    ''' <summary>読み込んだJSONデータ</summary>
    Public _JsonRead As JsonRead

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ファイルの行を一覧に表示する
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        MyBase.ModuleInitialize()
        ' With no JSON loaded, the grid is left empty.
        If _JsonRead Is Nothing Then Exit Sub
        If _JsonRead.D_AYUMI_HYOKA IsNot Nothing Then
            For Each h In _JsonRead.D_AYUMI_HYOKA
                ' The columns are term, student number, name, viewpoint text and value. The two
                ' display texts are joined by a space and trimmed, so "知識・技能" with an empty second
                ' text shows as "知識・技能" with no trailing space.
                dgvList.Rows.Add(h.evaluation_term, h.student_number, h.student_name, (h.evaluation_entry_display_1 & " " & h.evaluation_entry_display_2).Trim, h.evaluation_value)
            Next
        End If
        If _JsonRead.D_AYUMI_JIDO IsNot Nothing Then
            For Each j In _JsonRead.D_AYUMI_JIDO
                ' Findings rows reuse the viewpoint column with a fixed label, so both kinds share
                ' one list.
                dgvList.Rows.Add(j.overall_findings_term, j.student_number, j.student_name, "総合所見", j.overall_findings_content)
            Next
        End If
    End Sub

    ''' <summary>
    ''' OK：児童を出席番号で、教科をコードで、観点を表示文言で照合して評価と所見を書き込む
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        Try
            ComDB.DBGlobal.G_DB.Connect()
            ' CL loads the class's children and the evaluation and findings lists used below. The
            ' connection opened above must be live for it.
            Dim CL As New ComClass.CL(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, Nothing, clsGlobal.G_TeacherId, _ClassId, ComShare.CS.clsCst.メニューNO.メニューNO_ひまわり先生クラウドデータ連携)
            ' L_YOSU holds the viewpoint names and items for the teacher's format and this grade.
            ' It is used to turn the file's display texts into a KantenCd.
            Dim L_YOSU As New ComTeacher.LIST_TC_GAKUSYU_YOSU_SAVE(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_TC.L_TC_SYOSIKI.FindData(clsGlobal.G_TeacherId).SyoshikiMei, _Nen)

            '児童の対応表（出席番号→JidoId）
            Dim JidoMap As New List(Of JidoIdMap)
            For Each jd In CL.L_JD_BASE.LIST
                JidoMap.Add(New JidoIdMap With {.student_number = jd.SyusekiNo, .student_name = jd.Name, .JidoId = jd.JidoId})
            Next

            If _JsonRead.D_AYUMI_HYOKA IsNot Nothing Then
                For Each h In _JsonRead.D_AYUMI_HYOKA
                    ' Children are matched by student number alone, and the name is not compared.
                    ' Rows with no matching child or no term are skipped.
                    Dim jm = JidoMap.Find(Function(x) x.student_number = h.student_number)
                    If jm Is Nothing OrElse h.evaluation_term Is Nothing Then Continue For
                    '教科の対応（コード）
                    Dim sm As New SubjectCdMap With {.evaluation_entry_subject_code = h.evaluation_entry_subject_code, .SubjectCd = CInt(h.evaluation_entry_subject_code.GetValueOrDefault)}
                    '観点の対応（表示文言1・2）
                    Dim km As KantenCdMap = Nothing
                    ' A null subject code becomes 0. The first row whose trimmed viewpoint name
                    ' and item equal the trimmed display texts wins. VB Trim turns Nothing into
                    ' "", so a missing display text matches an empty item.
                    For Each y In L_YOSU.FindList(-1, sm.SubjectCd)
                        If Trim(y.KantenNm) = Trim(h.evaluation_entry_display_1) AndAlso Trim(y.Komoku) = Trim(h.evaluation_entry_display_2) Then
                            km = New KantenCdMap With {.evaluation_entry_subject_code = h.evaluation_entry_subject_code, .evaluation_entry_display_1 = h.evaluation_entry_display_1, .evaluation_entry_display_2 = h.evaluation_entry_display_2, .KantenCd = y.KantenCd}
                            Exit For
                        End If
                    Next
                    ' A row whose texts match no viewpoint is dropped without notice.
                    If km Is Nothing Then Continue For

                    Dim dat As ComClass.JD_AYUMI_HYOKA = CL.L_JD_AYUMI_HYOKA.FindData(jm.JidoId, h.evaluation_term.Value, sm.SubjectCd, km.KantenCd)
                    ' An empty JidoId on the returned record is how a missing record is detected.
                    ' A new record is made only when the value is non-empty, and AddFlg = 1 marks
                    ' it for insertion.
                    If String.IsNullOrEmpty(dat.JidoId) Then
                        If String.IsNullOrEmpty(h.evaluation_value) Then Continue For
                        dat.JidoId = jm.JidoId
                        dat.Gaki = h.evaluation_term.Value
                        dat.SubjectCd = sm.SubjectCd
                        dat.KantenCd = km.KantenCd
                        dat.AddFlg = 1
                    ElseIf dat.KakuteiFlg = 1 Then
                        Continue For
                    End If
                    ' For an existing record, a null value becomes "", so the import can clear an
                    ' evaluation.
                    dat.Hyoka = If(h.evaluation_value, String.Empty)
                    CL.L_JD_AYUMI_HYOKA.SetData(dat)
                Next
                ' SetData buffers the changes, and they are written in one update after the loop.
                CL.L_JD_AYUMI_HYOKA.updateD_AYUMI_HYOKA()
            End If

            If _JsonRead.D_AYUMI_JIDO IsNot Nothing Then
                For Each j In _JsonRead.D_AYUMI_JIDO
                    Dim jm = JidoMap.Find(Function(x) x.student_number = j.student_number)
                    If jm Is Nothing OrElse j.overall_findings_term Is Nothing Then Continue For
                    Dim dat As ComClass.JD_AYUMI_JIDO = CL.L_JD_AYUMI_JIDO.FindData(jm.JidoId, j.overall_findings_term.Value)
                    ' Findings have no confirmed check, so any existing findings for the child and
                    ' term are overwritten, even by empty content.
                    If String.IsNullOrEmpty(dat.JidoId) Then
                        If String.IsNullOrEmpty(j.overall_findings_content) Then Continue For
                        dat.JidoId = jm.JidoId
                        dat.Gaki = j.overall_findings_term.Value
                        dat.AddFlg = 1
                    End If
                    dat.Syoken = If(j.overall_findings_content, String.Empty)
                    CL.L_JD_AYUMI_JIDO.SetData(dat)
                Next
                CL.L_JD_AYUMI_JIDO.updateD_AYUMI_JIDO()
            End If
        Finally
            ' The connection is closed even if a write throws. The exception still propagates, so
            ' True is returned only after all writes finish.
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
        Return True
    End Function

End Class
