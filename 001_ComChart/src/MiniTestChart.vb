' Builds a two-series chart image of attainment rates per kanten for one pupil, term and mini-test
' kind. CreateImage calls GetChartData to fill three parallel lists, then passes the names and
' both series to the ChartCreatror base and renders. Series 0 comes from mini-test totals and
' series 1 from unit-kanten totals. The overrides key their text and line style on that index, so
' the SetDatas order must stay fixed. C_SY, C_TC and C_CL start as Nothing and must be assigned
' before CreateImage or GetChartData runs.
Imports System.Drawing
Imports ComClass
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComSys
Imports ComTeacher

Public Class MiniTestChart
    Inherits ChartCreatror

    Public Property C_SY As SY = Nothing
    Public Property C_TC As TC = Nothing
    Public Property C_TCN As TCN = Nothing
    Public Property C_CL As CL = Nothing

    Public Overloads Function CreateImage( _
                                            ByVal prmJidoId As String, _
                                            ByVal prmGaki As Integer, _
                                            ByVal prmMiniKbn As CS.clsCst.ミニテスト区分, _
                                            ByVal prmSubjectCd As Integer, _
                                            ByVal prmKanjiKotoba As Boolean) As Image

        Dim KantenNm As List(Of String) = Nothing
        Dim TotatuRitu1 As List(Of Integer) = Nothing
        Dim TotatuRitu2 As List(Of Integer) = Nothing

        ' GetChartData creates the three lists and returns them through ByRef, so they are
        ' assigned once this call returns without error.
        GetChartData( _
                        prmJidoId, _
                        prmGaki, _
                        prmMiniKbn, _
                        prmSubjectCd, _
                        prmKanjiKotoba, _
                        KantenNm, _
                        TotatuRitu1, _
                        TotatuRitu2 _
                      )

        MyBase.SetTitle(KantenNm.ToArray)

        MyBase.SetDatas(TotatuRitu1.ToArray(), CS.clsCst.Color_チャート_オレンジ)
        MyBase.SetDatas(TotatuRitu2.ToArray(), CS.clsCst.Color_チャート_エメラルド)

        Return MyBase.CreateImage()

    End Function

    Public Sub GetChartData( _
                            ByVal prmJidoId As String, _
                            ByVal prmGaki As Integer, _
                            ByVal prmMiniKbn As CS.clsCst.ミニテスト区分, _
                            ByVal prmSubjectCd As Integer, _
                            ByVal prmKanjiKotoba As Boolean, _
                            ByRef KantenName As List(Of String), _
                            ByRef Totatsu1 As List(Of Integer), _
                            ByRef Totatsu2 As List(Of Integer) _
                           )

        ' The kanten codes come from the current teacher and year held in clsGlobal, with
        ' prmKanjiKotoba passed inverted. Their order fixes the order of the names and of both
        ' series.
        Dim L_KantenList As Integer() = C_TC.L_TC_FNC.FindData( _
            clsGlobal.G_TeacherId, clsGlobal.G_Nen).GetRaderChartDisplay(prmSubjectCd, Not prmKanjiKotoba)

        KantenName = New List(Of String)
        For i As Integer = 0 To L_KantenList.Length - 1
            Dim KantenData = C_SY.L_SY_KANTEN.FindData( _
                                                prmSubjectCd, _
                                                L_KantenList(i))
            KantenName.Add(KantenData.KantenNm)
        Next

        Totatsu1 = New List(Of Integer)
        Totatsu2 = New List(Of Integer)

        ' This second pass runs over the same codes, so index i of both series lines up with
        ' KantenName(i).
        For i As Integer = 0 To L_KantenList.Length - 1
            Dim ReportData As JD_RESULT = _
                                        C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal( _
                                            prmJidoId, _
                                            prmGaki, _
                                            prmMiniKbn, _
                                            prmSubjectCd, _
                                            L_KantenList(i))
            Dim ReportData2 As JD_RESULT = _
                            C_CL.L_JD_TANGEN_KANTEN.PickupKanten( _
                                                    C_CL, _
                                                    prmJidoId, _
                                                    prmGaki, _
                                                    prmSubjectCd, _
                                                    L_KantenList(i), _
                                                    False)

            Totatsu1.Add(ReportData.TotatuRitu)
            Totatsu2.Add(ReportData2.TotatuRitu)
        Next

    End Sub

    ''' <summary>
    ''' Right-aligns the value to three characters plus a percent sign: 7 gives "  7%" and 100 gives
    ''' "100%", while -1 gives blanks instead of a number. In ReportMode a label chosen by series
    ''' index is prefixed.
    ''' </summary>
    Protected Overrides Function GetValueText(ByVal intValue As Integer, ByVal intDataIndex As Integer) As String
        Dim strVal As String = ""
        If intValue <> -1 Then
            strVal = intValue.ToString.PadLeft(3, " ") & Chr(37)
        Else
            strVal = "   " & Chr(37)
        End If

        If ReportMode Then
            If intDataIndex = 0 Then
                strVal = "ﾌﾟﾘﾝﾄ: " & strVal
            Else
                strVal = "ﾃｽﾄ  : " & strVal
            End If
        End If

        Return strVal
    End Function

    ''' <summary>
    ''' Only series 1 in ReportMode is dotted; every other case is solid.
    ''' </summary>
    Protected Overrides Function GetDataLineStyle(ByVal intDataIndex As Integer) As System.Drawing.Drawing2D.DashStyle

        If ReportMode Then
            If intDataIndex = 1 Then
                Return Drawing2D.DashStyle.Dot
            End If
            Return Drawing2D.DashStyle.Solid
        End If
        Return Drawing2D.DashStyle.Solid
    End Function

End Class
