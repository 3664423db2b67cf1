' Reads an Excel sheet of 出欠の記録 into DataInfo entries. Each read routine first loads the sheet
' header into a SyuketuHeaderInfo. It then checks the teacher's Syuseki input mode and, for
' monthly sheets, the term's month range against the sheet. Next it calls ReadJido to find the
' student rows and appends DataInfo items to the caller's DataList. When a routine returns False,
' a message has already been shown and no entries have been added.
Option Explicit On

Imports ComClass
Imports ComControl
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal
Imports ComShare.MS

Public Class 読込Excel
	Inherits ComExcelEx

	Public Function ReadJido(f As Form, xls As ComExcelEx, CL As CL, info As HeaderBaseInfo) As List(Of JidoInfo)
		'ヘッダー情報を読み
		Dim lstData As List(Of JidoInfo)
		Dim strJido As String
		Dim datJido As JD_BASE
		Dim jido As JidoInfo

		lstData = New List(Of JidoInfo)

		' Column 1 of each row from JidoRow to LastRow holds the student id. Rows whose lookup
		' gives an empty JidoId are skipped.
		For intRow As Integer = info.JidoRow To info.LastRow

			strJido = CType(xls.CellEx(intRow, 1), String)

			datJido = CL.L_JD_BASE.FindData(strJido)

			If String.IsNullOrEmpty(datJido.JidoId) = False Then

				jido = New JidoInfo
				jido.DAT = datJido
				jido.Row = intRow

				lstData.Add(jido)

			End If

		Next

		' The message is shown here, so callers only need to return False on an empty list.
		If lstData.Count = 0 Then
			clsMsg.ShowMessage(f, clsMsg.メッセージID.出力対象データがありません_)
		End If

		Return lstData
	End Function

	Public Function GetCellValue(intRow As Integer, intCol As Integer) As String

		' An empty cell yields an empty string instead of failing in ToString.
		If CellEx(intRow, intCol) Is Nothing Then Return String.Empty
		Dim strLine As String = CellEx(intRow, intCol).ToString()
		Dim strMsg As String = String.Empty

		' Line breaks are normalised: a lone LF becomes CRLF, and an LF already preceded by CR is
		' kept as it is. For example, "a" LF "b" becomes "a" CRLF "b".
		For i = 0 To strLine.Length - 1
			If strLine(i) = vbLf Then
				If i <> 0 AndAlso strLine(i - 1) = vbCr Then
					strMsg += strLine(i)
				Else
					strMsg += vbCrLf
				End If
			Else
				strMsg += strLine(i)
			End If
		Next
		Return strMsg
	End Function


	''' <summary>
	''' 月別の出欠の記録の読込
	''' </summary>
	''' <param name="CL"></param>
	''' <param name="DataList"></param>
	''' <param name="lstError"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function 出欠の記録_月別(f As Form, CL As CL, DataList As List(Of DataInfo), lstError As List(Of Object())) As Boolean

		'月別の出欠の記録の読込
		Dim info As New SyuketuHeaderInfo()
		info.ReadHeader(Me)

		Dim datTC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)

		' Syuseki 3 and Syuseki 0 both reject a monthly sheet, each with its own message.
		If datTC_FNC.Syuseki = 3 Then
			clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の入力方法が出席簿入力になっています。" & vbCrLf & "出欠の記録のデータは読み込めません。")
			Return False
		End If

		If datTC_FNC.Syuseki = 0 Then
			clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の入力方法が異なります。" & vbCrLf & "入力方法を揃えて読み込んでください。")
			Return False
		End If

		' For terms 1 to 3, the sheet's first and last month must equal that term's F and T
		' settings. Any other Gaki value skips this check.
		Select Case info.Gaki
			Case 1
				If G_TC.D_TC_INFO.F1 <> info.Month(0) OrElse
					G_TC.D_TC_INFO.T1 <> info.Month(info.Month.Count - 1) Then
					clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の月の範囲の設定が異なります。" & vbCrLf & "月の範囲を揃えて読み込んでください。")
					Return False
				End If
			Case 2
				If G_TC.D_TC_INFO.F2 <> info.Month(0) OrElse
					G_TC.D_TC_INFO.T2 <> info.Month(info.Month.Count - 1) Then
					clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の月の範囲の設定が異なります。" & vbCrLf & "月の範囲を揃えて読み込んでください。")
					Return False
				End If
			Case 3
				If G_TC.D_TC_INFO.F3 <> info.Month(0) OrElse
					G_TC.D_TC_INFO.T3 <> info.Month(info.Month.Count - 1) Then
					clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の月の範囲の設定が異なります。" & vbCrLf & "月の範囲を揃えて読み込んでください。")
					Return False
				End If
		End Select

		Dim lstJido As List(Of JidoInfo)

		lstJido = ReadJido(f, Me, CL, info)
		If lstJido.Count = 0 Then
			Return False
		End If

		' Each month uses a block of 10 columns starting at DataCol. For example, with DataCol 5
		' and three months the entries read from columns 5, 15 and 25.
		For Each jido As JidoInfo In lstJido
			Dim intCol As Integer = info.DataCol
			For Each obj In info.Month
				Dim intM As Integer = CType(obj, Integer)
				DataList.Add(New DataInfo(Me, info, intM, jido, intCol, lstError))
				intCol += 10
			Next

			' Each student gets one more entry at the column just after the last month block,
			' which is column 35 in the example above.
			DataList.Add(New DataInfo(Me, info, jido, intCol))

		Next


		Return True

	End Function


	''' <summary>
	''' 学期別の出欠の記録の読込み
	''' </summary>
	''' <param name="CL"></param>
	''' <param name="DataList"></param>
	''' <param name="lstError"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function 出欠の記録_学期別(f As Form, CL As CL, DataList As List(Of DataInfo), lstError As List(Of Object())) As Boolean
		Dim intCol As Integer

		Dim info As New SyuketuHeaderInfo()
		info.ReadHeader(Me)

		Dim datTC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)

		If datTC_FNC.Syuseki = 3 Then
			clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の入力方法が出席簿入力になっています。" & vbCrLf & "出欠の記録のデータは読み込めません。")
			Return False
		End If

		' Syuseki 1 rejects the sheet unless Gaki is 9.
		If info.Gaki <> 9 AndAlso datTC_FNC.Syuseki = 1 Then
			clsMsg.ShowMessage(f, clsMsg.メッセージID.汎用メッセージowari_x2, "出欠の記録の入力方法が異なります。" & vbCrLf & "入力方法を揃えて読み込んでください。")
			Return False
		End If

		Dim lstJido As List(Of JidoInfo)

		lstJido = ReadJido(f, Me, CL, info)
		If lstJido.Count = 0 Then
			Return False
		End If


		For Each jido As JidoInfo In lstJido
			intCol = info.DataCol
			' When Gaki is 9, the DataCol entry is left out and only the LastCol entry is added
			' for each student.
			If info.Gaki <> 9 Then
				DataList.Add(New DataInfo(Me, info, jido, info.DataCol, lstError))
			End If
			DataList.Add(New DataInfo(Me, info, jido, info.LastCol))
		Next
		Return True

	End Function

End Class
