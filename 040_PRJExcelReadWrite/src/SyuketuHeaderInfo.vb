' Extends HeaderBaseInfo with month numbers kept as boxed Objects, so they can pass to the base as
' an array. Month is set by the constructor or by ReadHeader, and must be set before
' GetHeaderInfoEx is called.
Option Strict On
Option Explicit On

''' <summary>
''' 出欠用ヘッダークラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class SyuketuHeaderInfo
	Inherits HeaderBaseInfo

	Public Property Month As List(Of Object)

	Public Sub New(ByVal DataId As String,
					ByVal CL As ComClass.CL,
					ByVal prmGaki As Integer,
					ByVal lstMonth As List(Of Integer))

		MyBase.New(DataId, CL, prmGaki)

		' With a Nothing list, Month stays Nothing.
		If lstMonth IsNot Nothing Then
			Month = New List(Of Object)
			Dim wkM As Integer
			For Each wkM In lstMonth
				Month.Add(wkM)
			Next
		End If

	End Sub

	Public Sub New()
	End Sub

	''' <summary>
	''' Header部分の情報を取得する。出力用にString
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overloads Function GetHeaderInfoEx() As List(Of String)
		Return MyBase.GetHeaderInfoEx(Me.Month.ToArray)
	End Function

	''' <summary>
	''' Header部分の情報を取得する。(読込時はInteger変換)
	''' </summary>
	''' <param name="xls"></param>
	''' <remarks></remarks>
	Public Overloads Sub ReadHeader(ByVal xls As ComControl.ComExcelEx)

		Dim lstString As List(Of String) = MyBase.ReadHeader(xls)

		Me.Month = New List(Of Object)
		Dim wk As String
		For Each wk In lstString
			' CInt throws if a header string is not numeric; a "3" becomes 3.
			Month.Add(CInt(wk))
		Next

	End Sub

End Class
