''' <summary>
''' T02 生活
''' </summary>
''' <remarks></remarks>
Public Class SeikatuHeaderInfo
	Inherits HeaderBaseInfo

	Public Property SyosikiMei As String
	Public Property Nenkan As Integer
	Public Property HyokaKigo1 As String
	Public Property HyokaKigo2 As String
	Public Property HyokaKigo3 As String
	Public Property LastKomoku As Integer
	Public Property LastSumRow As Integer

	Public Sub New(CL As ComClass.CL, prmGaki As Integer)
		' The data id is fixed to "T02" for this sheet kind, so callers pass only CL and the term.
		MyBase.New("T02", CL, prmGaki)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' 生活のデータを読み込みListで返す
	''' </summary>
	''' <returns></returns>
	Public Shadows Function GetHeaderInfo() As List(Of String)
		' The order here (SyosikiMei, Nenkan, then 評語 symbols 1 to 3) must match the list
		' positions that ReadHeader reads back.
		Dim lstData As List(Of String) = MyBase.GetHeaderInfo(SyosikiMei, Nenkan,
															 HyokaKigo1, HyokaKigo2, HyokaKigo3)
		Return lstData
	End Function

	Public Shadows Sub ReadHeader(xls As ComControl.ComExcelEx)
		Dim lstData As List(Of String) = MyBase.ReadHeader(xls)
		SyosikiMei = lstData(0)
		' Nenkan is the only value parsed, and it throws if position 1 is not a whole number; the
		' symbols are kept as text.
		Nenkan = Integer.Parse(lstData(1))
		HyokaKigo1 = lstData(2)
		HyokaKigo2 = lstData(3)
		HyokaKigo3 = lstData(4)
	End Sub

	''' <summary>
	''' 評語記号のリストを作る
	''' </summary>
	''' <param name="strSeparator"></param>
	''' <returns></returns>
	Public Function KigoList(strSeparator As String) As String
		' Symbols are taken from 3 down to 1 and empty ones are skipped. For example, 1="A", 2="B"
		' and an empty 3 with separator "," give "B,A".
		Dim lstKigo As List(Of String) = New List(Of String)
		If Not String.IsNullOrEmpty(HyokaKigo3) Then lstKigo.Add(HyokaKigo3)
		If Not String.IsNullOrEmpty(HyokaKigo2) Then lstKigo.Add(HyokaKigo2)
		If Not String.IsNullOrEmpty(HyokaKigo1) Then lstKigo.Add(HyokaKigo1)
		Return String.Join(strSeparator, lstKigo.ToArray())
	End Function

End Class
