' Plain data holder with settable properties: every number defaults to zero, the text to
' String.Empty and the kind to 評価.
Option Strict On
Option Explicit On

''' <summary>
''' 生活のようすの項目
''' </summary>
''' <remarks>
''' </remarks>
Public Class SeikatuInfo

	Public Enum Enum生活のようす
		評価
		合計
	End Enum
	Public Property ColType As Enum生活のようす = Enum生活のようす.評価
	Public Property ColIndex As Integer = 0
	Public Property ColSpan As Integer = 0
	Public Property RenNo As Integer = 0
	Public Property KomokuNm As String = String.Empty
End Class
