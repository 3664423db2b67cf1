' Builds the seating-chart print report for the current class in one of three layouts chosen on
' the print dialog: an icon layout, a ruled layout, or a ruled layout with an evaluation grid.
' PrintCreate creates the matching report and maps its 56 seat controls into dictionaries keyed by
' seat number. It then fills the header labels and each seat from the class's seating and student
' records. Finally it calls Seat_Setting with the layout index and page orientation, and positions
' every seat's parts relative to the seat control's location. PrintIconCreate supplies the picture
' for each occupied seat in the icon layout. The class fields CtrlListPrintP and CtrlListPrintS
' are rebuilt on every call and filled before Seat_Setting runs.
Imports ComDB
Imports ComShare
Imports ComShare.GL

Partial Public Class F_Seat
    Inherits ComControl.ComHimaFormC


    ''' <summary>
    ''' The caller receives the report through the ByRef rpt parameter; if no layout radio button is
    ''' checked, the method returns early and leaves rpt unchanged.
    ''' </summary>
    Public Sub PrintCreate(ByVal frmSub As F_Seat_Print, ByRef rpt As GrapeCity.ActiveReports.SectionReport)

        Try

            ' The seating record for G_ClassId supplies three values used below: KyoTak picks
            ' which of the three desk images shows, KyotakuIti = 2 moves the desk to the bottom,
            ' and TukueYoko = 6 selects portrait orientation.
            Dim D_JD_ZASEKI As ComClass.JD_ZASEKI = C_JD_ZASEKI.FindData(G_ClassId)
            ' Print defaults are looked up by this form's Name; only S12 is used, as the text of
            ' the teacher label.
            Dim D_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

            ' The layout index is 2 for the icon layout and 3 for both ruled layouts; it selects
            ' the entry in the PosSetting_P offset tables and is passed to Seat_Setting.
            Dim intKeisen As Integer = 2
            Dim LblDate As GrapeCity.ActiveReports.SectionReportModel.Label = Nothing
            Dim LblTime As GrapeCity.ActiveReports.SectionReportModel.Label = Nothing
            Dim LblKyoka As GrapeCity.ActiveReports.SectionReportModel.Label = Nothing
            Dim LblTangen As GrapeCity.ActiveReports.SectionReportModel.Label = Nothing

            Dim LblClass As GrapeCity.ActiveReports.SectionReportModel.Label = Nothing

            'アイコン版用
            Dim CKyotak As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Picture) = Nothing
            '罫線版、罫線評価版用
            Dim CKyoM As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label) = Nothing
            ' CKyotak, CKyoM and CKyoS stay Nothing unless their layout creates them, so the
            ' IsNothing checks below apply each block only to the layout in use.
            Dim CKyoS As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Shape) = Nothing
            Dim CTukeH As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Line) = Nothing
            Dim CTukeV As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Line) = Nothing
            Dim CKamokuKgrnH As Dictionary(Of String, GrapeCity.ActiveReports.SectionReportModel.Line) = Nothing
            Dim CKamokuJisshiH As Dictionary(Of String, GrapeCity.ActiveReports.SectionReportModel.Line) = Nothing

            ' Both seat-control fields start empty on every call, and only one of them gets
            ' filled; the Count > 0 tests below rely on this to tell the icon layout (pictures)
            ' from the ruled layouts (shapes).
            CtrlListPrintP = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Picture)
            CtrlListPrintS = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Shape)

            Dim CtrlKameoku As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label)
            Dim CtrlNo As Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label)

            CtrlKameoku = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label)
            CtrlNo = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label)

            ' These line dictionaries exist in every layout but stay empty in the icon layout, so
            ' their Count > 0 guards skip them there.
            CTukeH = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Line)
            CTukeV = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Line)

            CKamokuKgrnH = New Dictionary(Of String, GrapeCity.ActiveReports.SectionReportModel.Line)
            CKamokuJisshiH = New Dictionary(Of String, GrapeCity.ActiveReports.SectionReportModel.Line)




            '******************************
            '各テキストコントロール作成
            '******************************

            Select Case True
                ' Select Case True runs the first case whose radio button is checked; the Case
                ' Else branch covers the case where none is checked.
                Case frmSub.rdbIcon.Checked
                    Dim rpt1 As New R_Icon
                    rpt = rpt1
                    intKeisen = 2
                    For i = 1 To 56
                        ' Seat controls are found by designer name plus seat number, e.g. "Tuk_7",
                        ' "LblNo_7" and "LblName_7" for seat 7, and are stored under key 7; every
                        ' later lookup uses the same 1 to 56 keys.
                        CtrlListPrintP.Add(i, rpt1.Detail1.Controls("Tuk_" & i.ToString))
                        CtrlNo.Add(i, rpt1.Detail1.Controls("LblNo_" & i.ToString))
                        CtrlKameoku.Add(i, rpt1.Detail1.Controls("LblName_" & i.ToString))
                    Next

                    LblClass = rpt1.LClass

                    '教卓のイメージ変更する
                    CKyotak = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Picture)
                    ' Keys 1, 2 and 3 (left, centre, right) match the KyoTak values tested further
                    ' down.
                    CKyotak.Add(1, rpt1.Kyotak_L)
                    CKyotak.Add(2, rpt1.Kyotak_C)
                    CKyotak.Add(3, rpt1.Kyotak_R)

                Case frmSub.rdbKeisen.Checked

                    Dim rpt1 As New R_Rule
                    rpt = rpt1
                    intKeisen = 3
                    For i = 1 To 56
                        CtrlListPrintS.Add(i, rpt1.Detail1.Controls("TukO_" & i.ToString))
                        CtrlNo.Add(i, rpt1.Detail1.Controls("LblNo_" & i.ToString))
                        CtrlKameoku.Add(i, rpt1.Detail1.Controls("LblName_" & i.ToString))
                        CTukeH.Add(i, rpt1.Detail1.Controls("TukH_" & i.ToString))
                        CTukeV.Add(i, rpt1.Detail1.Controls("TukV_" & i.ToString))

                    Next

                    LblClass = rpt1.LClass
                    LblDate = rpt1.hiduke
                    LblTime = rpt1.LbJikan
                    LblKyoka = rpt1.LbKyoka
                    LblTangen = rpt1.LbTangen

                    '教卓のイメージ変更する
                    CKyoM = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label)
                    CKyoM.Add(1, rpt1.KyoM_L)
                    CKyoM.Add(2, rpt1.KyoM_C)
                    CKyoM.Add(3, rpt1.KyoM_R)

                    CKyoS = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Shape)
                    CKyoS.Add(1, rpt1.kyoS_L)
                    CKyoS.Add(2, rpt1.kyoS_C)
                    CKyoS.Add(3, rpt1.kyoS_R)

                ' This layout uses the same R_Rule report as the plain ruled layout, plus grid
                ' lines created at run time for every seat.
                Case frmSub.rdbKeisenHyouka.Checked

                    Dim rpt1 As New R_Rule
                    rpt = rpt1

                    intKeisen = 3
                    For i = 1 To 56
                        CtrlListPrintS.Add(i, rpt1.Detail1.Controls("TukO_" & i.ToString))
                        CtrlNo.Add(i, rpt1.Detail1.Controls("LblNo_" & i.ToString))
                        CtrlKameoku.Add(i, rpt1.Detail1.Controls("LblName_" & i.ToString))
                        CTukeH.Add(i, rpt1.Detail1.Controls("TukH_" & i.ToString))
                        CTukeV.Add(i, rpt1.Detail1.Controls("TukV_" & i.ToString))

                        For ix = 1 To 4
                            Dim obHKariD As New GrapeCity.ActiveReports.SectionReportModel.Line
                            rpt1.Detail1.Controls.Add(obHKariD)
                            CKamokuKgrnH.Add(CStr(i) & "-" & CStr(ix), obHKariD)
                        Next

                        ' Creates five lines per seat under keys "seat-1" to "seat-5"; the last
                        ' loop places them as vertical dividers.
                        For ix = 1 To 5
                            Dim obHKariS As New GrapeCity.ActiveReports.SectionReportModel.Line
                            rpt1.Detail1.Controls.Add(obHKariS)
                            CKamokuJisshiH.Add(CStr(i) & "-" & CStr(ix), obHKariS)
                        Next

                    Next

                    LblClass = rpt1.LClass
                    LblDate = rpt1.hiduke
                    LblTime = rpt1.LbJikan
                    LblKyoka = rpt1.LbKyoka
                    LblTangen = rpt1.LbTangen

                    '教卓のイメージ変更する
                    CKyoM = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Label)
                    CKyoM.Add(1, rpt1.KyoM_L)
                    CKyoM.Add(2, rpt1.KyoM_C)
                    CKyoM.Add(3, rpt1.KyoM_R)

                    CKyoS = New Dictionary(Of Integer, GrapeCity.ActiveReports.SectionReportModel.Shape)
                    CKyoS.Add(1, rpt1.kyoS_L)
                    CKyoS.Add(2, rpt1.kyoS_C)
                    CKyoS.Add(3, rpt1.kyoS_R)

                Case Else
                    Return

            End Select

            '******************************
            'コントロールに印刷の為の値をセットする
            '******************************

            'クラス
            If frmSub.rdbIcon.Checked = True Then
                If Not LblClass Is Nothing Then
                    ' Only the icon layout adds the seating-chart suffix to the title; the ruled
                    ' layouts show the year and class alone.
                    LblClass.Text = " " & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組　座席表"
                End If
            Else
                If Not LblClass Is Nothing Then
                    LblClass.Text = " " & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                End If
            End If

            '日付
            If Not LblDate Is Nothing Then
                If frmSub.chkdate.Checked = True Then
                    Dim currentDateTime As Date = Date.Today
                    ' The date prints as month/day without zero padding, e.g. 4/7 for April 7; if
                    ' the box is unchecked, the label keeps its designer text and stays visible,
                    ' unlike the time and teacher labels.
                    LblDate.Text = currentDateTime.Month.ToString & "/" & currentDateTime.Day.ToString
                End If
            End If

            '時限
            If Not LblTime Is Nothing Then
                If frmSub.ChkTime.Checked = True Then
                    ' This line requires an item to be selected in cmbTime when the time box is
                    ' checked, because SelectedItem is read directly.
                    LblTime.Text = frmSub.cmbTime.SelectedItem.ToString
                Else
                    LblTime.Visible = False
                End If
            End If
            '教科
            If Not LblKyoka Is Nothing Then
                If frmSub.chkKyoka.Checked = True Then
                    Dim strKyoka As String = frmSub.GetSelectSubjectNM()
                    LblKyoka.Text = strKyoka
                End If
            End If

            '担任
            If Not LblTangen Is Nothing Then
                If frmSub.chkTangen.Checked = True Then
                    ' The teacher label takes S12 from the print defaults found for this form.
                    LblTangen.Text = D_TC_PRINT_DEFAULT.S12
                Else
                    LblTangen.Visible = False
                End If
            End If

            '教卓の位置
            If IsNothing(CKyotak) = False Then

                ' Only the desk whose number equals KyoTak is shown; any KyoTak value other than
                ' 1, 2 or 3 hides all three.
                CKyotak(1).Visible = IIf(D_JD_ZASEKI.KyoTak = 1, True, False)
                CKyotak(2).Visible = IIf(D_JD_ZASEKI.KyoTak = 2, True, False)
                CKyotak(3).Visible = IIf(D_JD_ZASEKI.KyoTak = 3, True, False)
            End If
            If IsNothing(CKyoM) = False Then

                CKyoM(1).Visible = IIf(D_JD_ZASEKI.KyoTak = 1, True, False)
                CKyoM(2).Visible = IIf(D_JD_ZASEKI.KyoTak = 2, True, False)
                CKyoM(3).Visible = IIf(D_JD_ZASEKI.KyoTak = 3, True, False)

            End If


            If IsNothing(CKyoS) = False Then

                CKyoS(1).Visible = IIf(D_JD_ZASEKI.KyoTak = 1, True, False)
                CKyoS(2).Visible = IIf(D_JD_ZASEKI.KyoTak = 2, True, False)
                CKyoS(3).Visible = IIf(D_JD_ZASEKI.KyoTak = 3, True, False)

            End If


            '児童名等の作成
            For i = 1 To 56

                ' Each seat number gets a record; an empty JidoId marks an unoccupied seat, and
                ' all parts of that seat are hidden.
                Dim D_JD_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.FindDataZaseki(G_ClassId, i)
                If D_JD_BASE.JidoId = String.Empty Then
                    'データが無い座席は表示しない
                    If CtrlListPrintP.Count > 0 Then CtrlListPrintP(i).Visible = False

                    ' The Count checks pick whichever seat-control dictionary the chosen layout
                    ' filled.
                    If CtrlListPrintS.Count > 0 Then CtrlListPrintS(i).Visible = False
                    CtrlNo(i).Visible = False
                    CtrlKameoku(i).Visible = False


                    If CTukeH.Count > 0 Then CTukeH(i).Visible = False
                    If CTukeV.Count > 0 Then CTukeV(i).Visible = False

                    '罫線評価の場合
                    If frmSub.rdbKeisenHyouka.Checked = True Then

                        For ix = 1 To 4
                            Dim obHKariD As GrapeCity.ActiveReports.SectionReportModel.Line = CKamokuKgrnH.Item(CStr(i) & "-" & CStr(ix))
                            obHKariD.Visible = False
                        Next

                        For ix = 1 To 5
                            Dim obHKariS As GrapeCity.ActiveReports.SectionReportModel.Line = CKamokuJisshiH.Item(CStr(i) & "-" & CStr(ix))
                            obHKariS.Visible = False
                        Next
                    End If
                Else

                    '＊＊＊＊20110805
                    'データが有る座席は表示する
                    '＊＊＊＊20110805
                    If CtrlListPrintP.Count > 0 Then CtrlListPrintP(i).Visible = True
                    ' An occupied seat sets every part visible, mirroring the hidden branch above,
                    ' so each seat's visibility is decided here.
                    If CtrlListPrintS.Count > 0 Then CtrlListPrintS(i).Visible = True
                    CtrlNo(i).Visible = True
                    CtrlKameoku(i).Visible = True


                    If CTukeH.Count > 0 Then CTukeH(i).Visible = True
                    If CTukeV.Count > 0 Then CTukeV(i).Visible = True

                    '罫線評価の場合
                    If frmSub.rdbKeisenHyouka.Checked = True Then

                        For ix = 1 To 4
                            Dim obHKariD As GrapeCity.ActiveReports.SectionReportModel.Line = CKamokuKgrnH.Item(CStr(i) & "-" & CStr(ix))
                            obHKariD.Visible = True
                        Next

                        For ix = 1 To 5
                            Dim obHKariS As GrapeCity.ActiveReports.SectionReportModel.Line = CKamokuJisshiH.Item(CStr(i) & "-" & CStr(ix))
                            obHKariS.Visible = True
                        Next
                    End If

                    ' In the icon layout, each occupied seat gets a new bitmap chosen by the
                    ' student's sex.
                    If CtrlListPrintP.Count > 0 Then CtrlListPrintP(i).Image = PrintIconCreate(D_JD_BASE.JidoId)

                    '番号
                    CtrlNo(i).Text = D_JD_BASE.MeiboNo

                    '書式設定する場合では無い時
                    CtrlKameoku(i).Text = String.Empty

                    ' The name was cleared just above, so an unchecked name box, or a selection
                    ' other than index 0 (Name) or 1 (FName), prints the seat with no name.
                    If frmSub.chkJido.Checked = True Then

                        '姓名
                        If frmSub.cmbJido.SelectedIndex = 0 Then
                            CtrlKameoku(i).Text = D_JD_BASE.Name
                        ElseIf frmSub.cmbJido.SelectedIndex = 1 Then
                            CtrlKameoku(i).Text = D_JD_BASE.FName
                        End If
                    End If

                    ' A name longer than 12 by clsUtil.LenB (e.g. 13) gets fntNameL instead of
                    ' fntName; the same threshold later picks the name's Y offset.
                    If 12 < clsUtil.LenB(CtrlKameoku(i).Text) Then
                        CtrlKameoku(i).Font = Constants.PosSetting_P.fntNameL
                    Else
                        CtrlKameoku(i).Font = Constants.PosSetting_P.fntName
                    End If
                    CtrlKameoku(i).VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle
                End If
            Next

            '******************************
            Dim PageOrient As Integer = 0


            ' PageOrient is 1 for portrait (TukueYoko = 6) and 0 for landscape; it indexes the
            ' PrintHeight tables and is passed to Seat_Setting. The If below sets it again
            ' together with the page orientation.
            PageOrient = IIf(D_JD_ZASEKI.TukueYoko = 6, 1, 0)
            '番号位置ＸＹ
            Dim NoPosX As Single = Constants.PosSetting_P.GapNoX(intKeisen)
            ' The number and name offsets are added to each seat control's top-left corner in the
            ' last loop, and are indexed by layout (2 = icon, 3 = ruled).
            Dim NoPosY As Single = Constants.PosSetting_P.GapNOY(intKeisen)

            '名前位置ＸＹ
            Dim NmPosX As Single = Constants.PosSetting_P.GapNameX(intKeisen)
            ' NmPosY is chosen again per seat in the loop: NmPosYN (GapNameY2) for long names, and
            ' NmPosYIT (GapNameY1) for empty or short ones.
            Dim NmPosY As Single = Constants.PosSetting_P.GapNameY1(intKeisen)
            Dim NmPosYIT As Single = Constants.PosSetting_P.GapNameY1(intKeisen)
            Dim NmPosYN As Single = Constants.PosSetting_P.GapNameY2(intKeisen)

            If D_JD_ZASEKI.TukueYoko = 6 Then
                rpt.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
                PageOrient = 1
            Else
                rpt.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
                PageOrient = 0
            End If


            ' This runs after the orientation is set and before the loop below reads each seat
            ' control's Location, so the label and line offsets are measured from the positions
            ' the controls have once this call returns.
            Seat_Setting(intKeisen, PageOrient)

            '教卓の位置
            If D_JD_ZASEKI.KyotakuIti = 2 Then
                If IsNothing(CKyotak) = False Then
                    ' With KyotakuIti = 2, each desk keeps its X and moves to 0.477 above the
                    ' printable height for the orientation; the icon layout uses PrintHeightIcon,
                    ' and the ruled layouts use PrintHeightRule.
                    CKyotak(1).Location = New PointF(CKyotak(1).Location.X, Constants.PosSetting_P.PrintHeightIcon(PageOrient) - 0.477)
                    CKyotak(2).Location = New PointF(CKyotak(2).Location.X, Constants.PosSetting_P.PrintHeightIcon(PageOrient) - 0.477)
                    CKyotak(3).Location = New PointF(CKyotak(3).Location.X, Constants.PosSetting_P.PrintHeightIcon(PageOrient) - 0.477)
                End If

                If IsNothing(CKyoM) = False Then

                    CKyoM(1).Location = New PointF(CKyoM(1).Location.X, Constants.PosSetting_P.PrintHeightRule(PageOrient) - 0.477)
                    CKyoM(2).Location = New PointF(CKyoM(2).Location.X, Constants.PosSetting_P.PrintHeightRule(PageOrient) - 0.477)
                    CKyoM(3).Location = New PointF(CKyoM(3).Location.X, Constants.PosSetting_P.PrintHeightRule(PageOrient) - 0.477)


                End If

                If IsNothing(CKyoS) = False Then

                    CKyoS(1).Location = New PointF(CKyoS(1).Location.X, Constants.PosSetting_P.PrintHeightRule(PageOrient) - 0.477)
                    CKyoS(2).Location = New PointF(CKyoS(2).Location.X, Constants.PosSetting_P.PrintHeightRule(PageOrient) - 0.477)
                    CKyoS(3).Location = New PointF(CKyoS(3).Location.X, Constants.PosSetting_P.PrintHeightRule(PageOrient) - 0.477)

                End If
            End If


            ' The last pass positions each seat's number, name, ruled lines and grid relative to
            ' the seat control's location.
            For i = 1 To 56

                '縦２列目のＹ位置からの開始
                Dim ObLocationT As Point = New Point(0, 0)
                ' The anchor starts at (0,0) and is replaced by the picture's location in the icon
                ' layout or the shape's location in the ruled layouts.
                Dim ObLocationTX As PointF = ObLocationT

                '縦２番目
                If CtrlListPrintP.Count > 0 Then
                    ' A seat with no control in the dictionary is skipped entirely, so none of its
                    ' parts are positioned.
                    If CtrlListPrintP(i) Is Nothing Then Continue For
                    ObLocationTX = CtrlListPrintP(i).Location
                End If

                If CtrlListPrintS.Count > 0 Then
                    If CtrlListPrintS(i) Is Nothing Then Continue For
                    ObLocationTX = CtrlListPrintS(i).Location
                End If




                '姓名欄のＹ位置
                If String.IsNullOrEmpty(CtrlKameoku(i).Text) = True Then
                    NmPosY = NmPosYIT
                ElseIf clsUtil.LenB(CtrlKameoku(i).Text) > 12 Then
                    NmPosY = NmPosYN
                Else
                    NmPosY = NmPosYIT
                End If
                ' Comparing the anchor with Nothing tests it against (0,0); a seat exactly at the
                ' origin keeps its number and name where they were.
                If ObLocationTX <> Nothing Then

                    '縦２番目
                    If CtrlListPrintP.Count > 0 Then CtrlListPrintP(i).Location = New PointF(ObLocationTX.X, ObLocationTX.Y)
                    If CtrlListPrintS.Count > 0 Then CtrlListPrintS(i).Location = New PointF(ObLocationTX.X, ObLocationTX.Y)

                    '番号位置
                    CtrlNo(i).Location = New PointF(ObLocationTX.X + NoPosX, ObLocationTX.Y + NoPosY)

                    '児童名位置
                    CtrlKameoku(i).Location = New PointF(ObLocationTX.X + NmPosX, ObLocationTX.Y + NmPosY)


                End If

                If CTukeH.Count > 0 Then
                    CTukeH(i).X1 = ObLocationTX.X
                    CTukeH(i).X2 = ObLocationTX.X + 1
                    CTukeH(i).Y1 = ObLocationTX.Y + 0.2F
                    CTukeH(i).Y2 = ObLocationTX.Y + 0.2F

                End If
                If CTukeV.Count > 0 Then

                    CTukeV(i).X1 = ObLocationTX.X + 0.2F
                    CTukeV(i).X2 = ObLocationTX.X + 0.2F
                    CTukeV(i).Y1 = ObLocationTX.Y
                    CTukeV(i).Y2 = ObLocationTX.Y + 0.2F

                End If


                '罫線評価の場合
                If frmSub.rdbKeisenHyouka.Checked = True Then

                    For ix = 1 To 4
                        Dim obHKariD As GrapeCity.ActiveReports.SectionReportModel.Line = CKamokuKgrnH.Item(CStr(i) & "-" & CStr(ix))
                        obHKariD.X1 = ObLocationTX.X
                        ' The grid rows span the full width of the seat's shape.
                        obHKariD.X2 = ObLocationTX.X + CType(CtrlListPrintS(i), GrapeCity.ActiveReports.SectionReportModel.Shape).Width
                        ' Rows sit 0.12 apart below the 0.2 header line: ix = 1 gives Y + 0.32 and
                        ' ix = 4 gives Y + 0.68; rows 3 and 4 are thin dotted lines.
                        obHKariD.Y1 = ObLocationTX.Y + 0.2F + 0.12F * ix
                        obHKariD.Y2 = ObLocationTX.Y + 0.2F + 0.12F * ix
                        Select Case ix
                            Case 3 To 4
                                obHKariD.LineWeight = 0.1
                                obHKariD.LineStyle = GrapeCity.ActiveReports.SectionReportModel.LineStyle.Dot
                        End Select
                    Next

                    For ix = 1 To 5
                        Dim obHKariS As GrapeCity.ActiveReports.SectionReportModel.Line = CKamokuJisshiH.Item(CStr(i) & "-" & CStr(ix))
                        ' Dividers sit 0.1667 apart from the seat's left edge, e.g. ix = 3 gives X
                        ' + 0.5001. Each spans Y + 0.2 to Y + 0.44, which covers the first two
                        ' rows.
                        obHKariS.X1 = ObLocationTX.X + 0.1667F * ix
                        obHKariS.X2 = ObLocationTX.X + 0.1667F * ix

                        obHKariS.Y1 = ObLocationTX.Y + 0.2F
                        obHKariS.Y2 = ObLocationTX.Y + 0.2F + 0.24F
                    Next
                End If


            Next i
            ' Only CtrlListPrintP is released here; CtrlListPrintS stays filled until the next
            ' call resets it.
            CtrlListPrintP.Clear()
            CtrlListPrintP = Nothing


        Catch ex As Exception
            ' Any failure in building the report goes to the caller.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the student by ID and returns a new bitmap copied from a resource image: 男 for Sex
    ''' "1" or "男", 女 for "2" or "女", and the 性別 image for anything else. The caller owns the
    ''' returned bitmap.
    ''' </summary>
    Private Function PrintIconCreate(ByVal strJidoID As String) As Bitmap

        Try
            Dim bmpIcon As Bitmap
            Dim grp As Graphics

            Dim D_JD_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(strJidoID)

            '性別でアイコンを切り替える
            If D_JD_BASE.Sex = "1" OrElse CStr(D_JD_BASE.Sex) = "男" Then
                bmpIcon = New Bitmap(My.Resources.男)
            ElseIf D_JD_BASE.Sex = "2" OrElse CStr(D_JD_BASE.Sex) = "女" Then
                bmpIcon = New Bitmap(My.Resources.女)
            Else
                bmpIcon = New Bitmap(My.Resources.性別)
            End If

            ' Nothing is drawn between creating and disposing the Graphics, so the returned bitmap
            ' is the resource image unchanged.
            grp = Graphics.FromImage(bmpIcon)
            grp.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            grp.Dispose()

            Return bmpIcon

        Catch ex As Exception
            ' A failed lookup or bitmap creation goes to PrintCreate, which passes it on to its
            ' own caller.
            Throw ex
        End Try

    End Function


End Class
