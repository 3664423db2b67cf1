''' <summary>
''' Property holder for one sheet column: its kind (観点 by default, or 評定 or 合計), its position and
''' span, its subject and 観点 codes and names, and its start and last flags.
''' </summary>
Public Class GaksyuInfo
	Public Enum Enum学習のようす
		観点 = 0
		評定 = 1
		合計 = 2
	End Enum

	Public Property ColType As Enum学習のようす = Enum学習のようす.観点
	Public Property ColIndex As Integer = 0
	Public Property ColSpan As Integer = 0
	Public Property SubjectCd As Integer = 0
	Public Property SubjectNm As String = String.Empty
	Public Property KantenCd As Integer = 0
	Public Property KantenNm As String = String.Empty
	Public Property StartCol As Boolean = False
	Public Property LastCol As Boolean = False

End Class
