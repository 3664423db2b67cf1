' Customizes how KantenSindanChart labels and draws its data series for a report. The series index
' follows the order in which CreateImage adds the series: 0 is the pupil's own rate, then the
' average if it is printed, then the A rate if it is printed. So what index 1 means depends on
' _AveragePrint. That flag also chooses the prefix and the dotted line.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ComClass


Public Class KantenGakiReport
    Inherits KantenSindanChart


    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String

        'レポート用
        Dim strValue As String = ""
        Dim strDataIndex As String = ""

        ' A value of -1 means no value; the blank digits keep the label four characters wide, the
        ' same as a real value such as " 75%".
        If intValue <> -1 Then
            strValue = intValue.ToString.PadLeft(3, " "c) + "%"
        Else

            strValue = "   %"

        End If

        ' For example, value 7 at index 0 with the average printed gives "本人:  7%"; index 0 gets a
        ' prefix only when a second series is drawn beside it.
        Select Case intDataIndex

            Case 0
                If (Me._ATotatuPrint = True) OrElse (Me._AveragePrint = True) Then
                    strDataIndex = "本人:"
                End If


            Case 1

                ' Index 1 is the average series when the average is printed, and otherwise it is
                ' the A series.
                If Me._AveragePrint = True Then
                    strDataIndex = "平均:"
                Else
                    strDataIndex = "Ａ　:"
                End If

            Case 2
                strDataIndex = "Ａ　:"


        End Select

        Return strDataIndex + strValue

    End Function

    Protected Overrides Function GetDataLineStyle(ByVal intDataIndex As Integer) As Drawing2D.DashStyle

        If (Me._AveragePrint = True) AndAlso (intDataIndex = 1) Then

            Return DashStyle.Dot

        Else

            Return DashStyle.Solid

        End If

    End Function

End Class
