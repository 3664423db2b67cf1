Imports ComClass
Imports ComShare.GL
Imports FarPoint.Win.Spread

''' <summary>
''' 所見の一覧入力：学級の全児童の、起動モードの所見（総合所見・道徳の所見・特別支援学級の所見）を一覧で入力する。
''' 「保存して閉じる」で C_CL に入れて D_JIDO_INFO（総合所見・道徳）／D_SIDO_TOKUGAKU（特別支援）に保存する。
''' </summary>
Public Class F_SyokenIchiran
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>起動モード</summary>
    Public Enum 起動モード
        ''' <summary>総合所見（D_JIDO_INFO.Syoken、学期ごと）</summary>
        入力_総合評価 = 0
        ''' <summary>道徳の所見（D_JIDO_INFO.DotokuSyoken、学期ごと）</summary>
        入力_道徳
        ''' <summary>特別支援学級の所見（D_SIDO_TOKUGAKU）</summary>
        特別支援学級帳票
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.入力_総合評価
    Public Property C_TCN As ComTeacher.TCN
    Public Property C_CL As ComClass.CL

    Friend WithEvents FpSpread1 As ComSpread.ComSpread

    ''' <summary>タイトル行の数</summary>
    Friend Const ROW_DATA As Integer = 1
    ''' <summary>最初の入力列（0 番号、1 氏名）</summary>
    Friend Const COL_DATA As Integer = 2

    ''' <summary>入力列：見出しと、児童 ID から所見を読む／書く処理</summary>
    Private Class 所見列
        ''' <summary>
        ''' Getter reads and Setter writes one pupil's comment by pupil ID; Setter changes only
        ''' C_CL, and the database is written in OnOkButton.
        ''' </summary>
        Public Title As String
        Public Getter As Func(Of String, String)
        Public Setter As Action(Of String, String)
    End Class

    Private ReadOnly _Cols As New List(Of 所見列)
    ''' <summary>行の児童</summary>
    Private ReadOnly _Jido As New List(Of String)

    Public Sub New()
        MyBase.New()
        Me.TitleString = "所見一覧"
        Me.ClientSize = New Size(1100, 650)
        Me.btnOK.Caption = "保存して閉じる"
        Me.btnOK.Location = New Point(780, 16)
        Me.btnClose.Location = New Point(930, 16)
        FpSpread1 = New ComSpread.ComSpread With {.Name = "FpSpread1", .Location = New Point(4, 44), .Size = New Size(1092, 540)}
        FpSpread1.Sheets.Add(New SheetView())
        Me.Controls.Add(FpSpread1)
    End Sub

    Protected Overrides Sub ModuleInitialize()
        _Cols.Clear()
        _Jido.Clear()
        Select Case ExecMode
            Case 起動モード.入力_総合評価, 起動モード.入力_道徳
                ' dotoku is captured by every lambda below, so the columns read and write the
                ' moral-education comment or the general comment.
                Dim dotoku As Boolean = (ExecMode = 起動モード.入力_道徳)
                Me.TitleString = If(dotoku, "所見一覧（道徳）", "所見一覧（総合所見）")
                ' 先生の学期制の学期と、年間（学期 9）
                Dim gakis = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei).Select(Function(g) New KeyValuePair(Of Integer, String)(g.Gaki, g.NmGaki)).ToList
                gakis.Add(New KeyValuePair(Of Integer, String)(9, "年間"))
                For Each g In gakis
                    ' gaki is local to this pass, so each column's Getter and Setter keep their
                    ' own term, with 9 for the annual column.
                    Dim gaki As Integer = g.Key
                    _Cols.Add(New 所見列 With {
                        .Title = g.Value,
                        .Getter = Function(id)
                                      Dim r As JD_INFO = C_CL.L_JD_INFO.FindData(gaki, id)
                                      Return If(dotoku, r.DotokuSyoken, r.Syoken)
                                  End Function,
                        .Setter = Sub(id, v)
                                      Dim r As JD_INFO = C_CL.L_JD_INFO.FindData(gaki, id)
                                      ' The keys are set before SetData so the record is stored
                                      ' under this pupil and term.
                                      r.JidoId = id : r.Gaki = gaki
                                      If dotoku Then r.DotokuSyoken = v Else r.Syoken = v
                                      C_CL.L_JD_INFO.SetData(r)
                                  End Sub})
                Next
            Case 起動モード.特別支援学級帳票
                Me.TitleString = "所見一覧（特別支援学級）"
                ' F_KyokaSyoken と同じ形式：S01 が "0" なら 1 枠（Hyoka）、それ以外は教科ごと（Hyoka1～8）
                If ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("SidoKyokaSyoken").S01 = "0" Then
                    _Cols.Add(Tokugaku("所見", 0))
                Else
                    Dim names() As String = {"生活", "国語", "算数", "音楽", "図画工作", "体育", "特別活動", "自立活動"}
                    ' i runs from 1 to 8, so names(i - 1) pairs 生活 with Hyoka1, through to 自立活動
                    ' with Hyoka8.
                    For i As Integer = 1 To names.Length
                        _Cols.Add(Tokugaku(names(i - 1), i))
                    Next
                End If
        End Select
        For Each j As JD_BASE In C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
            _Jido.Add(j.JidoId)
        Next

        Dim sh As SheetView = FpSpread1.ActiveSheet
        sh.ColumnHeaderVisible = False
        sh.RowHeaderVisible = False
        sh.RowCount = ROW_DATA + _Jido.Count
        sh.ColumnCount = COL_DATA + _Cols.Count
        sh.FrozenRowCount = ROW_DATA
        sh.FrozenColumnCount = COL_DATA
        sh.Columns(0).Width = 30
        sh.Columns(1).Width = 110
        sh.Cells(0, 0).Value = "番号"
        sh.Cells(0, 1).Value = "氏名"
        For c As Integer = 0 To _Cols.Count - 1
            ' Columns are narrower when there are more than four; for example, eight subject
            ' columns get 200 each, and three terms plus the annual column get 280.
            sh.Columns(COL_DATA + c).Width = If(_Cols.Count > 4, 200, 280)
            sh.Cells(0, COL_DATA + c).Value = _Cols(c).Title
        Next
        For r As Integer = 0 To _Jido.Count - 1
            Dim j As JD_BASE = C_CL.L_JD_BASE.FindData(_Jido(r))
            ' Taller rows leave room to see longer comments in each cell.
            sh.Rows(ROW_DATA + r).Height = 60
            sh.Cells(ROW_DATA + r, 0).Value = j.MeiboNo
            sh.Cells(ROW_DATA + r, 1).Value = j.Name
            sh.Cells(ROW_DATA + r, 0, ROW_DATA + r, 1).Locked = True
            For c As Integer = 0 To _Cols.Count - 1
                sh.Cells(ROW_DATA + r, COL_DATA + c).Value = _Cols(c).Getter(_Jido(r))
            Next
        Next
        sh.Cells(0, 0, ROW_DATA - 1, sh.ColumnCount - 1).Locked = True
        sh.Cells(0, 0, ROW_DATA - 1, sh.ColumnCount - 1).BackColor = Color.FromArgb(245, 240, 220)
        sh.Cells(0, 0, ROW_DATA - 1, sh.ColumnCount - 1).HorizontalAlignment = CellHorizontalAlignment.Center
    End Sub

    ''' <summary>特別支援学級の所見の列（no 0 は Hyoka、1～8 は Hyoka1～8）</summary>
    Private Function Tokugaku(ByVal title As String, ByVal no As Integer) As 所見列
        ' For example, no 3 gives Hyoka3 for 算数, and no 0 gives Hyoka.
        Dim prop As String = If(no = 0, "Hyoka", "Hyoka" & no)
        Return New 所見列 With {
            .Title = title,
            .Getter = Function(id) CStr(CallByName(C_CL.L_JD_SIDO_TOKUGAKU.FindData(id), prop, CallType.Get)),
            .Setter = Sub(id, v)
                          Dim r As JD_SIDO_TOKUGAKU = C_CL.L_JD_SIDO_TOKUGAKU.FindData(id)
                          r.JidoId = id
                          ' CallType.Let sets the property named by prop to the cell text.
                          CallByName(r, prop, CallType.Let, v)
                          C_CL.L_JD_SIDO_TOKUGAKU.SetData(r)
                      End Sub}
    End Function

    ''' <summary>一覧の所見を C_CL に入れて保存する</summary>
    Protected Overrides Function OnOkButton() As Boolean
        Dim sh As SheetView = FpSpread1.ActiveSheet
        For r As Integer = 0 To _Jido.Count - 1
            For c As Integer = 0 To _Cols.Count - 1
                ' Every cell is passed to its column's Setter, blanks included, so an emptied cell
                ' clears the stored comment.
                _Cols(c).Setter(_Jido(r), sh.Cells(ROW_DATA + r, COL_DATA + c).Text)
            Next
        Next

        Dim db As ComLib.DB.clsDB = ComDB.DBGlobal.G_DB
        Try
            db.Connect()
            Try
                db.BeginTransaction()
                ' Only the table that belongs to the mode is written: D_SIDO_TOKUGAKU for
                ' special-needs classes, D_JIDO_INFO otherwise.
                If ExecMode = 起動モード.特別支援学級帳票 Then
                    C_CL.L_JD_SIDO_TOKUGAKU.updateD_SIDO_TOKUGAKU()
                Else
                    C_CL.L_JD_INFO.updateD_JIDO_INFO()
                End If
                db.Commit()
            Catch
                db.RollBack()
                ' The exception is rethrown after rollback, so the form does not report success;
                ' the Finally still disconnects.
                Throw
            End Try
        Finally
            db.DisConnect(True)
        End Try
        Return True
    End Function
End Class
