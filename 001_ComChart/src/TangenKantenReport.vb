''' <summary>
''' Report version of the viewpoint chart, built from the same PickupSindanChart rows and the same
''' three series in the same order. Titles are wrapped in 【】 brackets. CreateImage stores the two
''' print flags in fields before calling the base CreateImage. The overridden GetValueText and
''' GetDataLineStyle read those fields while the base renders, to label each value by series and to
''' dot the average line in report mode. Vertex labels are never flipped top to bottom.
''' </summary>
Public Class TangenKantenReport
    Inherits ChartCreatror

    Public Property C_SY As ComSys.SY = Nothing
    Public Property C_TC As ComTeacher.TC = Nothing
    Public Property C_TCN As ComTeacher.TCN = Nothing
    Public Property C_CL As ComClass.CL = Nothing

    Public Property L_FX_KANTEN As ComTangen.LIST_FX_KANTEN = Nothing

    ''' <summary>
    ''' Both flags start as True and are replaced on every CreateImage call; the overrides read only
    ''' these fields, never the parameters.
    ''' </summary>
    Protected _ATotatuPrint As Boolean = True
    Protected _AveragePrint As Boolean = True

    ''' <summary>
    ''' チャートを更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Function CreateImage(ByVal prmJidoId As String, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, ByVal prmKanjiKotoba As Boolean, ByVal prmATotatuPrint As Boolean, ByVal prmAveragePrint As Boolean, ByVal prmAverageType As Integer, ByVal blnSentakuTangen As Boolean) As System.Drawing.Image

        'Claball分析・単元評価データを取得
        Dim lstChartList As List(Of ComClass.JD_CHART) = Me.C_CL.L_JD_TANGEN_KANTEN.PickupSindanChart(Me.C_CL, Me.L_FX_KANTEN, prmJidoId, prmGaki, prmSubjectCd, Not prmKanjiKotoba, prmAverageType, blnSentakuTangen)
        Dim lstName As New List(Of String)
        For Each Item As ComClass.JD_CHART In lstChartList
            lstName.Add("【" + Item.KantenRkNm + "】")
        Next
        Me.SetTitle(lstName.ToArray)


        Dim lstValue As New List(Of Integer)
        Dim lstTotatuA As New List(Of Integer)
        Dim lstTotatuAvg As New List(Of Integer)
        Dim blnTANGEN_SENTAKU_PRINT As Boolean = False

        For Each Item As ComClass.JD_CHART In lstChartList
            lstValue.Add(Item.TotatuRitu)
            lstTotatuA.Add(Item.TotatuA)
            lstTotatuAvg.Add(Item.TotatuAvg)
        Next
        Me.SetDatas(lstValue.ToArray, ComShare.CS.clsCst.Color_チャート_オレンジ)
        If prmAveragePrint Then
            Me.SetDatas(lstTotatuAvg.ToArray, ComShare.CS.clsCst.Color_チャート_エメラルド)
        End If
        If prmATotatuPrint Then
            Me.SetDatas(lstTotatuA.ToArray, ComShare.CS.clsCst.Color_チャート_レッド)
        End If

        ' These must be set before MyBase.CreateImage, because rendering calls the overrides that
        ' read them.
        _ATotatuPrint = prmATotatuPrint
        _AveragePrint = prmAveragePrint

        Return MyBase.CreateImage()
    End Function


    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String
        Dim strTotatu As String = ""
        If intValue <> -1 Then
            strTotatu = intValue.ToString.PadLeft(3, " "c) + "%"
        Else
            strTotatu = "   %"
        End If


        Select Case intDataIndex
            Case 0
                ' With the student series alone, the label gets no prefix, since there is nothing
                ' to tell it apart from.
                If _ATotatuPrint = True OrElse _AveragePrint = True Then
                    strTotatu = "本人:" + strTotatu
                End If
            Case 1
                If _AveragePrint = True Then
                    strTotatu = "平均:" + strTotatu
                Else
                    strTotatu = "Ａ　:" + strTotatu
                End If
            Case 2
                strTotatu = "Ａ　:" + strTotatu
        End Select

        Return strTotatu

    End Function


    ''' <summary>
    ''' The placeholder uses the same 【】 format as the real titles built in CreateImage.
    ''' </summary>
    Protected Overrides Function GetSampleTitle() As String
        Return "【○○】"
    End Function

    ''' <summary>
    ''' Returns False for every vertex, whatever the base would pass in.
    ''' </summary>
    Protected Overrides Function ChangeTopDown(ByVal intVertexCount As Integer, ByVal intVertexIndex As Integer, ByVal TopDown As Boolean) As Boolean
        Return False
    End Function

    Protected Overrides Function GetDataLineStyle(ByVal intDataIndex As Integer) As System.Drawing.Drawing2D.DashStyle

        ' Only index 1 while the average is printed is dotted; when the average is off, index 1 is
        ' the A rate and stays solid.
        If _AveragePrint = True AndAlso intDataIndex = 1 AndAlso ReportMode = True Then
            Return Drawing.Drawing2D.DashStyle.Dot
        Else
            Return Drawing.Drawing2D.DashStyle.Solid
        End If
    End Function
End Class
