' Turns off data printing for the chart by returning False from PrintData. On a chart with exactly
' three vertices, it reports True for every vertex from index 1 onward; otherwise it returns the
' TopDown value it was given.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ComClass


Public Class KantenNenkanChart
    Inherits KantenSindanChart


    Protected Overrides Function PrintData() As Boolean


        Return False

    End Function


    Protected Overrides Function ChangeTopDown(ByVal intVertexCount As Integer, ByVal intVertexIndex As Integer, ByVal TopDown As Boolean) As Boolean

        ' With three vertices, index 0 keeps the caller's flag while indexes 1 and 2 are forced to
        ' True.
        If (intVertexCount = 3) AndAlso (intVertexIndex >= 1) Then

            Return True

        Else

            Return TopDown

        End If

    End Function

End Class
