' Extends HeaderBaseInfo with three header fields, and the parameterized constructor fixes the
' data id to "T10". GetHeaderInfo sends the fields to the base in the order SyosikiMei, Nenkan,
' KobetuOption, and ReadHeader expects that same order back.
Option Strict On
Option Explicit On

''' <summary>
''' 特別活動用ヘッダークラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class TokugakuHeaderInfo
	Inherits HeaderBaseInfo

	Public Property SyosikiMei As String
	Public Property Nenkan As Integer
	Public Property KobetuOption As Integer

	Public Sub New(ByVal CL As ComClass.CL,
					ByVal prmGaki As Integer)

		MyBase.New("T10", CL, prmGaki)

	End Sub

	Public Sub New()

	End Sub

	''' <summary>
	''' Header部分の情報を取得する。
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overloads Function GetHeaderInfo() As List(Of String)
		Return MyBase.GetHeaderInfo(New Object() {SyosikiMei, Nenkan, KobetuOption})
	End Function


	''' <summary>
	''' Header部分の情報を取得する。(読込時はInteger変換)
	''' </summary>
	''' <param name="xls"></param>
	''' <remarks></remarks>
	Public Overloads Sub ReadHeader(ByVal xls As ComControl.ComExcelEx)

		Dim lstString As List(Of String) = MyBase.ReadHeader(xls)

		SyosikiMei = lstString(0)
		' Integer.Parse throws on non-numeric text, and fewer than three strings raise an index
		' error.
		Nenkan = Integer.Parse(lstString(1))
		KobetuOption = Integer.Parse(lstString(2))

	End Sub

End Class
