' Holds one student's data of one kind, read from a spreadsheet row and later written into
' in-memory tables reached through CL. Three constructors read attendance cells (monthly, per
' term, remarks) from the row given by the JidoInfo, check that counts are integers from 0 to 999,
' and append any errors to a list the caller shares. Other kinds fill the public properties by
' other means and rely on overriding methods. データ設定 dispatches on DataType to a matching writer;
' each base writer for report-card and guidance-record kinds does nothing. The special-activity,
' attendance and remarks writers each look up the existing record, update it, then store it with
' SetData. Jido and Gaki must be set before データ設定 runs, because every writer keys on
' Jido.DAT.JidoId and Gaki.
Option Strict On
Option Explicit On

Imports ComClass
Imports ComShare

''' <summary>
''' データ用クラス
''' </summary>
Public Class DataInfo

    ''' <summary>
    ''' Members without explicit values count up from 評価 = 0 to 指導要録_特別活動の記録 = 24. The 通知表 aliases
    ''' reuse earlier values: for example, 通知表学級活動の記録 equals 特別活動の記録 (12), so Select Case sends it
    ''' to データ設定_特別活動(CL, True).
    ''' </summary>
    Public Enum Enumデータ種別
        評価
        評定
        生活
        総合的な学習の時間の記録
        外国語活動の記録
        道徳
        総合所見
        教科別所見
        交流学級担任からの所見
        予備項目小
        予備項目記
        学習所見
        特別活動の記録
        出欠の記録_月別
        出欠の記録_備考
        出欠の記録_学期別
        '指導要録 
        指導要録_評価
        指導要録_評定
        指導要録_総合的な学習の時間の記録
        指導要録_外国語活動の記録
        指導要録_道徳
        指導要録_行動の記録
        指導要録_総合所見
        指導要録_教科別所見
        指導要録_特別活動の記録
        '通知表（TutiInfo が使う名前）
        通知表総合的な学習の時間の記録 = 総合的な学習の時間の記録
        通知表外国語活動の記録 = 外国語活動の記録
        通知表道徳 = 道徳
        通知表総合所見 = 総合所見
        通知表交流学級担任からの所見 = 交流学級担任からの所見
        通知表予備項目小 = 予備項目小
        通知表予備項目記 = 予備項目記
        通知表学習所見 = 学習所見
        通知表学級活動の記録 = 特別活動の記録

    End Enum
    ''' <summary>
    ''' データ種別
    ''' </summary>
    Public Property DataType As Enumデータ種別

    ''' <summary>
    ''' 自動設定マスター情報
    ''' </summary>
    Public Property Jido As JidoInfo

    ''' <summary>
    ''' 学年
    ''' </summary>
    Public Property Gaki As Integer = 0

    ''' <summary>
    ''' 月
    ''' </summary>
    Public Property Month As Integer = -1

    ''' <summary>
    ''' 授業日数
    ''' </summary>
    Public Property Jnichi As Integer = -1
    ''' <summary>
    ''' 出席停止・忌引等の日数
    ''' </summary>
    Public Property Teishi As Integer = -1
    ''' <summary>
    ''' 忌引き等
    ''' </summary>
    Public Property Kibiki As Integer = -1
    ''' <summary>
    ''' 病気による日数
    ''' </summary>
    Public Property Byouki As Integer = -1
    ''' <summary>
    ''' 事故欠
    ''' </summary>
    Public Property Jiko As Integer = -1
    ''' <summary>
    ''' 遅刻数
    ''' </summary>
    Public Property Chikoku As Integer = -1
    ''' <summary>
    ''' 早退数
    ''' </summary>
    Public Property Sotai As Integer = -1
    ''' <summary>
    ''' 備考
    ''' </summary>
    Public Property Biko As String = String.Empty

    ''' <summary>データが存在するか判定するフラグ</summary>
    Public Property DataExist as Boolean = False
    ''' <summary>観点評価</summary>
    Public Property Gkatsu As String
    ''' <summary>観点評価(文言)</summary>
    Public Property GkatsuM As String


    ''' <summary>評定</summary>
    Public Property Jkatsu As String
    ''' <summary>評定(文言)</summary>
    Public Property JkatsuM As String


    ''' <summary>所見</summary>
    Public Property Ckatsu As String
    ''' <summary>所見(文言)</summary>
    Public Property CkatsuM As String

    ''' <summary>行動</summary>
    Public Property Gyoji As String
    ''' <summary>行動(文言)</summary>
    Public Property GyojiM As String


    ''' <summary>所見</summary>
    Public Property TSyoken As String

    ''' <summary>
    ''' Sub New
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>5 出欠の記録（月別）のみ使用 </summary>
    Public Sub New(xls As 読込Excel,
                   ByVal Header As SyuketuHeaderInfo,
                   ByVal intMonth As Integer,
                   ByVal prmJido As JidoInfo,
                   ByVal intCol As Integer,
                   ByVal lstError As List(Of Object()))

        '出欠の記録　データ設定 
        DataType = DataInfo.Enumデータ種別.出欠の記録_月別
        ' Jido and Gaki must be set here because データ設定_出欠の記録月別 keys its lookup on Jido.DAT.JidoId,
        ' Gaki and Month.
        Jido = prmJido
        Gaki = Header.Gaki
        Month = intMonth


        ' These are column indexes, though the loop variable is named intRow. The monthly layout
        ' skips intCol itself and offsets +4 and +7: with intCol = 10, it reads columns 11, 12,
        ' 13, 15, 16, 18 and 19, which become Jnichi, Teishi, Kibiki, Byouki, Jiko, Chikoku and
        ' Sotai in that order.
        Dim intＩndex As Integer() = {
            intCol + 1,
            intCol + 2,
            intCol + 3,
            intCol + 5,
            intCol + 6,
            intCol + 8,
            intCol + 9
        }
        For Each intRow As Integer In intＩndex
            ' The row always comes from the student's JidoInfo; only the column changes per item.
            Dim strData As String = xls.GetCellValue(Jido.Row, intRow)

            Dim intData As Integer = 0
            Dim IsError As Boolean = True
            ' An empty cell is not an error: intData stays 0, so the field becomes 0 and DataExist
            ' is set.
            If Not String.IsNullOrEmpty(strData) Then
                If Integer.TryParse(strData, intData) Then
                    ' Accepts 0 through 999 only. For example, "1000" parses but is rejected, and
                    ' "-1" is rejected.
                    If Not (intData < 0 OrElse intData > 999) Then
                        IsError = False
                    End If
                End If
                If IsError Then
                    ' Adds one entry per bad cell: sheet name, row, column passed through
                    ' clsUtil.ExlC1toA, and the message. The matching field keeps its default of
                    ' -1.
                    lstError.Add({xls.SheetName, Jido.Row, clsUtil.ExlC1toA(intRow), "0以上の3桁以内の整数を入力してください。"})
                End If
            Else
                IsError = False
            End If
            If Not IsError Then
                ' DataExist becomes True as soon as any one of the seven cells is empty or valid.
                ' It stays False only when every cell fails.
                DataExist = True
                ' The Case values are expressions evaluated against intCol at run time, so they
                ' must match the offsets listed in intＩndex exactly.
                Select Case intRow
                    Case intCol + 1
                        Jnichi = intData
                    Case intCol + 2
                        Teishi = intData
                    Case intCol + 3
                        Kibiki = intData
                    Case intCol + 5
                        Byouki = intData
                    Case intCol + 6
                        Jiko = intData
                    Case intCol + 8
                        Chikoku = intData
                    Case intCol + 9
                        Sotai = intData
                End Select
            End If
        Next
    End Sub

    ''' <summary>6 出欠の記録（学期別）のみ使用 </summary>
    Public Sub New(xls As 読込Excel,
                   ByVal Header As SyuketuHeaderInfo,
                   ByVal prmJido As JidoInfo,
                   ByVal intCol As Integer,
                   ByVal lstError As List(Of Object()))

        '出欠の記録　データ設定 
        DataType = DataInfo.Enumデータ種別.出欠の記録_学期別
        Jido = prmJido
        Gaki = Header.Gaki


        ' The per-term layout starts at intCol itself and skips +3 and +6. With intCol = 10, it
        ' reads columns 10, 11, 12, 14, 15, 17 and 18. Validation and field mapping follow the
        ' monthly constructor.
        Dim intＩndex As Integer() = {
            intCol,
            intCol + 1,
            intCol + 2,
            intCol + 4,
            intCol + 5,
            intCol + 7,
            intCol + 8
        }
        For Each intRow As Integer In intＩndex
            Dim strData As String = xls.GetCellValue(Jido.Row, intRow)

            Dim intData As Integer = 0
            Dim IsError As Boolean = True
            If Not String.IsNullOrEmpty(strData) Then
                If Integer.TryParse(strData, intData) Then
                    If Not (intData < 0 OrElse intData > 999) Then
                        IsError = False
                    End If
                End If
                If IsError Then
                    ' Each rejected cell gets its own entry and leaves its field at -1, which
                    ' データ設定_出欠の記録学期別 later copies as is.
                    lstError.Add({xls.SheetName, Jido.Row, clsUtil.ExlC1toA(intRow), "0以上の3桁以内の整数を入力してください。"})
                End If
            Else
                IsError = False
            End If
            If Not IsError Then
                DataExist = True
                Select Case intRow
                    ' These offsets must stay in step with the intＩndex array above. A mismatch
                    ' would silently leave a field at -1.
                    Case intCol
                        Jnichi = intData
                    Case intCol + 1
                        Teishi = intData
                    Case intCol + 2
                        Kibiki = intData
                    Case intCol + 4
                        Byouki = intData
                    Case intCol + 5
                        Jiko = intData
                    Case intCol + 7
                        Chikoku = intData
                    Case intCol + 8
                        Sotai = intData
                End Select
            End If
        Next
    End Sub

    ''' <summary>7 出欠の記録（備考）のみ使用 </summary>
    Public Sub New(xls As 読込Excel,
                   ByVal Header As SyuketuHeaderInfo,
                   ByVal prmJido As JidoInfo,
                   ByVal intCol As Integer)

        '出欠の記録　データ設定 
        DataType = DataInfo.Enumデータ種別.出欠の記録_備考
        Jido = prmJido
        Gaki = Header.Gaki


        ' The remarks text is taken raw, with no length or content check.
        Biko = xls.GetCellValue(Jido.Row, intCol)

        ' Set unconditionally, even when the cell is empty. As a result, the remarks writer never
        ' skips a student built by this constructor.
        DataExist = True

    End Sub

    ''' <summary>
    ''' データ種別に応じてデータを設定する
    ''' </summary>
    Public Sub データ設定(CL As CL)
        ' A DataType with no matching case, such as 生活 handled only by an override or an
        ' unassigned value outside the list, falls through without writing anything.
        Select Case DataType
            Case Enumデータ種別.評価
                データ設定_通知表評価(CL)
            Case Enumデータ種別.評定
                データ設定_通知表評定(CL)
            Case Enumデータ種別.生活
                データ設定_通知表生活(CL)
            Case Enumデータ種別.総合的な学習の時間の記録
                データ設定_通知表総合的な学習の時間の記録(CL)
            Case Enumデータ種別.外国語活動の記録
                データ設定_通知表外国語活動の記録(CL)
            Case Enumデータ種別.道徳
                データ設定_通知表道徳(CL)
            Case Enumデータ種別.総合所見
                データ設定_通知表総合所見(CL)
            Case Enumデータ種別.教科別所見
                データ設定_通知表教科別所見(CL)
            Case Enumデータ種別.交流学級担任からの所見
                データ設定_通知表交流学級担任からの所見(CL)
            Case Enumデータ種別.予備項目小
                データ設定_通知表予備項目小(CL)
            Case Enumデータ種別.予備項目記
                データ設定_通知表予備項目記(CL)
            Case Enumデータ種別.学習所見
                データ設定_通通知表学習所見(CL)
            Case Enumデータ種別.指導要録_評価
                データ設定_指導要録評価(CL)
            Case Enumデータ種別.指導要録_評定
                データ設定_指導要録評定(CL)
            Case Enumデータ種別.指導要録_総合的な学習の時間の記録
                データ設定_指導要録総合的な学習の時間の記録(CL)
            Case Enumデータ種別.指導要録_外国語活動の記録
                データ設定_指導要録外国語活動の記録(CL)
            Case Enumデータ種別.指導要録_道徳
                データ設定_指導要録道徳(CL)
            Case Enumデータ種別.指導要録_行動の記録
                データ設定_指導要録行動の記録(CL)
            Case Enumデータ種別.指導要録_総合所見
                データ設定_指導要録総合所見(CL)
            Case Enumデータ種別.指導要録_教科別所見
                データ設定_指導要録教科別所見(CL)
            ' Passing True makes the writer also copy TSyoken. The guidance-record case below
            ' passes False so the stored TSyoken is kept.
            Case Enumデータ種別.特別活動の記録
                データ設定_特別活動(CL, True)
            Case Enumデータ種別.出欠の記録_月別
                データ設定_出欠の記録月別(CL)
            Case Enumデータ種別.出欠の記録_学期別
                データ設定_出欠の記録学期別(CL)
            Case Enumデータ種別.出欠の記録_備考
                データ設定_出欠の記録備考(CL)
            Case Enumデータ種別.指導要録_特別活動の記録
                データ設定_特別活動(CL, False)
        End Select
    End Sub
    ''' <summary>通知表　評価　データ設定</summary>
    Public Overridable Sub データ設定_通知表評価(CL As CL)

    End Sub
    ''' <summary>通知表　評定　データ設定</summary>
    Public Overridable Sub データ設定_通知表評定(CL As CL)

    End Sub
    ''' <summary>通知表　生活　データ設定</summary>
    Public Overridable Sub データ設定_通知表生活(CL As CL)

    End Sub
    ''' <summary>通知表　総合的な学習の時間の記録　データ設定</summary>
    Public Overridable Sub データ設定_通知表総合的な学習の時間の記録(CL As CL)

    End Sub
    ''' <summary>通知表　外国語活動の記録　データ設定</summary>
    Public Overridable Sub データ設定_通知表外国語活動の記録(CL As CL)

    End Sub
    ''' <summary>通知表　道徳　データ設定</summary>
    Public Overridable Sub データ設定_通知表道徳(CL As CL)

    End Sub
    ''' <summary>通知表　総合所見　データ設定</summary>
    Public Overridable Sub データ設定_通知表総合所見(CL As CL)

    End Sub
    ''' <summary>通知表　教科別所見　データ設定</summary>
    Public Overridable Sub データ設定_通知表教科別所見(CL As CL)

    End Sub
    ''' <summary>通知表　交流学級担任からの所見　データ設定</summary>
    Public Overridable Sub データ設定_通知表交流学級担任からの所見(CL As CL)

    End Sub
    ''' <summary>通知表　予備項目小　データ設定</summary>
    Public Overridable Sub データ設定_通知表予備項目小(CL As CL)

    End Sub
    ''' <summary>通知表　予備項目記　データ設定</summary>
    Public Overridable Sub データ設定_通知表予備項目記(CL As CL)

    End Sub
    ''' <summary>通知表　学習所見　データ設定</summary>
    Public Overridable Sub データ設定_通通知表学習所見(CL As CL)

    End Sub
    ''' <summary>指導要録　評価　データ設定</summary>
    Public Overridable Sub データ設定_指導要録評価(CL As CL)

    End Sub
    ''' <summary>指導要録　評定　データ設定</summary>
    Public Overridable Sub データ設定_指導要録評定(CL As CL)

    End Sub
    ''' <summary>指導要録　総合的な学習の時間の記録　データ設定</summary>
    Public Overridable Sub データ設定_指導要録総合的な学習の時間の記録(CL As CL)

    End Sub
    ''' <summary>指導要録　外国語活動の記録　データ設定</summary>
    Public Overridable Sub データ設定_指導要録外国語活動の記録(CL As CL)

    End Sub
    ''' <summary>指導要録　道徳　データ設定</summary>
    Public Overridable Sub データ設定_指導要録道徳(CL As CL)

    End Sub
    ''' <summary>指導要録　行動の記録　データ設定</summary>
    Public Overridable Sub データ設定_指導要録行動の記録(CL As CL)

    End Sub
    ''' <summary>指導要録　総合所見　データ設定</summary>
    Public Overridable Sub データ設定_指導要録総合所見(CL As CL)

    End Sub
    ''' <summary>指導要録　教科別所見　データ設定</summary>
    Public Overridable Sub データ設定_指導要録教科別所見(CL As CL)

    End Sub
    ''' <summary>特別活動　データを設定する</summary>
    Public Sub データ設定_特別活動(CL As CL, blnSyoken As Boolean)

        ' FindData takes Gaki first, then JidoId. An empty JidoId on the returned record is
        ' treated as meaning no record is stored yet.
        Dim jdInfo As JD_INFO =
            CL.L_JD_INFO.FindData(
                Gaki,
                Jido.DAT.JidoId
            )

        '未登録でデータがない場合は更新しない
        If String.IsNullOrEmpty(jdInfo.JidoId) AndAlso Not DataExist Then
            ' Skips a student who has no stored record and for whom nothing was read, so no empty
            ' record is added.
            Exit Sub
        End If
        ' A new record gets its key fields filled in here. AddFlg = 1 marks it as an addition when
        ' SetData stores it.
        If String.IsNullOrEmpty(jdInfo.JidoId) Then
            jdInfo.JidoId = Jido.DAT.JidoId
            jdInfo.Gaki = Gaki
            jdInfo.AddFlg = 1
        End If

        '学習活動
        jdInfo.Gkatsu = Gkatsu
        ' All four pairs overwrite the stored values, including with Nothing when the property was
        ' never assigned.
        jdInfo.GkatsuM = GkatsuM
        '児童活動
        jdInfo.Jkatsu = Jkatsu
        jdInfo.JkatsuM = JkatsuM
        '生徒活動
        jdInfo.Ckatsu = Ckatsu
        jdInfo.CkatsuM = CkatsuM
        '行事
        jdInfo.Gyoji = Gyoji
        jdInfo.GyojiM = GyojiM

        ' When blnSyoken is False, the stored TSyoken is left unchanged.
        If blnSyoken Then
            'データ：所見
            jdInfo.TSyoken = TSyoken
        End If

        ' Writes the updated or new record back through the same L_JD_INFO used for the lookup.
        CL.L_JD_INFO.SetData(
                 jdInfo
             )
    End Sub
    ''' <summary>出欠の記録　月別　データを設定する</summary>
    Public Sub データ設定_出欠の記録月別(CL As CL)

        ' The monthly record is keyed by JidoId, Gaki and Month, so each month gets its own
        ' record.
        Dim jdSYUSSEKI_M As JD_SYUSSEKI_M =
            CL.L_JD_SYUSSEKI_M.FindData(
                Jido.DAT.JidoId,
                Gaki,
                Month
            )

        ' Unlike the JD_INFO writers, there is no DataExist check and no AddFlg here, so a record
        ' always reaches SetData. Counts that failed validation are stored as -1.
        If String.IsNullOrEmpty(jdSYUSSEKI_M.JidoId) Then
            jdSYUSSEKI_M.JidoId = Jido.DAT.JidoId
            jdSYUSSEKI_M.Gaki = Gaki
            jdSYUSSEKI_M.Month = Month
        End If

        '授業日数
        jdSYUSSEKI_M.Jnichi = Jnichi
        '出席停止・忌引等の日数
        jdSYUSSEKI_M.Teishi = Teishi
        '忌引き等
        jdSYUSSEKI_M.Kibiki = Kibiki
        '病気による日数
        jdSYUSSEKI_M.Byouki = Byouki
        '事故欠
        jdSYUSSEKI_M.Jiko = Jiko
        '遅刻数
        jdSYUSSEKI_M.Chikoku = Chikoku
        '早退数
        jdSYUSSEKI_M.Soutai = Sotai


        ' For example, if the 授業日数 cell held "abc", Jnichi is still -1, and that -1 is what is
        ' passed here.
        CL.L_JD_SYUSSEKI_M.SetData(
            jdSYUSSEKI_M
        )
    End Sub
    ''' <summary>出欠の記録　学期別　データを設定する</summary>
    Public Sub データ設定_出欠の記録学期別(CL As CL)

        ' The per-term record is keyed only by JidoId and Gaki, with no Month, so each run
        ' overwrites that single record.
        Dim jdSYUSSEKI_S As JD_SYUSSEKI_S =
            CL.L_JD_SYUSSEKI_S.FindData(
                Jido.DAT.JidoId,
                Gaki
            )

        ' Only the key fields are filled for a new record; every count below is then overwritten.
        If String.IsNullOrEmpty(jdSYUSSEKI_S.JidoId) Then
            jdSYUSSEKI_S.JidoId = Jido.DAT.JidoId
            jdSYUSSEKI_S.Gaki = Gaki

        End If

        '授業日数
        jdSYUSSEKI_S.Jnichi = Jnichi
        '出席停止・忌引等の日数
        jdSYUSSEKI_S.Teishi = Teishi
        '忌引き等
        jdSYUSSEKI_S.Kibiki = Kibiki
        '病気による日数
        jdSYUSSEKI_S.Byouki = Byouki
        '事故欠
        jdSYUSSEKI_S.Jiko = Jiko
        '遅刻数
        jdSYUSSEKI_S.Chikoku = Chikoku
        '早退数
        jdSYUSSEKI_S.Soutai = Sotai


        ' As in the monthly writer, values left at -1 by failed cells are stored unchanged.
        CL.L_JD_SYUSSEKI_S.SetData(
            jdSYUSSEKI_S
        )
    End Sub
    ''' <summary>出欠の記録　備考　データを設定する</summary>
    Public Sub データ設定_出欠の記録備考(CL As CL)

        ' This uses the same JD_INFO record as データ設定_特別活動 but changes only Biko, so activity
        ' fields and TSyoken keep their stored values.
        Dim jdInfo As JD_INFO =
            CL.L_JD_INFO.FindData(
                Gaki,
                Jido.DAT.JidoId
            )

        '未登録で出欠データがない場合は更新しない
        If String.IsNullOrEmpty(jdInfo.JidoId) AndAlso Not DataExist Then
            ' The remarks constructor always sets DataExist, so this exit is reached only for
            ' objects whose DataExist was left False some other way.
            Exit Sub
        End If
        If String.IsNullOrEmpty(jdInfo.JidoId) Then
            jdInfo.JidoId = Jido.DAT.JidoId
            jdInfo.Gaki = Gaki
            ' AddFlg = 1 marks a record created here as an addition, the same as in データ設定_特別活動.
            jdInfo.AddFlg = 1
        End If

        'データ：備考
        jdInfo.Biko = Biko

        ' Stores the record with its new Biko; other fields pass through as they came from
        ' FindData.
        CL.L_JD_INFO.SetData(
                jdInfo
            )
    End Sub


End Class
