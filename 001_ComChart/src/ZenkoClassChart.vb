''' <summary>
''' クラスチャートを生成する
''' </summary>
''' <remarks></remarks>
Public Class ZenkoClassChart
    Inherits ChartCreatror

    ''' <summary>
    ''' Supplies the viewpoint names through L_SY_KANTEN in GetChartData.
    ''' </summary>
    Public Property C_SY As ComSys.SY = Nothing

    ''' <summary>
    ''' Source of both the class and the grade-wide rates; must be set before CreateImage or
    ''' GetChartData.
    ''' </summary>
    Public Property L_ZN_CLASS_KANTEN As ComZenkou.LIST_ZN_CLASS_KANTEN = Nothing


    ''' <summary>
    ''' チャートを更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Function CreateImage(ByVal prmNendo As Integer, ByVal prmNen As Integer, ByVal prmKumi As String, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer) As System.Drawing.Image
        'チャートデータ取得
        Dim strNames As List(Of String) = Nothing
        Dim intClassTotatus As List(Of Integer) = Nothing
        Dim intGakunenTotatus As List(Of Integer) = Nothing
        ' GetChartData fills the three ByRef lists; they stay Nothing until this call returns.
        GetChartData(prmNendo, prmNen, prmKumi, prmGaki, prmSubjectCd, strNames, intClassTotatus, intGakunenTotatus)


        'チャートセット
        Me.SetTitle(strNames.ToArray)
        ' The class series is index 0 and the grade series index 1, which GetDataLineStyle relies
        ' on to dot the grade line.
        Me.SetDatas(intClassTotatus.ToArray, ComShare.CS.clsCst.Color_チャート_オレンジ)
        Me.SetDatas(intGakunenTotatus.ToArray, ComShare.CS.clsCst.Color_チャート_エメラルド)

        Return MyBase.CreateImage()
    End Function

    ''' <summary>
    ''' チャート用のデータ取得を行う
    ''' </summary>
    ''' <param name="prmNendo"></param>
    ''' <param name="prmNen"></param>
    ''' <param name="prmKumi"></param>
    ''' <param name="prmGaki"></param>
    ''' <param name="prmSubjectCd"></param>
    ''' <param name="KantenName"></param>
    ''' <param name="Totatsu1">クラス</param>
    ''' <param name="Totatsu2">学年</param>
    ''' <remarks></remarks>
    Public Sub GetChartData(ByVal prmNendo As Integer, ByVal prmNen As Integer, ByVal prmKumi As String, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, ByRef KantenName As List(Of String), ByRef Totatsu1 As List(Of Integer), ByRef Totatsu2 As List(Of Integer))
        '観点名データ取得
        Dim intKantenCds() As Integer

        ' The subject code is compared as a string with the ID form of the 国語 subject code; that
        ' subject gets viewpoints 1 to 4, any other gets 1 to 3.
        If prmSubjectCd.ToString = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語) Then
            intKantenCds = New Integer() {1, 2, 3, 4}

        Else
            intKantenCds = New Integer() {1, 2, 3}
        End If

        KantenName = New List(Of String)

        ' The loop is 1-based, so i - 1 indexes the array; names come out in the same order as the
        ' codes, matching the rate lists below.
        For i As Integer = 1 To intKantenCds.Length

            Dim Kanten As ComSys.SY_KANTEN = C_SY.L_SY_KANTEN.FindData(prmSubjectCd, intKantenCds(i - 1))
            KantenName.Add(Kanten.KantenNm)

        Next

        '評価データ取得
        Totatsu1 = New List(Of Integer)
        Totatsu2 = New List(Of Integer)

        ' Each viewpoint code is looked up twice, first for the given class and then with "\学年\"
        ' in place of the class. Both lists therefore end up the same length as the name list.
        For Each KantenCd As Integer In intKantenCds

            Dim hyokaData As ComClass.JD_RESULT

            'クラス
            hyokaData = Me.L_ZN_CLASS_KANTEN.GetHyoka(prmNendo, prmNen, prmKumi, prmGaki, prmSubjectCd, KantenCd)
            Totatsu1.Add(hyokaData.TotatuRitu)

            '学年
            hyokaData = Me.L_ZN_CLASS_KANTEN.GetHyoka(prmNendo, prmNen, "\学年\", prmGaki, prmSubjectCd, KantenCd)
            Totatsu2.Add(hyokaData.TotatuRitu)

        Next
    End Sub

    ''' <summary>
    ''' Returns False to the base for every call, unlike the two viewpoint charts, which keep the
    ''' base behaviour.
    ''' </summary>
    Protected Overrides Function PrintData() As Boolean
        Return False
    End Function

    Protected Overrides Function GetDataLineStyle(ByVal intDataIndex As Integer) As System.Drawing.Drawing2D.DashStyle

        ' In report mode the grade series is drawn dotted so it stands apart from the solid class
        ' line.
        If ReportMode = True AndAlso intDataIndex = 1 Then
            Return Drawing.Drawing2D.DashStyle.Dot
        Else
            Return Drawing.Drawing2D.DashStyle.Solid
        End If
    End Function
End Class
