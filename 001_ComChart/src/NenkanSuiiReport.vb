' Variant of NenkanSuiiChart whose value labels pad to three characters and, for series 0 to 2,
' start with that term's name. For example, 72 in series 1 gives the second term name, then ":",
' then " 72%". It needs C_SY and C_TC set.
Imports ComSys

Public Class NenkanSuiiReport
    Inherits NenkanSuiiChart

    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String
        Dim L_Gaki As List(Of SY_GAKI)
        Dim strVal As String = ""

        If intValue <> -1 Then
            strVal = intValue.ToString.PadLeft(3, " ") & Chr(37)
        Else
            strVal = "   %"
        End If

        L_Gaki = C_SY.L_SY_GAKI.FindList(C_TC.D_TC_INFO.Gakisei)

        Select Case intDataIndex
            Case 0
                strVal = L_Gaki(0).NmGaki & ":" & strVal
            Case 1
                strVal = L_Gaki(1).NmGaki & ":" & strVal
            Case 2
                strVal = L_Gaki(2).NmGaki & ":" & strVal
        End Select

        Return strVal

    End Function

End Class
