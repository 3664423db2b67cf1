' Tags a sheet column with the subject and 観点 it belongs to by writing comma-separated text into
' row 1 of that column. Write builds the tag from the current fields. Read parses the tag back and
' also stores the column in Col, so a sheet written with Write can be matched column by column
' when it is read.
Imports ComControl

Public Class HyokaHyoteiInfo
	Public Property SheetName As String
	Public Property Hyotei As Boolean = False
	Public Property SubjectCd As Integer = 0
	Public Property KantenCd As Integer = 0
	Public Property Col As Integer = 0

	Public Sub New(prmSubjectCd As Integer, prmKantenCd As Integer)
		SubjectCd = prmSubjectCd
		KantenCd = prmKantenCd
	End Sub

	''' <summary>
	''' A 評定 column carries only a subject, so KantenCd keeps its default of 0.
	''' </summary>
	Public Sub New(prmSubjectCd As Integer)
		Hyotei = True
		SubjectCd = prmSubjectCd
	End Sub

	Public Sub New()
	End Sub

	''' <summary>
	''' 知識・非確率の下にデータを埋め込む
	''' </summary>
	''' <param name="xls"></param>
	''' <param name="intCol"></param>
	''' <remarks></remarks>
	Public Sub Write(xls As ComExcel, intCol As Integer)
		' A leading "0" marks a 観点 column and "1" marks a 評定 column. For example, SubjectCd 3 with
		' KantenCd 2 gives "0,3,2", and a 評定 column for subject 3 gives "1,3".
		If Me.Hyotei = False Then
			xls.SetValue(1, intCol, String.Join(",", New String() {"0", Me.SubjectCd.ToString(), Me.KantenCd.ToString()}))
		Else
			xls.SetValue(1, intCol, String.Join(",", New String() {"1", Me.SubjectCd.ToString()}))
		End If
	End Sub

	''' <summary>
	''' 知識・非確率の下のデータを読む
	''' </summary>
	''' <param name="xls"></param>
	''' <param name="intCol"></param>
	''' <remarks></remarks>
	Public Function Read(xls As ComExcelEx, intCol As Integer) As Boolean
		Dim strMsg As String = CStr(xls.CellEx(1, intCol))

		' An empty row-1 cell means the column has no tag; False is returned and Col is left
		' unchanged.
		If String.IsNullOrEmpty(strMsg) Then
			Return False
		End If

		Me.Col = intCol

		Dim strWork() As String = strMsg.Split(","c)
		' Any first field other than "0" is read as 評定, and only the subject code is taken from
		' it.
		If strWork(0) = "0" Then
			Me.Hyotei = False
			Me.SubjectCd = Integer.Parse(strWork(1))
			Me.KantenCd = Integer.Parse(strWork(2))
		Else
			Me.Hyotei = True
			Me.SubjectCd = Integer.Parse(strWork(1))
		End If

		Return True
	End Function

End Class
