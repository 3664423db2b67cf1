''' <summary>
''' Draws a one-series line graph of a student's achievement rate for each unit of one subject. It
''' turns off the legend and axis and sets mark, padding and report-mode sizes on the base
''' LinerGraphCreator. It then fills AxisX with unit names and a single LinerGraphItem with the
''' matching rates, and lets the base CreateImage render them. Units come from PickupTangen. Units
''' of kind 1 or 2 are skipped. When the term is 0, term 9 is used for the lookup and only units
''' flagged as selected are kept.
''' </summary>
Public Class TaidoGraph
    Inherits LinerGraphCreator

    ''' <summary>
    ''' 短評棒グラフ画像を生成する
    ''' </summary>
    ''' <returns></returns>
    Public Overloads Function CreateImage(ByVal prmSY As ComSys.SY, ByVal prmTCN As ComTeacher.TCN, ByVal prmCL As ComClass.CL, ByVal prmGaki As Integer, ByVal JidoId As String, ByVal intSubjectCd As Integer) As Image
        Me.凡例 = False
        Me.軸 = False
        Me.GraphAreaSize = 0.9
        Me.MarkSize = 2
        Me.連続 = True

        'padding初期化
        Me.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)

        'アイテム初期化
        Me.Items.Clear()


        'グラフ画像生成
        If Me.ReportMode = True Then
            ' Report mode overrides the defaults set above, so these assignments must stay after
            ' them or the larger marks, axis width and vertical padding would be lost.
            Me.MarkSize = 4
            Me.AxisWidth = 2
            Me.Padding = New System.Windows.Forms.Padding(4, 10, 4, 10)
        End If

        'データ取得
        Dim intGaki As Integer = prmGaki
        ' Term 0 is read as term 9 for the unit lookup only; the selection filter below still
        ' tests the original prmGaki.
        If prmGaki = 0 Then
            intGaki = 9
        End If

        Dim lstTangen As List(Of ComTeacher.TC_TANGEN) = prmTCN.L_TC_TANGEN.PickupTangen(prmTCN, intGaki, intSubjectCd)
        Dim Items As New LinerGraphItem

        Items.LineColor = prmSY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, ComShare.clsUtil.GetKanten(13, 0), 1)
        Items.MarkColor = prmSY.L_SY_GRAPH_COLOR.GetColor(intSubjectCd, ComShare.clsUtil.GetKanten(13, 0), 0)
        Items.UseMarkColor = True
        Items.MarkType = LinerGraphItem.GraphMarkType.四角

        Dim lstName As New List(Of String)
        Dim lstTotatu As New List(Of Integer)


        For Each Tangen As ComTeacher.TC_TANGEN In lstTangen
            ' TangenKbn is converted to a string and then compared with numbers by VB's implicit
            ' conversion; units of kind 1 or 2 never reach the graph.
            If Tangen.TangenKbn.ToString = 1 OrElse Tangen.TangenKbn.ToString = 2 Then
                Continue For
            End If
            If prmGaki = 0 Then
                ' Only when term 0 was requested, a unit stays on the graph just if its selection
                ' record has SelectFlg 1.
                Dim Sentaku As ComTeacher.TC_SENTAKU_TANGEN = prmTCN.L_TC_SENTAKU_TANGEN.FindData(intSubjectCd, Tangen.TangenCd)
                If Sentaku.SelectFlg <> 1 Then
                    Continue For
                End If
            End If
            ' The rate is looked up with the unit's own Gaki, not intGaki, under the viewpoint
            ' code GetKanten(13, 0), the same one used for the colours.
            Dim HyokaResult As ComClass.JD_RESULT = prmCL.L_JD_TOKUTEN_HOJO.GetHyokaValue(Tangen.Gaki, JidoId, intSubjectCd, Tangen.TangenCd, ComShare.clsUtil.GetKanten(13, 0))
            lstTotatu.Add(HyokaResult.BaseTotatuRitu)
            lstName.Add(Tangen.TangenNm)


        Next

        ' Names and rates are appended together in the loop, so AxisX(i) labels Datas(i).
        Me.AxisX = lstName.ToArray
        Items.Datas = lstTotatu.ToArray
        Me.Items.Add(Items)


        Return MyBase.CreateImage()

    End Function
End Class
