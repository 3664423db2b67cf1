' Describes one line series: its title, its values, its line colour and its point-mark style.
Imports System.Drawing

Public Class LinerGraphItem

    Public Enum GraphMarkType
        菱形
        四角
        円
        三角
    End Enum

    Property Title As String = String.Empty
    ''' <summary>
    ''' Has no default, so it stays Nothing until a caller assigns an array, as NenkanSuiiGraph does
    ''' once per term list.
    ''' </summary>
    Property Datas As Integer()
    Property LineColor As Drawing.Color = Color.Black
    Property MarkType As GraphMarkType = GraphMarkType.菱形
    Property MarkColor As Drawing.Color = Color.Black
    Property UseMarkColor As Boolean = False


End Class
