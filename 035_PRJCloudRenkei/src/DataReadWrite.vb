Imports ComDB
Imports ComSys
Imports ComTeacher
Imports Newtonsoft.Json
Imports PRJ_TsutiSakusei
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text


''' <summary>
''' Builds an encrypted export of a teacher's evaluation settings and reads such an export back.
''' ExportData walks years 1–6 and terms 1–9, loading each year and term's report layout with
''' ReadSyoshiki, and gathers evaluation entries, per-year subject lists and per-year level
''' definitions into a JsonWrite object. That object is serialized to a temporary JSON file,
''' AES-encrypted with the Key and IV properties into a temporary .en file, and written to the
''' chosen path as lowercase hex text. GetJsonRead runs the chain backwards: hex text to .en,
''' decrypt to JSON, then deserialize into JsonRead. Both paths share the three file-path fields, so
''' calls on one instance must not overlap. ReadSyoshiki replaces the global G_Page state that
''' GetSyoshikiGaki and GetLevel read, so it must run for a year and term before either is used.
''' </summary>
Public Class DataReadWrite

#Region "変数宣言"

	''' <summary>フォームオブジェクト</summary>
	Public Property frmObj As Form = Nothing
	''' <summary>暗号化キー</summary>
	Public Property Key As String = String.Empty
	''' <summary>初期化ベクトル</summary>
	Public Property IV As String = String.Empty

	''' <summary>Jsonファイルパス</summary>
	Private _JsonFilePath As String = String.Empty
	''' <summary>Enファイルパス</summary>
	Private _EnFilePath As String = String.Empty
	''' <summary>En16ファイルパス</summary>
	Private _En16FilePath As String = String.Empty
	''' <summary>学習・余白設定リストデフォルト</summary>
	Private _L_TC_GAKUSYU_YOSU_DEFAULT As LIST_TC_GAKUSYU_YOSU_DEFAULT = Nothing

	''' <summary>英語コード</summary>
	Private ReadOnly _EG_SUBJECT As Integer = 11

#End Region

#Region "Exportデータ有効性チェック"
	''' <summary>
	''' Exportデータ有効性チェック
	''' </summary>
	''' <returns>エクスポート可否</returns>
	Public Function CheckExportData() As Boolean

		'---------------------------------------
		'学校種別の評価項目に『英語』が含まれていたら
		'エクスポートは不可
		'---------------------------------------
		For Nen As Integer = 1 To 6 Step 1
			' Terms 1–8 count only if they appear in the school's term list, and term 9 (year-end)
			' always counts; see GakiYuko.
			For Gaki As Integer = 1 To 9 Step 1
				'学期が有効か
				If GakiYuko(Gaki) Then
					' ReadSyoshiki is called before GetSyoshikiGaki because it reloads G_Page,
					' which GetSyoshikiGaki reads.
					Dim TCN As TCN = ReadSyoshiki(Nen, Gaki)

					If GakiYuko(Nen, Gaki) Then

						'現在の学校種別の学期情報を取得する
						Dim DefGaki As Integer = GetSyoshikiGaki(EnumPage.通知票_学習, Nen, Gaki)
						' A result of 9 means the year-end page uses the default settings list
						' rather than a saved one, so that case is not checked here.
						If DefGaki = 9 Then Continue For

						For Each Gakusyu In TCN.L_TC_GAKUSYU_YOSU_SAVE.FindList(DefGaki)
							' Only rows shown on the report can block the export; hidden English
							' rows are skipped.
							If Gakusyu.HyojiFlg <> 1 Then Continue For

							'チェックする対象科目は英語だけ
							If Gakusyu.SubjectCd = _EG_SUBJECT Then
								'Exportできないことを通知
								ComShare.MS.clsMsg.ShowMessage(frmObj, ComShare.MS.clsMsg.メッセージID.MSG_530)
								' The first visible English row found in any year or term stops
								' the scan, after the message has been shown.
								Return False
							End If
						Next
					End If
				End If
			Next
		Next

		' Reached only when no valid year and term shows subject code 11.
		Return True
	End Function
#End Region

#Region "Exportデータ作成"

	''' <summary>
	''' Exportデータ作成
	''' </summary>
	''' <param name="SaveFilePath">保存ファイルパス</param>
	''' <returns>でーた作成成否</returns>
	Public Function ExportData(SaveFilePath As String) As Boolean

		' Each of the three builders calls CountUp exactly once per year and term, whichever
		' branch is taken: 3 × 6 years × 9 terms = 162. The form must be an F_Progress, or
		' DirectCast throws.
		DirectCast(frmObj, F_Progress).MaximumValue = 162

		' JSON用Date
		Dim paramFileDate As String = Date.Now.ToString("yyyyMMddHHmmssfff")

		' JSONファイル出力パス
		_JsonFilePath = Path.Combine(ComShare.GL.Path.P_TemporaryPath, "Json_" + ComShare.GL.clsGlobal.G_TeacherId + "_" + paramFileDate + ".json")
		' 暗号化ファイル出力パス
		_EnFilePath = Path.Combine(ComShare.GL.Path.P_TemporaryPath, "En_" + ComShare.GL.clsGlobal.G_TeacherId + "_" + paramFileDate + ".en")
		' 暗号化16進数ファイル出力パス
		_En16FilePath = SaveFilePath

		' There is no Catch, so any failure propagates to the caller after the Finally cleanup,
		' and Return True is reached only when every step succeeded.
		Try

			' データベース日時
			Dim WriteDate As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")

			'学習・余白設定リストデフォルト
			_L_TC_GAKUSYU_YOSU_DEFAULT = New LIST_TC_GAKUSYU_YOSU_DEFAULT(DBGlobal.G_DB)

			'------------------------------
			'■Jsonデータ作成
			'------------------------------
			Dim JsonWrite As New JsonWrite
			' user_school_id and clazz_id below are also filled with fixed values rather than
			' values read from the database.
			JsonWrite.school_code = "9999999"

			'評価データ
			JsonWrite.evaluation_entries = GetEvaluation_Entries_List(WriteDate)

			'科目データ
			JsonWrite.assist_subjects = GetAssist_Subjects(WriteDate)

			'段階データ
			JsonWrite.assist_levels = GetAssist_Levels(WriteDate)

			'------------------------------
			'■JSONテキスト作成
			'------------------------------
			Dim Settings As New JsonSerializerSettings()
			Settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
			' Builders run before this point and leave G_Page holding the state of the last year
			' and term they loaded.
			Dim strJson As String = JsonConvert.SerializeObject(JsonWrite, Formatting.Indented, Settings)

			'------------------------------
			'■JSONファイル作成
			'------------------------------
			Using sw As StreamWriter = New StreamWriter(_JsonFilePath, False, New UTF8Encoding(False))

				'Jsonデータをファイル出力
				sw.Write(strJson)

			End Using

			'------------------------------
			'■ＪＳＯＮファイル暗号化処理
			'------------------------------
			EnCrypt()

		Finally

			'----------------------------
			'中間ファイルの削除
			'----------------------------
			If Not String.IsNullOrEmpty(_JsonFilePath) AndAlso File.Exists(_JsonFilePath) Then File.Delete(_JsonFilePath)
			' Only the temporary JSON and .en files are removed; the hex file at SaveFilePath is
			' the kept result.
			If Not String.IsNullOrEmpty(_EnFilePath) AndAlso File.Exists(_EnFilePath) Then File.Delete(_EnFilePath)

		End Try

		' Every path that reaches this line returns True; failures surface as exceptions instead.
		Return True
	End Function

	''' <summary>
	''' 評価データの作成
	''' </summary>
	''' <param name="WriteDate">データベース日時</param>
	''' <returns>評価データリスト</returns>
	Private Function GetEvaluation_Entries_List(ByVal WriteDate As String) As List(Of Evaluation_Entries)

		' Flattens all years and terms into one list of evaluation entries, applying the same row
		' filters as GetAssist_Subjects.
		Dim Evaluation_EntriesList As New List(Of Evaluation_Entries)

		' Declared outside the year loop, so ids run 1, 2, 3… across all years. GetAssist_Subjects
		' and GetAssist_Levels restart their ids at 1 for each year.
		Dim paramID As Integer = 1 '初期値｢1｡

		For Nen As Integer = 1 To 6

			' Unit evaluations are loaded once per year and passed to GetEvaluation_Entries, which
			' filters them by term and subject.
			Dim L_TC_TANGEN_HYOKA As New LIST_TC_TANGEN_HYOKA(DBGlobal.G_DB, ComShare.GL.clsGlobal.G_TeacherId, Nen)

			For Gaki As Integer = 1 To 9

				' 学期の有効性チェック
				If Not GakiYuko(Gaki) Then

					' The progress count still advances for skipped terms, keeping the total at 54
					' per builder.
					DirectCast(Me.frmObj, F_Progress).CountUp()
					Continue For

				End If

				' 学年先生情報を取得
				Dim TCN As TCN = ReadSyoshiki(Nen, Gaki)

				'学期が有効かをチェック
				If Not GakiYuko(Nen, Gaki) Then

					DirectCast(Me.frmObj, F_Progress).CountUp()
					Continue For

				End If

				'現在の学校種別の学期情報を取得する
				Dim DefGaki As Integer = GetSyoshikiGaki(EnumPage.通知票_学習, Nen, Gaki)

				'学習評価リスト
				Dim L_TC_GAKUSYU_YOSU_SAVE As List(Of TC_GAKUSYU_YOSU_SAVE) = Nothing
				' For example, Gaki = 9 with the study page reported gives DefGaki = 9 and the
				' default list for the year; Gaki = 2 with the study page set to None gives
				' DefGaki = 1, the saved term-1 rows.
				If DefGaki = 9 Then
					' Relies on _L_TC_GAKUSYU_YOSU_DEFAULT having been created by ExportData
					' before this builder runs.
					L_TC_GAKUSYU_YOSU_SAVE = _L_TC_GAKUSYU_YOSU_DEFAULT.FindList(Nen, 1)
				Else
					L_TC_GAKUSYU_YOSU_SAVE = TCN.L_TC_GAKUSYU_YOSU_SAVE.FindList(DefGaki)
				End If

				' An English row that is visible passes this filter; CheckExportData is the method
				' that rejects visible English rows.
				For Each GakusyuData As TC_GAKUSYU_YOSU_SAVE In L_TC_GAKUSYU_YOSU_SAVE

					' Hidden rows are kept only when they are not English and KantenFlg is 1.
					' Visible rows skip both checks.
					If GakusyuData.HyojiFlg <> 1 Then

						'英語を除外
						If GakusyuData.SubjectCd = _EG_SUBJECT Then Continue For

						' 非出力かつ段階付けをしない場合は除外する
						If GakusyuData.KantenFlg <> 1 Then Continue For

					End If

					' 先生がクラスを保持していない（副担任）科目は除く
					If ComShare.GL.clsGlobal.G_TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.副担任) Then
						' For a sub-homeroom teacher, a subject whose TeacherId is null or empty
						' in the subject-teacher table for that year is left out.
						If String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(Nen, GakusyuData.SubjectCd).TeacherId) = True Then
							Continue For
						End If
					End If

					' The term passed is the loop's Gaki, not DefGaki, so default rows are
					' exported under the real term number.
					Dim Evaluation_EntriesData As Evaluation_Entries = GetEvaluation_Entries(paramID, Nen, Gaki, GakusyuData, L_TC_TANGEN_HYOKA, WriteDate)

					Evaluation_EntriesList.Add(Evaluation_EntriesData)

					paramID += 1

				Next
				DirectCast(Me.frmObj, F_Progress).CountUp()
			Next
		Next

		Return Evaluation_EntriesList
	End Function

	''' <summary>
	''' 評価データの作成
	''' </summary>
	''' <param name="id">評価をひもづけるID</param>
	''' <param name="Nen">学年</param>
	''' <param name="Gaki">学期</param>
	''' <param name="TC_GAKUSYU_YOSU_SAVE">学習・余白保存データ</param>
	''' <param name="L_TC_TANGEN_HYOKA">単元評価リスト</param>
	''' <param name="WriteDate">データベース日時</param>
	''' <returns>評価データ</returns>
	Private Function GetEvaluation_Entries(ByVal id As Integer, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal TC_GAKUSYU_YOSU_SAVE As TC_GAKUSYU_YOSU_SAVE, ByVal L_TC_TANGEN_HYOKA As LIST_TC_TANGEN_HYOKA, ByVal WriteDate As String) As Evaluation_Entries

		' Maps one study row to an evaluation entry. KantenFlg and KantenCd decide both the entry
		' type and what goes into content.
		Dim Evaluation_EntriesData As New Evaluation_Entries

		Evaluation_EntriesData.id = id

		' type 1 is used for individually set viewpoints; type 2 is used when KantenCd is 15 or
		' more; type 3 is used for other viewpoints below 15.
		If TC_GAKUSYU_YOSU_SAVE.KantenFlg = 1 Then
			Evaluation_EntriesData.type = 1 '観点(個別設定)
		Else

			If TC_GAKUSYU_YOSU_SAVE.KantenCd < 15 Then
				' Subject 1 with viewpoint 5 or 6 is treated like an individually set viewpoint:
				' type 1, and a content code like the KantenFlg = 1 case.
				If TC_GAKUSYU_YOSU_SAVE.SubjectCd = 1 AndAlso
					(TC_GAKUSYU_YOSU_SAVE.KantenCd = 5 OrElse TC_GAKUSYU_YOSU_SAVE.KantenCd = 6) Then
					Evaluation_EntriesData.type = 1 '観点(個別設定)
				Else
					Evaluation_EntriesData.type = 3 '観点(条件無)
				End If
			Else
				Evaluation_EntriesData.type = 2 '単元評価(個別設定)
			End If

		End If

		Evaluation_EntriesData.user_school_id = 9999999
		Evaluation_EntriesData.school_year = TC_GAKUSYU_YOSU_SAVE.Nen   '学年
		' Zero-padded to two digits, e.g. subject 3 becomes "03".
		Evaluation_EntriesData.subject_code = TC_GAKUSYU_YOSU_SAVE.SubjectCd.ToString.PadLeft(2, "0"c)  '科目コード
		Evaluation_EntriesData.term = Gaki     '学期

		' Empty or null names become a single space, so these fields never serialize as empty
		' strings.
		Evaluation_EntriesData.display_1 = EmptyToSpace(TC_GAKUSYU_YOSU_SAVE.KantenNm)    '切り替え文言（観点名称）
		Evaluation_EntriesData.display_2 = EmptyToSpace(TC_GAKUSYU_YOSU_SAVE.Komoku)   '項目

		If TC_GAKUSYU_YOSU_SAVE.KantenFlg = 1 Then
			' Two-digit subject code followed by two-digit viewpoint code, e.g. subject 3 with
			' viewpoint 2 gives "0302".
			Evaluation_EntriesData.content = TC_GAKUSYU_YOSU_SAVE.SubjectCd.ToString.PadLeft(2, "0"c) & TC_GAKUSYU_YOSU_SAVE.KantenCd.ToString.PadLeft(2, "0"c)
		Else

			'観点
			If TC_GAKUSYU_YOSU_SAVE.KantenCd < 15 Then
				If TC_GAKUSYU_YOSU_SAVE.SubjectCd = 1 AndAlso
					(TC_GAKUSYU_YOSU_SAVE.KantenCd = 5 OrElse TC_GAKUSYU_YOSU_SAVE.KantenCd = 6) Then
					Evaluation_EntriesData.content = TC_GAKUSYU_YOSU_SAVE.SubjectCd.ToString.PadLeft(2, "0"c) & TC_GAKUSYU_YOSU_SAVE.KantenCd.ToString.PadLeft(2, "0"c)
				Else
					Evaluation_EntriesData.content = String.Empty
				End If

			'単元評価
			Else

				' Unit codes of this term and subject whose KantenCd matches the row are joined
				' with commas in list order, e.g. "12,15". The result is empty when none match.
				Dim TangenHyoka As String = String.Empty

				For Each TangenRow In L_TC_TANGEN_HYOKA.FindList(Gaki, TC_GAKUSYU_YOSU_SAVE.SubjectCd)

					If TangenRow.KantenCd = TC_GAKUSYU_YOSU_SAVE.KantenCd Then

						' The comma is added only before the second and later codes, so there is
						' no leading or trailing separator.
						If Not String.IsNullOrEmpty(TangenHyoka) Then TangenHyoka &= ","
						TangenHyoka &= TangenRow.TangenCd
					End If

				Next
				Evaluation_EntriesData.content = TangenHyoka    '観点・単元コード
			End If

		End If

		Evaluation_EntriesData.sort = TC_GAKUSYU_YOSU_SAVE.KantenSort    'ソート順

		' hold_flag is the inverse of HyojiFlg: 0 when the row is shown, 1 for any other value.
		If TC_GAKUSYU_YOSU_SAVE.HyojiFlg = 1 Then
			Evaluation_EntriesData.hold_flag = 0
		Else
			Evaluation_EntriesData.hold_flag = 1    '非表示フラグ
		End If

		' master_flag follows KantenFlg, with 1 only when KantenFlg is exactly 1.
		If TC_GAKUSYU_YOSU_SAVE.KantenFlg = 1 Then
			Evaluation_EntriesData.master_flag = 1
		Else
			Evaluation_EntriesData.master_flag = 0  'マスタ参照フラグ
		End If

		'----------------------------------------------
		'■必須項目
		'----------------------------------------------
		Evaluation_EntriesData.deleted_at = Nothing '削除日時

		' created_at and updated_at share the single timestamp taken once in ExportData, so every
		' record in one export carries the same time.
		Evaluation_EntriesData.created_at = WriteDate '作成日時
		Evaluation_EntriesData.updated_at = WriteDate '更新日時

		Return Evaluation_EntriesData
	End Function

	''' <summary>
	''' 科目データの作成
	''' </summary>
	''' <param name="WriteDate">データベース日時</param>
	''' <returns>科目データ</returns>
	Private Function GetAssist_Subjects(ByVal WriteDate As String) As Assist_Subjects

		' Builds one subject list per year, filtering rows the same way as
		' GetEvaluation_Entries_List, but emitting at most one entry per run of rows with the same
		' subject.
		Dim Assist_SubjectsData As New Assist_Subjects

		For Nen As Integer = 1 To 6

			' Reset for each year, so every year's subject ids start at 1.
			Dim paramID As Integer = 1 '初期値｢1｡

			Dim SubjectList As List(Of Subject) = Nothing

			' Each year's list is created fresh and then filled through the SubjectList alias; Nen
			' only ranges 1–6, so SubjectList is always assigned.
			Select Case Nen
				Case 1
					Assist_SubjectsData.Subject1 = New List(Of Subject)
					SubjectList = Assist_SubjectsData.Subject1
				Case 2
					Assist_SubjectsData.Subject2 = New List(Of Subject)
					SubjectList = Assist_SubjectsData.Subject2
				Case 3
					Assist_SubjectsData.Subject3 = New List(Of Subject)
					SubjectList = Assist_SubjectsData.Subject3
				Case 4
					Assist_SubjectsData.Subject4 = New List(Of Subject)
					SubjectList = Assist_SubjectsData.Subject4
				Case 5
					Assist_SubjectsData.Subject5 = New List(Of Subject)
					SubjectList = Assist_SubjectsData.Subject5
				Case 6
					Assist_SubjectsData.Subject6 = New List(Of Subject)
					SubjectList = Assist_SubjectsData.Subject6
			End Select

			For Gaki As Integer = 1 To 9

				' 学期の有効性チェック
				If Not GakiYuko(Gaki) Then

					DirectCast(Me.frmObj, F_Progress).CountUp()
					Continue For

				End If

				' 学年先生情報を取得
				Dim TCN As TCN = ReadSyoshiki(Nen, Gaki)

				'学期が有効かをチェック
				If Not GakiYuko(Nen, Gaki) Then

					DirectCast(Me.frmObj, F_Progress).CountUp()
					Continue For

				End If

				'現在の学校種別の学期情報を取得する
				Dim DefGaki As Integer = GetSyoshikiGaki(EnumPage.通知票_学習, Nen, Gaki)

				'学習評価リスト
				Dim L_TC_GAKUSYU_YOSU_SAVE As List(Of TC_GAKUSYU_YOSU_SAVE) = Nothing
				' Same default-or-saved choice as in GetEvaluation_Entries_List; both builders
				' must use it so that subject and evaluation records match.
				If DefGaki = 9 Then
					L_TC_GAKUSYU_YOSU_SAVE = _L_TC_GAKUSYU_YOSU_DEFAULT.FindList(Nen, 1)
				Else
					L_TC_GAKUSYU_YOSU_SAVE = TCN.L_TC_GAKUSYU_YOSU_SAVE.FindList(DefGaki)
				End If

				' Reset for each term, so a subject appearing in several terms gets an entry in
				' each term.
				Dim PrevSubjectCd As Integer = -1

				For Each GakusyuData As TC_GAKUSYU_YOSU_SAVE In L_TC_GAKUSYU_YOSU_SAVE

					If GakusyuData.HyojiFlg <> 1 Then

						'英語を除外
						If GakusyuData.SubjectCd = _EG_SUBJECT Then Continue For

						' 非出力かつ段階付けをしない場合は除外する
						If GakusyuData.KantenFlg <> 1 Then Continue For

					End If

					' 先生がクラスを保持していない（副担任）科目は除く
					If ComShare.GL.clsGlobal.G_TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.副担任) Then
						' Rows skipped here do not update PrevSubjectCd, because the Continue For
						' jumps past the assignment below.
						If String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(Nen, GakusyuData.SubjectCd).TeacherId) = True Then
							Continue For
						End If
					End If

					' Only consecutive duplicates collapse: kept subject codes 1, 1, 2, 1 produce
					' three entries (1, 2, 1).
					If GakusyuData.SubjectCd <> PrevSubjectCd Then

						Dim SubjectData As Subject = GetSubject(paramID, Nen, Gaki, GakusyuData, WriteDate)

						SubjectList.Add(SubjectData)

						paramID += 1

					End If

					PrevSubjectCd = GakusyuData.SubjectCd

				Next
				DirectCast(Me.frmObj, F_Progress).CountUp()
			Next

		Next

		Return Assist_SubjectsData
	End Function

	''' <summary>
	''' 科目データの作成
	''' </summary>
	''' <param name="id">科目をひもづけるID</param>
	''' <param name="Nen">学年</param>
	''' <param name="Gaki">学期</param>
	''' <param name="TC_GAKUSYU_YOSU_SAVE">学習・余白保存データ</param>
	''' <param name="WriteDate">データベース日時</param>
	''' <returns>科目</returns>
	Private Function GetSubject(ByVal id As Integer, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal TC_GAKUSYU_YOSU_SAVE As TC_GAKUSYU_YOSU_SAVE, ByVal WriteDate As String) As Subject

		' Copies a subject's code, name for the other system, and sort order; the term comes from
		' the caller's loop.
		Dim SubjectData As New Subject

		SubjectData.id = id

		SubjectData.clazz_id = 9999

		SubjectData.subject_code = TC_GAKUSYU_YOSU_SAVE.SubjectCd.ToString.PadLeft(2, "0"c)     '科目コード
		SubjectData.term = Gaki     '学期
		' SubjectNmRenkei is copied as it is, without the EmptyToSpace substitution used for the
		' evaluation display names.
		SubjectData.other_name = TC_GAKUSYU_YOSU_SAVE.SubjectNmRenkei '他機関用科目名称
		SubjectData.sort = TC_GAKUSYU_YOSU_SAVE.KyokaSort       'ソート順

		'----------------------------------------------
		'■必須項目
		'----------------------------------------------
		SubjectData.created_at = WriteDate '作成日時
		SubjectData.updated_at = WriteDate '更新日時

		Return SubjectData
	End Function
	''' <summary>
	''' 段階データの作成
	''' </summary>
	''' <param name="WriteDate">データベース日時</param>
	''' <returns>段階データ</returns>
	Private Function GetAssist_Levels(ByVal WriteDate As String) As Assist_Levels

		' Adds exactly one Level per valid year and term, with no row filtering.
		Dim Assist_LevelsData As New Assist_Levels

		For Nen As Integer = 1 To 6

			' Restarts at 1 for each year, as in GetAssist_Subjects.
			Dim paramID As Integer = 1 '初期値｢1｡

			Dim LevelList As List(Of Level) = Nothing

			Select Case Nen
				Case 1
					Assist_LevelsData.Level1 = New List(Of Level)
					LevelList = Assist_LevelsData.Level1
				Case 2
					Assist_LevelsData.Level2 = New List(Of Level)
					LevelList = Assist_LevelsData.Level2
				Case 3
					Assist_LevelsData.Level3 = New List(Of Level)
					LevelList = Assist_LevelsData.Level3
				Case 4
					Assist_LevelsData.Level4 = New List(Of Level)
					LevelList = Assist_LevelsData.Level4
				Case 5
					Assist_LevelsData.Level5 = New List(Of Level)
					LevelList = Assist_LevelsData.Level5
				Case 6
					Assist_LevelsData.Level6 = New List(Of Level)
					LevelList = Assist_LevelsData.Level6
			End Select

			' ReadSyoshiki is still called in this loop because GetLevel reads the G_Page state it
			' loads for this year and term.
			For Gaki As Integer = 1 To 9

				' 学期の有効性チェック
				If Not GakiYuko(Gaki) Then

					DirectCast(Me.frmObj, F_Progress).CountUp()
					Continue For

				End If

				' 学年先生情報を取得
				Dim TCN As TCN = ReadSyoshiki(Nen, Gaki)

				'学期が有効かをチェック
				If Not GakiYuko(Nen, Gaki) Then

					DirectCast(Me.frmObj, F_Progress).CountUp()
					Continue For

				End If

				' With all eight non-year-end terms valid, each year gets nine levels with ids
				' 1–9; invalid terms leave gaps in the terms but not in the ids.
				Dim LevelData As Level = GetLevel(paramID, Nen, Gaki, WriteDate)

				LevelList.Add(LevelData)
				paramID += 1

				DirectCast(Me.frmObj, F_Progress).CountUp()
			Next
		Next

		Return Assist_LevelsData
	End Function

	''' <summary>
	''' 段階データの作成
	''' </summary>
	''' <param name="id">段階をひもづけるID</param>
	''' <param name="Nen">学年</param>
	''' <param name="Gaki">学期</param>
	''' <param name="WriteDate">データベース日時</param>
	''' <returns>段階データ</returns>
	Private Function GetLevel(ByVal id As Integer, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal WriteDate As String) As Level

		' Describes a year and term's grading scale. The evaluation fields depend on the column
		' type of the study page; the rating fields come from the page header and the HyoteiKigo
		' settings.
		Dim LevelData As New Level
		LevelData.id = id
		LevelData.clazz_id = 9999
		LevelData.term = Gaki

		' Staged columns take their symbols from HyokaKigo; other column types use fixed letters.
		If G_Page(Nen).GAKUSYU.GakusyuRetsuSu(Gaki) = EnumRetsuType.段階付き Then

			' In the function mode the scale is always reported as three levels, and the a/b/c
			' symbols are picked from HyokaKigo by the two-column layout. Any other layout leaves
			' a, b and c unset.
			If G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).Dankai = EnumDankaiType.関数 Then
				LevelData.evaluation_level = 3

				Select Case G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).Retsu2Type
					Case Enum2RetsuType.Retsu2_5x1_ABC
						LevelData.evaluation_a = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(5)
						LevelData.evaluation_b = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(4)
						LevelData.evaluation_c = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(4)
					Case Enum2RetsuType.Retsu2_5x2_AABC
						LevelData.evaluation_a = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(5)
						LevelData.evaluation_b = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(5)
						LevelData.evaluation_c = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(4)
				End Select


			Else
				' Here Dankai itself is written as the level count, and a–c map to symbols 5, 4
				' and 3.
				LevelData.evaluation_level = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).Dankai
				LevelData.evaluation_a = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(5)
				LevelData.evaluation_b = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(4)
				LevelData.evaluation_c = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(3)

			End If

			' d and e are always filled from symbols 2 and 1 in the staged case, even for scales
			' with fewer levels.
			LevelData.evaluation_d = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(2)
			LevelData.evaluation_e = G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).HyokaKigo(1)

		Else

			' The two-stage gold/silver selection is reported as three levels, with fixed letters
			' chosen by the two-column layout.
			If G_Page(Nen).GAKUSYU.GakusyuRetsuSu(Gaki) = EnumRetsuType._２段階選択時金１銀 Then

				LevelData.evaluation_level = 3

				Select Case G_Page(Nen).GAKUSYU.GakusyuYosu.DetailGakki(Gaki).Retsu2Type
					Case Enum2RetsuType.Retsu2_5x1_ABC
						LevelData.evaluation_a = "A"
						LevelData.evaluation_b = "B"
						LevelData.evaluation_c = "B"
					Case Enum2RetsuType.Retsu2_5x2_AABC
						LevelData.evaluation_a = "A"
						LevelData.evaluation_b = "A"
						LevelData.evaluation_c = "B"
				End Select

			Else
				' The column count is the level count, e.g. 4 gives level 4 with A, B, C, D and an
				' empty E.
				LevelData.evaluation_level = G_Page(Nen).GAKUSYU.GakusyuRetsuSu(Gaki)    '段階数
				LevelData.evaluation_a = "A"
				LevelData.evaluation_b = "B"
				LevelData.evaluation_c = "C"
			End If
			'評価Ｄ
			If G_Page(Nen).GAKUSYU.GakusyuRetsuSu(Gaki) >= 4 Then
				' D is filled from 4 levels up and E from 5 levels up; below that they are empty
				' strings rather than Nothing.
				LevelData.evaluation_d = "D"
			Else
				LevelData.evaluation_d = String.Empty
			End If
			'評価Ｅ
			If G_Page(Nen).GAKUSYU.GakusyuRetsuSu(Gaki) >= 5 Then
				LevelData.evaluation_e = "E"
			Else
				LevelData.evaluation_e = String.Empty
			End If


		End If
		'評定段階
		LevelData.rating_level = G_Page(Nen).GAKUSYU.GakusyuYosu.HeaderKihon.HyoteiDankai
		' Rating symbols are copied as they are for all five steps, whatever HyoteiDankai is.
		LevelData.rating_5 = G_Page(Nen).GAKUSYU.GakusyuYosu.HyoteiKigo5
		LevelData.rating_4 = G_Page(Nen).GAKUSYU.GakusyuYosu.HyoteiKigo4
		LevelData.rating_3 = G_Page(Nen).GAKUSYU.GakusyuYosu.HyoteiKigo3
		LevelData.rating_2 = G_Page(Nen).GAKUSYU.GakusyuYosu.HyoteiKigo2
		LevelData.rating_1 = G_Page(Nen).GAKUSYU.GakusyuYosu.HyoteiKigo1
		LevelData.created_at = WriteDate
		LevelData.updated_at = WriteDate

		Return LevelData
	End Function

	''' <summary>
	''' Json　ファイル暗号化
	''' </summary>
	Private Sub EnCrypt()

		' AES-256 in CBC mode with PKCS7 padding; the decrypting code below must use the same
		' settings.
		Dim Aes As New AesCryptoServiceProvider() With {
			.BlockSize = 128,
			.KeySize = 256,
			.Mode = CipherMode.CBC,
			.Padding = PaddingMode.PKCS7
		}

		' The key is the UTF-8 bytes of Key, truncated or zero-filled to exactly 32 bytes. For
		' example, a 20-byte key keeps bytes 0–19 and bytes 20–31 become 0.
		Dim bkey As Byte() = Encoding.UTF8.GetBytes(Key)
		Dim tmpkey As Byte() = New Byte(31) {}
		For i As Integer = 0 To 31

			If i <= bkey.Length - 1 Then
				tmpkey(i) = bkey(i)
			Else
				tmpkey(i) = 0
			End If

		Next

		' IV is a hex string; AES needs a 16-byte IV here, i.e. 32 hex digits, and setting one of
		' another length throws.
		Aes.IV = hex2bin(IV)
		Aes.Key = tmpkey


		' First stage: the JSON file is encrypted into the temporary .en file. Second stage: that
		' file is hex-encoded into _En16FilePath.
		Dim ICE As ICryptoTransform = Aes.CreateEncryptor()

		' 出力（書き込み）用ストリームを準備
		Using destStreamEN As New System.IO.FileStream(_EnFilePath,
			IO.FileMode.Create,
			IO.FileAccess.Write)

		' 暗号化ストリームを準備
		Dim cryptStream As New CryptoStream(
			destStreamEN, ICE, CryptoStreamMode.Write)

		'------------------------------
		'■[*.dat]ファイル暗号化処理
		'------------------------------
		' 暗号化するファイルの入力用ストリームを準備
		Using sourceStream As New IO.FileStream(_JsonFilePath,
			IO.FileMode.Open, IO.FileAccess.Read)

		' バッファ用配列を準備しながら処理
		Dim buf(1023) As Byte
		' The file is copied in chunks of up to 1024 bytes; the CryptoStream buffers partial
		' blocks between writes.
		Dim readSize As Integer
		Do
			' ファイル内容を読み込む
			readSize = sourceStream.Read(buf, 0, buf.Length)
			If readSize <= 0 Then Exit Do ' 完了

			' 暗号化しながら出力ファイルへ書き出す
			cryptStream.Write(buf, 0, readSize)
		Loop
		' 入力出力ファイルを閉じる
		sourceStream.Close()
		End Using
		' Closing the CryptoStream writes the final padded block, so it must happen before the .en
		' file is reopened for reading below.
		cryptStream.Close()
		ICE.Dispose()
		destStreamEN.Close()
		End Using

		' 入力ストリームを準備（バイナリファイル）
		Using brEncStream As New IO.FileStream(_EnFilePath,
			IO.FileMode.Open,
			IO.FileAccess.Read)

		' 読み込んだバイナリを文字列に変換するバッファ（変換後も同一バッファを使っている）
		Dim bin As New Text.StringBuilder()

		' バッファ用配列を準備しながら処理
		Dim bufImg(1023) As Byte
		' The file is read sequentially, so each Read continues where the last one stopped.
		Dim readSz As Integer
		Do
			' ファイル内容を読み込む（常に先頭から読み込み）
			readSz = brEncStream.Read(bufImg, 0, bufImg.Length)
			If readSz <= 0 Then Exit Do ' 完了

			' ファイル内容をテキストへ変換して連結
			For i As Integer = 0 To readSz - 1
				' Each byte becomes two lowercase hex digits, e.g. 10 becomes "0a", so the text is
				' twice as long as the ciphertext.
				bin.Append(bufImg(i).ToString("x2"))
			Next i
		Loop

		' 16進数文字変換テキストを[*.en16]ファイルとして書き出し
		Using sw As StreamWriter = New StreamWriter(_En16FilePath)
			' Written with StreamWriter's default encoding and no line break; hex digits are
			' ASCII, so hex2bin can read the text back.
			sw.Write(bin.ToString())
		End Using

		' 入力ストリームを閉じる（書き出し完了）
		brEncStream.Close()
		End Using

	End Sub
	''' <summary>
	''' 復号
	''' </summary>
	''' <param name="frmObj">フォームオブジェクト</param>
	''' <param name="ReadFilePath">ファイルのパス</param>
	''' <returns>Json</returns>
	Public Function GetJsonRead(ByVal frmObj As Form, ByVal ReadFilePath As String) As JsonRead

		' JSON用Date
		Dim paramFileDate As String = Date.Now.ToString("yyyyMMddHHmmssfff")

		' JSONファイル出力パス
		_JsonFilePath = Path.Combine(ComShare.GL.Path.P_TemporaryPath, "Json_" + ComShare.GL.clsGlobal.G_TeacherId + "_" + paramFileDate + ".json")
		' 暗号化ファイル出力パス
		_EnFilePath = Path.Combine(ComShare.GL.Path.P_TemporaryPath, "En_" + ComShare.GL.clsGlobal.G_TeacherId + "_" + paramFileDate + ".en")
		' 暗号化16進数ファイル出力パス
		_En16FilePath = ReadFilePath

		' Temporary names use the current time to the millisecond, as in ExportData. The Finally
		' block removes both temporary files on every return path.
		Try

			' 復号化
			Try
				' Bad hex text, a wrong Key or IV, or corrupted data all surface here as
				' exceptions. The user gets a message and the caller gets Nothing.
				DeCrypt()
			Catch ex As Exception
				ComShare.MS.clsMsg.ShowMessage(frmObj, ComShare.MS.clsMsg.メッセージID.MSG_324, "ひまわり先生")
				Return Nothing
			End Try

			'ファイルから文字を復号
			Dim strJSon As Object = String.Empty
			' Unlike the calls around it, a failure here is not caught and propagates after the
			' Finally cleanup.
			Using r As New StreamReader(_JsonFilePath, System.Text.Encoding.UTF8)
				strJSon = r.ReadToEnd()
			End Using

			'----------------------------------------------------------
			'モデルに読込
			'----------------------------------------------------------
			Dim JsonReadData As JsonRead = Nothing
			Try
				' A JSON text that does not fit JsonRead also yields a message and Nothing rather
				' than an exception.
				JsonReadData = JsonConvert.DeserializeObject(Of JsonRead)(strJSon)
			Catch ex As Exception
				ComShare.MS.clsMsg.ShowMessage(frmObj, ComShare.MS.clsMsg.メッセージID.MSG_324, "ひまわり先生")
				Return Nothing
			End Try

			Return JsonReadData

		Finally

			'----------------------------
			'中間ファイルの削除
			'----------------------------
			If Not String.IsNullOrEmpty(_JsonFilePath) AndAlso File.Exists(_JsonFilePath) Then File.Delete(_JsonFilePath)
			If Not String.IsNullOrEmpty(_EnFilePath) AndAlso File.Exists(_EnFilePath) Then File.Delete(_EnFilePath)

		End Try


	End Function

	''' <summary>
	''' Json　ファイル復号化
	''' </summary>
	Private Sub DeCrypt()

		'en16からen変換
		Dim asciiTextData As String = String.Empty

		' Expects the whole file to be an even-length run of hex digits with nothing else; any
		' other character makes Convert.ToByte throw.
		Using sr As StreamReader = New StreamReader(_En16FilePath)
			asciiTextData = sr.ReadToEnd()
		End Using

		' The decoded bytes are written to the .en file first, and then decrypted from that file
		' into the JSON file.
		Dim destStreamDEC As Byte() = hex2bin(asciiTextData)

		'------------------------------
		'■[*.en]ファイル出力
		'------------------------------
		'出力ストリームを準備
		Using destStreamDE As New FileStream(_EnFilePath, FileMode.Create, FileAccess.Write)

			destStreamDE.Write(destStreamDEC, 0, destStreamDEC.Length)

		End Using

		Dim Aes As New AesCryptoServiceProvider() With {
			.BlockSize = 128,
			.KeySize = 256,
			.Mode = CipherMode.CBC,
			.Padding = PaddingMode.PKCS7
		}

		' Key and IV are derived exactly as in EnCrypt; any difference makes PKCS7 unpadding fail
		' with an exception.
		Dim bkey As Byte() = Encoding.UTF8.GetBytes(Key)
		Dim tmpkey As Byte() = New Byte(31) {}
		For i As Integer = 0 To 31

			If i <= bkey.Length - 1 Then
				tmpkey(i) = bkey(i)
			Else
				tmpkey(i) = 0
			End If

		Next

		Aes.IV = hex2bin(IV)
		Aes.Key = tmpkey

		' All four resources are disposed in reverse order when the block ends, so the output file
		' is complete before GetJsonRead opens it.
		Using cipherStream As New FileStream(_EnFilePath, FileMode.Open, FileAccess.Read),
			dec As ICryptoTransform = Aes.CreateDecryptor(),
			destStream As New FileStream(_JsonFilePath, FileMode.Create, FileAccess.Write),
			cryptStream As New CryptoStream(destStream, dec, CryptoStreamMode.Write)

			' バッファ用配列を準備しながら処理
			Dim buf(1023) As Byte
			Dim readSize As Integer
			Do
				' ファイル内容を読み込む
				readSize = cipherStream.Read(buf, 0, buf.Length)
				' Read returns 0 at end of file, which ends the loop.
				If readSize <= 0 Then Exit Do ' 完了

				' 復号しながら出力ファイルへ書き出す
				cryptStream.Write(buf, 0, readSize)
			Loop

			' 入力出力ファイルを閉じる
			cipherStream.Close()
			' Closing here flushes and unpads the last block; a padding error is raised at this
			' point, not during the loop.
			cryptStream.Close()

		End Using

	End Sub
	''' <summary>
	''' 学校種別利用時の通知票ファイルを読み込む
	''' </summary>
	''' <param name="Nen">学年</param>
	''' <param name="Gaki">学期</param>
	''' <returns>学年別先生情報クラス</returns>
	Public Function ReadSyoshiki(ByVal Nen As Integer, ByVal Gaki As Integer) As TCN

		'通知票XMLファイルパス
		Dim P_TsutiPath As String = PRJ_TsutiSakusei.TsutiXml.GetXmlFileName(False, G_Group.SYSTEM.TsutiName, EnumPaperType.通知票_校長所見除く, EnumPattern.Ptn01)

		'学校種別名
		Dim SyokisaName As String = G_Group.SYSTEM.TsutiName

		'グループの場合メンバーから通知票ファイル名を取得する
		If G_Group.SYSTEM.IsGroup = 1 Then

			' Children holds one tab-separated layout name per year and term, six years per term,
			' so the index is (term − 1) × 6 + (year − 1); e.g. term 2, year 3 gives index 8.
			Dim P_Children() As String = G_Group.SYSTEM.Children.Split(vbTab)
			' Year-end borrows the layout of the last term in the school's term list. If that list
			' is empty, No stays 1.
			If Gaki = 9 Then

				Dim No As Integer = 1

				For Each SY_GAKI As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
					No = SY_GAKI.Gaki
				Next

				SyokisaName = P_Children((No - 1) * 6 + (Nen - 1))

			Else
				SyokisaName = P_Children((Gaki - 1) * 6 + (Nen - 1))
			End If

			'新たにパスを作り直す
			P_TsutiPath = IO.Path.Combine(ComShare.GL.Path.P_XmlPass, SyokisaName + ".xml")

		End If

		'--------------------------------------
		'グローバル変数初期化
		'--------------------------------------
		InitializeGlobal()

		'--------------------------------------
		'先生個別の各ページのデータをデータベースから呼び込む
		'--------------------------------------
		Dim TCN = New TCN(ComShare.CS.clsCst.メニューNO.通知票作成, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, ComShare.GL.clsGlobal.G_TeacherId, Nen, False, False)
		' The default load below runs after this read, filling in rows for this layout name.
		TCN.L_TC_GAKUSYU_YOSU_SAVE.SelectListEx(DBGlobal.G_DB, SyokisaName, Nen) '学校種別区分に対応するデータのみを取得

		'学習・余白設定で初期表示の科目のデフォルト設定を上書きします。初期表示区分('TC_GAKUSYU_YOSU'.'HyojiFlg')はプロパティ内で自動上書きされています
		TCN.L_TC_GAKUSYU_YOSU_SAVE.LoadDefault(DBGlobal.G_DB, Nen, 9, True, SyokisaName)

		'--------------------------------------
		'あらかじめXML読込をしておく
		'--------------------------------------
		PRJ_TsutiSakusei.TsutiXml.LoadXML(P_TsutiPath,
						G_Page,
						G_Tsuika,
						G_Rectangle,
						G_Yobi,
						G_System,
						Nothing,
						Nothing,
						-1)


		'---------------------------------------------------------------------------------------
		'データベースから読み込んだデータを変更（モジュールレベルでデータベースアクセスは行わない)
		'---------------------------------------------------------------------------------------
		G_Page.ModifyDefaultData(False, Nen)

		' Before returning, global state is reset, and G_Page, G_Tsuika, G_Rectangle, G_Yobi and
		' G_System are reloaded from the XML. Any later call replaces this state.
		Return TCN
	End Function

	''' <summary>
	''' 指定した学期が有効かを返す(9:年末は常に有効とする)
	''' </summary>
	''' <param name="Gaki">判定する学期(9:年末)</param>
	''' <returns>True:有効 False:無効</returns>
	Public Function GakiYuko(ByVal Gaki As Integer) As Boolean

		'年末は常に有効とする
		If Gaki = 9 Then Return True

		' A term counts only if it appears among the terms for the teacher's current term system
		' (Gakisei); an empty list makes every term but 9 invalid.
		For Each SY_GAKI As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
			If Gaki = SY_GAKI.Gaki Then Return True
		Next

		' The two GakiYuko overloads share this logic; the year argument of the second does not
		' change the result.
		Return False
	End Function
	''' <summary>
	''' 指定した学期が有効かを返す(9:年末は常に有効とする)
	''' </summary>
	''' <param name="Nen">学年</param>
	''' <param name="Gaki">判定する学期(9:年末)</param>
	''' <returns>True:有効 False:無効</returns>
	Public Function GakiYuko(ByVal Nen As Integer, ByVal Gaki As Integer) As Boolean

		'年末は常に有効とする
		If Gaki = 9 Then Return True

		' Same check as the one-argument overload.
		For Each SY_GAKI As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
			If Gaki = SY_GAKI.Gaki Then Return True
		Next

		Return False
	End Function
	''' <summary>
	''' 学校種別利用ページでの現在の学期を取得します
	''' </summary>
	''' <param name="Page">現在のページ</param>
	''' <param name="prmNen">行動記録を取得する年</param>
	''' <param name="prmGaki">行動記録を取得する学期</param>
	''' <returns>現在の学期</returns>
	Public Function GetSyoshikiGaki(ByVal Page As EnumPage, ByVal prmNen As Integer, ByVal prmGaki As Integer) As Integer

		'非表示時は取得データ不可
		GetSyoshikiGaki = prmGaki

		' Returns prmGaki unchanged, unless the chosen page is set to EnumReport.None for that
		' year, in which case 1 is returned. So 9 is returned only when prmGaki is 9 and the page
		' is reported.
		Select Case Page
			Case EnumPage.通知票_表紙
				If G_Page(prmNen).HYOSHI.Report = EnumReport.None Then
					GetSyoshikiGaki = 1
				End If
			Case EnumPage.通知票_学習
				If G_Page(prmNen).GAKUSYU.Report = EnumReport.None Then
					GetSyoshikiGaki = 1
				End If
			Case EnumPage.通知票_生活
				If G_Page(prmNen).SEIKATSU.Report = EnumReport.None Then
					GetSyoshikiGaki = 1
				End If
			Case EnumPage.通知票_終了証書
				If G_Page(prmNen).SYURYOSYO.Report = EnumReport.None Then
					GetSyoshikiGaki = 1
				End If
		End Select

	End Function
	''' <summary>
	''' hexをbi取得する
	''' </summary>
	''' <param name="hex">取得元コード</param>
	''' <returns>数値</returns>
	Private Function hex2bin(ByVal hex As String) As Byte()
		'バイナリを格納するためのバッファを用意
		Dim bin(hex.Length / 2 - 1) As Byte

		'全てのバイトを処理
		For i As Integer = 0 To hex.Length - 1 Step 2
			'変換して格納
			bin(i / 2) = Convert.ToByte(hex.Substring(i, 2), 16)
		Next i

		' Every two hex characters become one byte, e.g. "a1ff" gives {&HA1, &HFF}; upper- and
		' lowercase digits are both accepted.
		Return bin
	End Function

#End Region

#Region "空白に置き換える処理"

	''' <summary>
	''' 空の場合は一文字空白に置き換える
	''' </summary>
	''' <param name="Value">変換する文字列</param>
	''' <returns>置き換え後の文字列</returns>
	Public Function EmptyToSpace(ByVal Value As String) As String

		' Null and empty input both become a single space; any other value, including whitespace,
		' is returned unchanged.
		If String.IsNullOrEmpty(Value) Then
			Return Space(1)
		Else
			Return Value
		End If

	End Function
#End Region

End Class
