' Builds line graphs across the terms of the teacher's term system, plus a legend image, on the
' LinerGraphCreator base. Each method fills AxisX with term names and Items with one
' LinerGraphItem per line. Each item's Datas holds one value per term, taken from the same term
' list, so its length matches the axis. One CreateImage draws a line per subject, the other draws
' per-kanten lines for one subject, and CreateHanrei builds matching legend entries without data.
' In ReportMode, the second CreateImage and CreateHanrei share _reportScaled, so the enlargement
' happens in whichever runs first and not again.
Imports System.Drawing
Imports ComClass
Imports ComShare
Imports ComShare.CS
Imports ComSys
Imports ComTeacher

Public Class NenkanSuiiGraph
    Inherits LinerGraphCreator
    Public Property C_SY As SY = Nothing
    Public Property C_TC As TC = Nothing
    Public Property C_TCN As TCN = Nothing
    Public Property C_CL As CL = Nothing
    ''' <summary>
    ''' Shared flag that stops the ReportMode doubling from compounding on repeated calls.
    ''' </summary>
    Private _reportScaled As Boolean = False

    Public Function CreateImage( _
                                ByVal prmJido As String, _
                                ByVal prmSubjectList As Integer() _
                                ) As Image

        Dim G_NEN_LST As New List(Of String)
        For Each gakki In C_SY.L_SY_GAKI.FindList(C_TC.D_TC_INFO.Gakisei)
            G_NEN_LST.Add(gakki.NmGaki)
        Next
        MyBase.AxisX = G_NEN_LST.ToArray()

        ' Clearing first lets one instance be reused without lines left over from an earlier call.
        MyBase.Items.Clear()

        For Each Subject As Integer In prmSubjectList
            Dim SubjectData As SY_SUBJECT = C_SY.L_SY_SUBJECT.FindData( _
                      Subject)

            Dim Items As New LinerGraphItem
            Items.Title = SubjectData.SubjectNm
            ' The code is compared as a string with each subject's ID; a subject that matches none
            ' keeps the default black line and diamond mark.
            Select Case Subject.ToString
                Case InputCharTypeExtend.ToID(CS.clsCst.教科コード.国語)
                    Items.LineColor = System.Drawing.Color.DeepPink
                    Items.MarkType = LinerGraphItem.GraphMarkType.菱形
                Case InputCharTypeExtend.ToID(CS.clsCst.教科コード.社会)
                    Items.LineColor = Drawing.Color.Blue
                    Items.MarkType = LinerGraphItem.GraphMarkType.四角
                Case InputCharTypeExtend.ToID(CS.clsCst.教科コード.算数)
                    Items.LineColor = Drawing.Color.Orange
                    Items.MarkType = LinerGraphItem.GraphMarkType.円
                Case InputCharTypeExtend.ToID(CS.clsCst.教科コード.理科)
                    Items.LineColor = Drawing.Color.Green
                    Items.MarkType = LinerGraphItem.GraphMarkType.三角
            End Select
            Dim L_Datas As New List(Of Integer)

            For Each Gakki As SY_GAKI In C_SY.L_SY_GAKI.FindList(C_TC.D_TC_INFO.Gakisei)
                ' One value per term from TotalSubject, matching the axis labels in order.
                Dim JD_SUII As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, prmJido, Gakki.Gaki, Subject)
                L_Datas.Add(JD_SUII.TotatuRitu)
            Next
            Items.Datas = L_Datas.ToArray()
            MyBase.Items.Add(Items)
        Next

        Return MyBase.CreateImage()

    End Function

    Public Function CreateImage( _
                                ByVal prmJido As String, _
                                ByVal prmSubjectCd As Integer _
                                ) As Image

        ' For example, a MarkSize of 5 becomes 10 on the first call and stays 10 on later calls
        ' through this method or CreateHanrei. The subject-list CreateImage does not scale.
        If ReportMode AndAlso Not _reportScaled Then
            _reportScaled = True
            ' The current values are doubled in place, once per instance.
            MarkSize = MarkSize * 2
            AxisWidth = AxisWidth * 2
            Padding = New Windows.Forms.Padding(Padding.Left * 2, Padding.Top * 2, Padding.Right * 2, Padding.Bottom * 2)
            FontSize = FontSize * 2
        End If

        Dim G_NEN_LST As New List(Of String)
        For Each gakki In C_SY.L_SY_GAKI.FindList(C_TC.D_TC_INFO.Gakisei)
            G_NEN_LST.Add(gakki.NmGaki)
        Next
        MyBase.AxisX = G_NEN_LST.ToArray()

        MyBase.Items.Clear()

        ' Two kanten codes from GetKanten plus the literal 99, which is styled separately below as
        ' a circle-marked line.
        Dim iKantenCDs() As Integer = New Integer() _
                        {ComShare.clsUtil.GetKanten(11, 0), _
                         ComShare.clsUtil.GetKanten(12, 0), _
                         99}

        For Each iKantenCd As Integer In iKantenCDs
            Dim iColor As Drawing.Color

            iColor = C_SY.L_SY_GRAPH_COLOR.GetColor(prmSubjectCd, iKantenCd, 0)

            Dim Items As New LinerGraphItem


            If iKantenCd = 99 Then
                Items.LineColor = iColor
                Items.MarkType = LinerGraphItem.GraphMarkType.円
            Else
                ' Codes whose GetPKanten result is 11 get a diamond mark, and all others get a
                ' square.
                If ComShare.clsUtil.GetPKanten(iKantenCd) = 11 Then
                    Items.LineColor = iColor
                    Items.MarkType = LinerGraphItem.GraphMarkType.菱形
                Else
                    Items.LineColor = iColor
                    Items.MarkType = LinerGraphItem.GraphMarkType.四角
                End If
            End If

            Dim L_Datas As New List(Of Integer)

            For Each Gakki As SY_GAKI In C_SY.L_SY_GAKI.FindList(C_TC.D_TC_INFO.Gakisei)
                ' Values per term for this kanten, in the same term order as AxisX.
                Dim JD_SUII As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, prmJido, Gakki.Gaki, prmSubjectCd, iKantenCd, False)
                L_Datas.Add(JD_SUII.TotatuRitu)
            Next
            Items.Datas = L_Datas.ToArray()

            MyBase.Items.Add(Items)
        Next

        Return MyBase.CreateImage()

    End Function


    ''' <summary>
    ''' Builds legend entries for the same three codes with titles but no Datas, then defers to the
    ''' base CreateHanrei.
    ''' </summary>
    Public Function CreateHanrei()

        If ReportMode AndAlso Not _reportScaled Then
            _reportScaled = True
            MarkSize = MarkSize * 2
            AxisWidth = AxisWidth * 2
            Padding = New Windows.Forms.Padding(Padding.Left * 2, Padding.Top * 2, Padding.Right * 2, Padding.Bottom * 2)
            FontSize = FontSize * 2
        End If

        MyBase.Items.Clear()

        Dim iKantenCDs() As Integer = New Integer() _
                        {ComShare.clsUtil.GetKanten(11, 0), _
                         ComShare.clsUtil.GetKanten(12, 0), _
                         99}

        For Each iKantenCd As Integer In iKantenCDs
            Dim iColor As Drawing.Color

            ' Colours and names here use subject code 1 rather than a parameter, so the legend
            ' titles do not depend on the subject the graph was drawn for.
            iColor = C_SY.L_SY_GRAPH_COLOR.GetColor(1, iKantenCd, 0)

            Dim Items As New LinerGraphItem


            If iKantenCd = 99 Then
                Items.LineColor = iColor
                Items.MarkType = LinerGraphItem.GraphMarkType.円
                ' The 99 line gets the fixed title "総合" instead of a kanten lookup.
                Items.Title = "総合"
            Else
                If ComShare.clsUtil.GetPKanten(iKantenCd) = 11 Then
                    Items.LineColor = iColor
                    Items.MarkType = LinerGraphItem.GraphMarkType.菱形
                Else
                    Items.LineColor = iColor
                    Items.MarkType = LinerGraphItem.GraphMarkType.四角
                End If
                Items.Title = C_SY.L_SY_KANTEN.FindData(1, iKantenCd).KantenSeiNm
            End If
            MyBase.Items.Add(Items)
        Next

        Return MyBase.CreateHanrei()


    End Function
End Class
