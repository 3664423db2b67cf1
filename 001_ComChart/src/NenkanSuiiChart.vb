' Renders a chart of attainment rates per kanten for one pupil and subject, with one series per
' value position in each JD_SUII record. CreateImage fetches the records and sets the kanten names
' as titles. It then splits each record's TotatuRitu list into up to three series and passes them
' to the ChartCreatror base in order. It stores the kanten count in _KantenCount, which
' GetValueText reads while the image is drawn, so the field must be set before MyBase.CreateImage
' runs.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports ComClass
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComSys
Imports ComTeacher

Public Class NenkanSuiiChart
    Inherits ChartCreatror
    Public Property C_SY As SY = Nothing
    Public Property C_TC As TC = Nothing
    Public Property C_TCN As TCN = Nothing
    Public Property C_CL As CL = Nothing

    ''' <summary>
    ''' Set by CreateImage and read by GetValueText to choose the padding width.
    ''' </summary>
    Private _KantenCount As Integer

    Public Function CreateImage( _
                                ByVal prmJidoId As String, _
                                ByVal prmSubjectCd As Integer, _
                                ByVal prmKanjiKotoba As Boolean _
                                ) As Image

        Dim L_JD_SUII As List(Of JD_SUII) = C_CL.L_JD_TANGEN_KANTEN.PickupSindanChart( _
                                            C_CL, _
                                            prmJidoId, _
                                            prmSubjectCd, _
                                            Not prmKanjiKotoba)

        Dim L_Kantenname As New List(Of String)
        For Each Data As JD_SUII In L_JD_SUII
            L_Kantenname.Add(Data.KantenNm)
        Next
        SetTitle(L_Kantenname.ToArray())

        Dim Totatsu As New List(Of Integer)

        Dim Totatsu2 As New List(Of Integer)

        Dim Totatsu3 As New List(Of Integer)

        Dim isunset As Boolean = False

        For Each Data As JD_SUII In L_JD_SUII
            Totatsu.Add(Data.TotatuRitu(0))
            Totatsu2.Add(Data.TotatuRitu(1))
            ' A third value is taken only from records that have exactly three.
            If Data.TotatuRitu.Count = 3 Then
                Totatsu3.Add(Data.TotatuRitu(2))
            End If
        Next

        _KantenCount = L_JD_SUII.Count

        SetDatas(Totatsu.ToArray(), CS.clsCst.Color_チャート_オレンジ)
        SetDatas(Totatsu2.ToArray(), CS.clsCst.Color_チャート_エメラルド)
        ' The third series is added only when the first record carries three values.
        If L_JD_SUII(0).TotatuRitu.Count = 3 Then
            SetDatas(Totatsu3.ToArray(), CS.clsCst.Color_チャート_レッド)
        End If

        Return MyBase.CreateImage()

    End Function

    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String
        Dim strVal As String = ""

        If intValue <> -1 Then
            ' With exactly four kanten, values pad to four characters, so 85 gives "  85%";
            ' otherwise they pad to three, giving " 85%". A value of -1 shows blanks of the same
            ' width.
            If _KantenCount = 4 Then
                strVal = intValue.ToString.PadLeft(4, " ") & Chr(37)
            Else
                strVal = intValue.ToString.PadLeft(3, " ") & Chr(37)
            End If
        Else
            If _KantenCount = 4 Then
                strVal = "    %"
            Else
                strVal = "   %"
            End If
        End If

        Return strVal

    End Function
    ' 罫線種別指定
    Protected Overrides Function GetDataLineStyle(ByVal intDataIndex As Integer) As System.Drawing.Drawing2D.DashStyle


        If intDataIndex = 1 AndAlso ReportMode Then
            Return Drawing2D.DashStyle.Dash
        Else
            Return Drawing2D.DashStyle.Solid
        End If

    End Function

End Class
