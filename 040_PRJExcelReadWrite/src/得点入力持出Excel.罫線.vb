Imports JalvoRia.ExcelCreator

''' <summary>
''' 得点入力持出Excel の罫線（範囲への代入の形で書く）
''' </summary>
Partial Public Class 得点入力持出Excel

    ''' <summary>範囲の左の罫線</summary>
    Public Shadows WriteOnly Property Left(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer) As BorderStyle
        Set(value As BorderStyle)
            ' Lets callers write Left(r1, c1, r2, c2) = style. The setter forwards to the base
            ' method, which draws a black line on the range's left edge.
            MyBase.Left(intRow1, intCol1, intRow2, intCol2, value)
        End Set
    End Property

    ''' <summary>範囲の右の罫線</summary>
    Public Shadows WriteOnly Property Right(ByVal intRow1 As Integer, ByVal intCol1 As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer) As BorderStyle
        Set(value As BorderStyle)
            ' Same assignment form for the right edge.
            MyBase.Right(intRow1, intCol1, intRow2, intCol2, value)
        End Set
    End Property
End Class
