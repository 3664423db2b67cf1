Imports ComClass
Imports ComShare
Imports ComShare.GL
Imports FarPoint.Win.Spread

''' <summary>
''' 一覧表入力：学級の全児童の、今の学期の観点別評価と評定を一覧で入力する。
''' OK で C_CL に入れて D_SIDO_HYOKA・D_SIDO_HYOTEI に保存する。
''' </summary>
Public Class F_AyumiL
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>起動モード</summary>
    Public Enum 起動モード
        H1H4より呼び出される画面貼付 = 0
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.H1H4より呼び出される画面貼付
    Public Property C_TCN As ComTeacher.TCN
    Public Property C_CL As ComClass.CL

    Friend WithEvents FpSpread1 As ComSpread.ComSpread

    ''' <summary>タイトル行の数（教科名・観点名）</summary>
    Friend Const ROW_DATA As Integer = 2
    ''' <summary>最初の入力列（0 番号、1 氏名）</summary>
    Friend Const COL_DATA As Integer = 2
    ''' <summary>評定の列の観点コード</summary>
    Friend Const KANTEN_HYOTEI As Integer = -1

    ''' <summary>入力列の教科と観点（評定は KANTEN_HYOTEI）</summary>
    Private ReadOnly _Cols As New List(Of KeyValuePair(Of Integer, Integer))
    ''' <summary>行の児童</summary>
    Private ReadOnly _Jido As New List(Of String)
    ''' <summary>
    ''' Read once in ModuleInitialize; it decides both whether grade cells are locked and whether OK
    ''' recalculates them.
    ''' </summary>
    Private _AutoFlg As Boolean

    Public Sub New()
        MyBase.New()
        Me.TitleString = "一覧表入力"
        Me.ClientSize = New Size(1100, 650)
        Me.btnOK.Caption = "保存して閉じる"
        Me.btnOK.Location = New Point(780, 16)
        Me.btnClose.Location = New Point(930, 16)
        FpSpread1 = New ComSpread.ComSpread With {.Name = "FpSpread1", .Location = New Point(4, 44), .Size = New Size(1092, 540)}
        ' A sheet is added here so that ActiveSheet has a sheet when ModuleInitialize lays it out.
        FpSpread1.Sheets.Add(New SheetView())
        Me.Controls.Add(FpSpread1)
    End Sub

    Protected Overrides Sub ModuleInitialize()
        Me.TitleString = "一覧表入力（" & GakiName() & "）"
        ' One flag covers every subject: if any subject for the current term has AutoFlg 1, all
        ' grade columns are treated as automatic.
        _AutoFlg = C_TCN.L_TC_SIDO_HYOTEI.FindList(clsGlobal.G_Gaki).Any(Function(h) h.AutoFlg = 1)
        _Cols.Clear()
        _Jido.Clear()
        For Each Subject As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST
            If Not clsUtil.CheckUseSubject(clsGlobal.G_Nen, Subject.SubjectCd) Then Continue For
            Dim kantens = ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(Subject.SubjectCd, False)
            ' A subject with no viewpoints gets no columns at all, not even a grade column.
            If kantens.Count = 0 Then Continue For
            For Each k As ComSys.SY_KANTEN In kantens
                _Cols.Add(New KeyValuePair(Of Integer, Integer)(Subject.SubjectCd, k.KantenCd))
            Next
            ' The grade column follows the subject's viewpoints; for example, a subject with 3
            ' viewpoints takes 4 columns, the last with code -1.
            _Cols.Add(New KeyValuePair(Of Integer, Integer)(Subject.SubjectCd, KANTEN_HYOTEI))
        Next
        For Each j As JD_BASE In C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
            _Jido.Add(j.JidoId)
        Next

        Dim sh As SheetView = FpSpread1.ActiveSheet
        sh.ColumnHeaderVisible = False
        sh.RowHeaderVisible = False
        ' For example, 30 pupils and two subjects with 3 viewpoints each give 2 + 30 = 32 rows and
        ' 2 + 8 = 10 columns.
        sh.RowCount = ROW_DATA + _Jido.Count
        sh.ColumnCount = COL_DATA + _Cols.Count
        sh.FrozenRowCount = ROW_DATA
        sh.FrozenColumnCount = COL_DATA
        sh.Columns(0).Width = 30
        sh.Columns(1).Width = 110
        sh.Cells(1, 0).Value = "番号"
        sh.Cells(1, 1).Value = "氏名"
        For c As Integer = 0 To _Cols.Count - 1
            Dim col As Integer = COL_DATA + c
            sh.Columns(col).Width = 36
            Dim cd As Integer = _Cols(c).Key
            ' A subject's columns are added together, so they are contiguous; its name goes only
            ' on the first one, spanning all columns with that code.
            If c = 0 OrElse _Cols(c - 1).Key <> cd Then
                sh.Cells(0, col).Value = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST.First(Function(s) s.SubjectCd = cd).SubjectNm
                sh.Cells(0, col).ColumnSpan = _Cols.Where(Function(p) p.Key = cd).Count
            End If
            sh.Cells(1, col).Value = If(_Cols(c).Value = KANTEN_HYOTEI, "評定", ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(cd, _Cols(c).Value).KantenRkNm)
        Next
        For r As Integer = 0 To _Jido.Count - 1
            Dim j As JD_BASE = C_CL.L_JD_BASE.FindData(_Jido(r))
            sh.Cells(ROW_DATA + r, 0).Value = j.MeiboNo
            sh.Cells(ROW_DATA + r, 1).Value = j.Name
            For c As Integer = 0 To _Cols.Count - 1
                Dim cell = sh.Cells(ROW_DATA + r, COL_DATA + c)
                If _Cols(c).Value = KANTEN_HYOTEI Then
                    Dim t As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(_Jido(r), clsGlobal.G_Gaki, _Cols(c).Key)
                    ' A grade of 0 or less is shown as a blank cell.
                    cell.Value = If(t.Hyotei > 0, t.Hyotei.ToString, String.Empty)
                    ' When grades are automatic, the grade cells are locked and greyed, because OK
                    ' recalculates them anyway.
                    cell.Locked = _AutoFlg
                    cell.BackColor = If(_AutoFlg, Color.FromArgb(225, 225, 225), Color.White)
                Else
                    ' The column keeps the viewpoint code; GetPKanten converts it the same way
                    ' here and in OnOkButton, so reading and writing use the same key.
                    cell.Value = C_CL.L_JD_SIDO_HYOKA.FindData(_Jido(r), clsGlobal.G_Gaki, _Cols(c).Key, clsUtil.GetPKanten(_Cols(c).Value)).Hyoka
                    cell.Locked = False
                End If
                cell.HorizontalAlignment = CellHorizontalAlignment.Center
            Next
            ' The number and name columns of each pupil row cannot be edited.
            sh.Cells(ROW_DATA + r, 0, ROW_DATA + r, 1).Locked = True
        Next
        ' The two title rows are locked and coloured across the full width.
        sh.Cells(0, 0, ROW_DATA - 1, sh.ColumnCount - 1).Locked = True
        sh.Cells(0, 0, ROW_DATA - 1, sh.ColumnCount - 1).BackColor = Color.FromArgb(245, 240, 220)
        sh.Cells(0, 0, ROW_DATA - 1, sh.ColumnCount - 1).HorizontalAlignment = CellHorizontalAlignment.Center
    End Sub

    Private Shared Function GakiName() As String
        If clsGlobal.G_Gaki = 9 Then Return "年間"
        Dim g = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei).FirstOrDefault(Function(x) x.Gaki = clsGlobal.G_Gaki)
        ' Falls back to the number with 学期 when the term is not found, e.g. term 2 gives 2学期.
        Return If(g Is Nothing, clsGlobal.G_Gaki & "学期", g.NmGaki)
    End Function

    ''' <summary>入力された評価（A/B/C、1→C・3→A）。それ以外は空</summary>
    Friend Shared Function NormHyoka(ByVal v As String) As String
        ' Narrow turns full-width input into half-width, so ｂ with a trailing space becomes B;
        ' Nothing is treated as empty.
        Dim s As String = StrConv(If(v, String.Empty), VbStrConv.Narrow).Trim.ToUpper
        Select Case s
            Case "A", "B", "C" : Return s
            Case "1" : Return "C"
            Case "2" : Return "B"
            Case "3" : Return "A"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>入力された評定（1～3、A→3・C→1）。それ以外は Nothing（空）</summary>
    Friend Shared Function NormHyotei(ByVal v As String) As Integer?
        ' Uses the same normalisation as NormHyoka, so full-width ３ and Ａ both give 3.
        Dim s As String = StrConv(If(v, String.Empty), VbStrConv.Narrow).Trim.ToUpper
        Select Case s
            Case "1", "2", "3" : Return CInt(s)
            Case "A" : Return 3
            Case "B" : Return 2
            Case "C" : Return 1
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>一覧の値を C_CL に入れて保存する</summary>
    Protected Overrides Function OnOkButton() As Boolean
        Dim sh As SheetView = FpSpread1.ActiveSheet
        ' Every cell is written back, including unchanged and blank ones, so clearing a cell
        ' clears the stored value.
        For r As Integer = 0 To _Jido.Count - 1
            Dim id As String = _Jido(r)
            For c As Integer = 0 To _Cols.Count - 1
                Dim cd As Integer = _Cols(c).Key
                Dim text As String = sh.Cells(ROW_DATA + r, COL_DATA + c).Text
                If _Cols(c).Value = KANTEN_HYOTEI Then
                    If _AutoFlg Then
                        ' Typed grade text is ignored here. Because the grade column comes after
                        ' the subject's viewpoints, those viewpoint values are already set in C_CL
                        ' when the grade is recalculated.
                        C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(C_TCN, C_CL, id, clsGlobal.G_Gaki, cd)
                    Else
                        Dim t As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(id, clsGlobal.G_Gaki, cd)
                        ' The keys are set on the record before SetData, so it carries its pupil,
                        ' term and subject whatever FindData returned.
                        t.JidoId = id : t.Gaki = clsGlobal.G_Gaki : t.SubjectCd = cd
                        ' Text that is not 1–3 or A–C gives Nothing.
                        t.Hyotei = NormHyotei(text)
                        C_CL.L_JD_SIDO_HYOTEI.SetData(t)
                    End If
                Else
                    Dim k As Integer = clsUtil.GetPKanten(_Cols(c).Value)
                    Dim e As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(id, clsGlobal.G_Gaki, cd, k)
                    e.JidoId = id : e.Gaki = clsGlobal.G_Gaki : e.SubjectCd = cd : e.KantenCd = k
                    e.Hyoka = NormHyoka(text)
                    C_CL.L_JD_SIDO_HYOKA.SetData(e)
                End If
            Next
        Next

        ' The sheet values are first stored in C_CL, then both tables are written in one
        ' transaction, so either both updates are committed or neither is.
        Dim db As ComLib.DB.clsDB = ComDB.DBGlobal.G_DB
        Try
            db.Connect()
            Try
                db.BeginTransaction()
                C_CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                C_CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()
                db.Commit()
            Catch
                db.RollBack()
                ' The exception is rethrown after rollback, so OK does not report success; the
                ' Finally still disconnects.
                Throw
            End Try
        Finally
            db.DisConnect(True)
        End Try
        Return True
    End Function
End Class
