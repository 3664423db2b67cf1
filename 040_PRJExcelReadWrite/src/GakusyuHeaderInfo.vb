''' <summary>
''' Header info that adds a form name and three numeric settings on top of HeaderBaseInfo.
''' GetHeaderInfo hands SyosikiMei, Nenkan, HyokaDankai and HyoteiDankai to the base in that order.
''' ReadHeader takes them back from positions 0 to 3 of what the base reads, so the two orders must
''' stay the same. Integer.Parse throws if position 1, 2 or 3 is not a whole number. The other
''' properties are not part of this round trip.
''' </summary>
Public Class GakusyuHeaderInfo
	Inherits HeaderBaseInfo

	Public Property SyosikiMei As String
	Public Property Nenkan As Integer
	Public Property HyokaDankai As Integer
	Public Property HyoteiDankai As Integer
	Public Property HyokaHyoteiDankai As Integer
	Public Property HyoteiUmu As Boolean = False
	Public Property LastSumRow As Integer
	Public Property LastKanten As Integer

	Public Sub New(DataId As String, CL As ComClass.CL, prmGaki As Integer)
		MyBase.New(DataId, CL, prmGaki)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	Public Shadows Function GetHeaderInfo() As List(Of String)
		Dim lstData As List(Of String) = MyBase.GetHeaderInfo(SyosikiMei, Nenkan, HyokaDankai, HyoteiDankai)
		Return lstData
	End Function

	Public Shadows Sub ReadHeader(xls As ComControl.ComExcelEx)
		Dim lstData As List(Of String) = MyBase.ReadHeader(xls)
		SyosikiMei = lstData(0)
		Nenkan = Integer.Parse(lstData(1))
		HyokaDankai = Integer.Parse(lstData(2))
		HyoteiDankai = Integer.Parse(lstData(3))
	End Sub

End Class
