' Formats report value labels and styles for KantenSindanChart without percent signs. It pads each
' value to a fixed width and sets the average series apart with parentheses and a dotted line. The
' A series is drawn in italics. Each series index is read against _AveragePrint, because the
' average series exists only when that flag is set.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ComClass


Public Class KantenNenkanReport
    Inherits KantenSindanChart


    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String


        Dim strValue As String = ""

        ' A value of -1 gives an empty label, so nothing is drawn for that point.
        If intValue <> -1 Then

            strValue = intValue.ToString.PadLeft(3, " "c)

            ' For example, 45 at index 1 with the average printed becomes "( 45)", and at the
            ' other indexes it becomes "  45 ". All results are five characters wide.
            Select Case intDataIndex

                Case 0
                    strValue = " " + strValue + " "

                Case 1
                    If Me._AveragePrint = True Then
                        strValue = "(" + strValue + ")"
                    Else
                        strValue = " " + strValue + " "
                    End If

                Case 2
                    strValue = " " + strValue + " "
            End Select
        Else

            strValue = ""

        End If

        Return strValue

    End Function

    Protected Overrides Function GetDataTextFont(ByVal Font As Font, ByVal intDataIndex As Integer) As Font

        ' This targets the A series, which is index 2 when the average is printed and index 1 when
        ' it is not.
        If ((Me._AveragePrint = True) AndAlso (intDataIndex = 2)) _
           OrElse ((Me._AveragePrint = False) AndAlso (intDataIndex = 1)) Then

            ' A new Font is built on every call with the family and point size of the given font,
            ' so only the style differs.
            Return New System.Drawing.Font(Font.FontFamily, Font.SizeInPoints, FontStyle.Italic)

        Else

            Return New System.Drawing.Font(Font.FontFamily, Font.SizeInPoints)

        End If

    End Function

    Protected Overrides Function GetDataLineStyle(ByVal intDataIndex As Integer) As Drawing2D.DashStyle

        If (Me._AveragePrint = True) AndAlso (intDataIndex = 1) Then

            Return DashStyle.Dot

        Else

            Return DashStyle.Solid

        End If

    End Function

End Class
