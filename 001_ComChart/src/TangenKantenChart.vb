''' <summary>
''' Draws a chart of one student's achievement rate for each viewpoint in a term and subject. The
''' rows come from PickupSindanChart on C_CL and L_FX_KANTEN, which must be set before CreateImage;
''' the kanji/words flag is passed to it inverted. The viewpoint short names become the titles. Up
''' to three series follow in fixed order: the student's rate, the average if asked for, then the A
''' rate if asked for. The base CreateImage then renders them and calls GetValueText for each value
''' label.
''' </summary>
Public Class TangenKantenChart
    Inherits ChartCreatror

    Public Property C_SY As ComSys.SY = Nothing
    Public Property C_TC As ComTeacher.TC = Nothing
    Public Property C_TCN As ComTeacher.TCN = Nothing
    Public Property C_CL As ComClass.CL = Nothing

    Public Property L_FX_KANTEN As ComTangen.LIST_FX_KANTEN = Nothing

    ''' <summary>
    ''' チャートを更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Function CreateImage(ByVal prmJidoId As String, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, ByVal prmKanjiKotoba As Boolean, ByVal prmATotatuPrint As Boolean, ByVal prmAveragePrint As Boolean, ByVal prmAverageType As Integer, ByVal blnSentakuTangen As Boolean) As System.Drawing.Image

        'Claball分析・単元評価データを取得
        Dim lstChartList As List(Of ComClass.JD_CHART) = Me.C_CL.L_JD_TANGEN_KANTEN.PickupSindanChart(Me.C_CL, Me.L_FX_KANTEN, prmJidoId, prmGaki, prmSubjectCd, Not prmKanjiKotoba, prmAverageType, blnSentakuTangen)
        Dim lstName As New List(Of String)
        For Each Item As ComClass.JD_CHART In lstChartList
            lstName.Add(Item.KantenRkNm)
        Next
        ' Titles and all three value lists are built from the same row list, so title i always
        ' matches value i of every series.
        Me.SetTitle(lstName.ToArray)


        Dim lstValue As New List(Of Integer)
        Dim lstTotatuA As New List(Of Integer)
        Dim lstTotatuAvg As New List(Of Integer)


        For Each Item As ComClass.JD_CHART In lstChartList
            lstValue.Add(Item.TotatuRitu)
            lstTotatuA.Add(Item.TotatuA)
            lstTotatuAvg.Add(Item.TotatuAvg)
        Next
        ' Series index depends on the flags: the A-rate series is index 1 when the average is off
        ' and index 2 when it is on.
        Me.SetDatas(lstValue.ToArray, ComShare.CS.clsCst.Color_チャート_オレンジ)
        If prmAveragePrint Then
            Me.SetDatas(lstTotatuAvg.ToArray, ComShare.CS.clsCst.Color_チャート_エメラルド)
        End If
        If prmATotatuPrint Then
            Me.SetDatas(lstTotatuA.ToArray, ComShare.CS.clsCst.Color_チャート_レッド)
        End If

        Return MyBase.CreateImage()
    End Function


    ''' <summary>
    ''' A value of -1 means no rate and gives a blank of the same width. Others are right-aligned to
    ''' three characters, e.g. 5 gives "  5%" and 100 gives "100%", so labels line up.
    ''' </summary>
    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String
        Dim strTotatu As String = ""
        If intValue <> -1 Then
            strTotatu = intValue.ToString.PadLeft(3, " "c) + "%"
        Else
            strTotatu = "   %"
        End If
        Return strTotatu
    End Function

End Class
