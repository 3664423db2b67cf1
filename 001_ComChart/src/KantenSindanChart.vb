' Builds a chart image of rates per viewpoint for one pupil. CreateImage fetches rows through
' C_CL.L_JD_TANGEN_KANTEN.PickupSindanChart and turns their names into titles. The pupil's rate is
' always added as a series, and the average and A rates are added only when requested, in that
' order. Both optional flags are stored in fields before the base CreateImage runs, and subclasses
' read those fields when they format and style each series.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ComClass


Public Class KantenSindanChart
    Inherits ChartCreatror


    ''' <summary>
    ''' These must be assigned before CreateImage, because C_CL is dereferenced directly and C_CL
    ''' and L_FX_KANTEN are passed to PickupSindanChart.
    ''' </summary>
    Public Property C_SY As ComSys.SY = Nothing
    Public Property C_TC As ComTeacher.TC = Nothing
    Public Property C_TCN As ComTeacher.TCN = Nothing
    Public Property C_CL As ComClass.CL = Nothing
    Public Property L_FX_KANTEN As ComTangen.LIST_FX_KANTEN = Nothing
    ''' <summary>
    ''' Both default to True until the first CreateImage call and are overwritten on every call.
    ''' </summary>
    Protected _ATotatuPrint As Boolean = True
    Protected _AveragePrint As Boolean = True

    Public Overloads Function CreateImage(ByVal prmJidoId As String, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, _
                               ByVal prmKanjiKotoba As Boolean, ByVal prmATotatuPrint As Boolean, ByVal prmAveragePrint As Boolean, prmAverageType As Integer, blnSentakuTangen As Boolean) As System.Drawing.Image

        ' The kanji flag is passed inverted, so a value of True reaches PickupSindanChart as
        ' False.
        Dim ljtk As List(Of JD_CHART) = Me.C_CL.L_JD_TANGEN_KANTEN.PickupSindanChart(C_CL, L_FX_KANTEN, prmJidoId, prmGaki, prmSubjectCd, (prmKanjiKotoba = False), prmAverageType, blnSentakuTangen)
        Dim strTotatuKantenNm As New List(Of String)

        For Each tk As JD_CHART In ljtk

            strTotatuKantenNm.Add(tk.KantenNm)

        Next

        ' Each returned row gives one title, so the row count sets the number of points in every
        ' series.
        Call Me.SetTitle(strTotatuKantenNm.ToArray)

        Dim intTotatuRitu As New List(Of Integer)
        Dim intATotatuRitu As New List(Of Integer)
        Dim intAvgTotatuRitu As New List(Of Integer)

        For Each tk As JD_CHART In ljtk

            intTotatuRitu.Add(tk.TotatuRitu)
            intATotatuRitu.Add(tk.TotatuA)
            intAvgTotatuRitu.Add(tk.TotatuAvg)

        Next

        ' The order of the SetDatas calls fixes the series indexes that the overrides see: own
        ' rate 0, then average, then A. With only A requested, A becomes index 1.
        Call Me.SetDatas(intTotatuRitu.ToArray, ComShare.CS.clsCst.Color_チャート_オレンジ)

        If prmAveragePrint = True Then
            Call Me.SetDatas(intAvgTotatuRitu.ToArray, ComShare.CS.clsCst.Color_チャート_エメラルド)
        End If

        If prmATotatuPrint = True Then
            Call Me.SetDatas(intATotatuRitu.ToArray, ComShare.CS.clsCst.Color_チャート_レッド)
        End If

        ' These flags are set only after the series are added, but before MyBase.CreateImage,
        ' which the formatting overrides depend on.
        Me._ATotatuPrint = prmATotatuPrint '全国到達率を同時にプリントするかの判定用
        Me._AveragePrint = prmAveragePrint

        Return MyBase.CreateImage()

    End Function

    ''' <summary>
    ''' This overload does the same steps as the one above, but calls the PickupSindanChart overload
    ''' that takes no subject code or kanji flag.
    ''' </summary>
    Public Overloads Function CreateImage(ByVal prmJidoId As String, ByVal prmGaki As Integer, ByVal prmATotatuPrint As Boolean, ByVal prmAveragePrint As Boolean, prmAverageType As Integer, blnSentakuTangen As Boolean) As System.Drawing.Image

        Dim ljtk As List(Of JD_CHART) = Me.C_CL.L_JD_TANGEN_KANTEN.PickupSindanChart(C_CL, L_FX_KANTEN, prmJidoId, prmGaki, prmAverageType, blnSentakuTangen)

        Dim strTotatuKantenNm As New List(Of String)

        For Each tk As JD_CHART In ljtk
            strTotatuKantenNm.Add(tk.KantenNm)
        Next

        Call Me.SetTitle(strTotatuKantenNm.ToArray)

        Dim intTotatuRitu As New List(Of Integer)
        Dim intATotatuRitu As New List(Of Integer)
        Dim intAvgTotatuRitu As New List(Of Integer)

        For Each tk As JD_CHART In ljtk

            intTotatuRitu.Add(tk.TotatuRitu)
            intATotatuRitu.Add(tk.TotatuA)
            intAvgTotatuRitu.Add(tk.TotatuAvg)

        Next

        Call Me.SetDatas(intTotatuRitu.ToArray, ComShare.CS.clsCst.Color_チャート_オレンジ)

        If prmAveragePrint = True Then
            Call Me.SetDatas(intAvgTotatuRitu.ToArray, ComShare.CS.clsCst.Color_チャート_エメラルド)
        End If

        If prmATotatuPrint = True Then
            Call Me.SetDatas(intATotatuRitu.ToArray, ComShare.CS.clsCst.Color_チャート_レッド)
        End If

        Me._ATotatuPrint = prmATotatuPrint
        Me._AveragePrint = prmAveragePrint

        Return MyBase.CreateImage()

    End Function

    ''' <summary>
    ''' Default labels keep a percent sign, and a missing value (-1) shows as "   %", which is four
    ''' characters like " 80%".
    ''' </summary>
    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String

        Dim strValue As String = ""

        If intValue <> -1 Then
            strValue = intValue.ToString.PadLeft(3, " "c) + "%"
        Else

            strValue = "   %"

        End If

        Return strValue

    End Function


End Class
