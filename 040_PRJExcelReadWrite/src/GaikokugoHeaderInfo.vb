''' <summary>
''' Header info for one sheet kind with no fields of its own: GetHeaderInfo and ReadHeader both pass
''' straight to HeaderBaseInfo, and ReadHeader discards the list the base returns.
''' </summary>
Public Class GaikokugoHeaderInfo
	Inherits HeaderBaseInfo

	Public Sub New(DataId As String, CL As ComClass.CL, prmGaki As Integer)
		MyBase.New(DataId, CL, prmGaki)
	End Sub

	Public Sub New()
		MyBase.New()

	End Sub

	Public Shadows Function GetHeaderInfo() As List(Of String)
		Dim lstData As List(Of String) = MyBase.GetHeaderInfo()
		Return lstData
	End Function

	Public Shadows Sub ReadHeader(xls As ComControl.ComExcelEx)
		Dim lstData As List(Of String) = MyBase.ReadHeader(xls)
	End Sub

End Class
