' Builds the data tables behind the daily-record observation report: one method gives each student
' a single term's study and life remarks, and the other puts terms 1 to 3 side by side for each
' student. Both read from the class object C_CL and the teacher object C_TC. These, with
' ClassName, ClassId, Gaki and the MeiboNo bounds, need to be assigned before either method is
' called. Each method walks the class roster, keeps students whose MeiboNo lies within the bounds,
' skips those with TenFlg = 1, and adds one row per remaining student, repeating the report title
' and output date on every row.
Imports ComClass
Imports ComShare
Imports ComShare.GL
Imports ComShare.CS
Imports ComDB
Imports ComTeacher

Public Class SyokenPrintData
#Region "クラス変数"
    ''' <summary>帳票名</summary>
    Private ReadOnly REPORT_NAME As String = "日常の記録（所見用）"
#End Region
#Region "プロパティー"
    Public Property C_TC As ComTeacher.TC = Nothing
    Public Property C_CL As ComClass.CL = Nothing

    Public Property ClassId As String
    Public Property ClassName As String
    Public Property Nen As Integer
    Public Property Gaki As Integer

    ''' <summary>
    ''' Inclusive roster-number bounds: with 5 and 10, students numbered 5 through 10 are printed,
    ''' and a minimum above the maximum yields an empty table.
    ''' </summary>
    Public Property MinMeiboNo As Integer
    Public Property MaxMeiboNo As Integer
#End Region
#Region "学期用データ取得"
    ''' <summary>
    ''' 所見作成(学期）ワークテーブルにデータ登録
    ''' </summary>
    ''' <returns>データテーブル</returns>
    Public Function GetPrintDataGaki() As DataTable

        Dim ir As DataRow

        Dim rtn As New DataTable
        With rtn
            .Columns.Add("ReportName", Type.GetType("System.String"))
            .Columns.Add("OutputDate", Type.GetType("System.String"))
        End With
        With rtn
            .Columns.Add("GakkiName", Type.GetType("System.String"))
            .Columns.Add("ClassName", Type.GetType("System.String"))
            .Columns.Add("JidoId", Type.GetType("System.String"))
            .Columns.Add("Syuseki", Type.GetType("System.String"))
            .Columns.Add("SeitoName", Type.GetType("System.String"))
            .Columns.Add("Gakusyu", Type.GetType("System.String"))
            .Columns.Add("Seikatsu", Type.GetType("System.String"))
        End With

        '学期情報
        Dim GakiInfo As ComSys.SY_GAKI = C_CL.SY.L_SY_GAKI.FindData(C_CL.TC.D_TC_INFO.Gakisei, Gaki)

        ' The subject suffix is built only when the global teacher category is 担任; otherwise it
        ' stays empty.
        Dim strSubjectNm As String = String.Empty
        If clsGlobal.G_TeacherKbn.ToString() = InputCharTypeExtend.ToID(clsCst.先生区分.担任) Then
            If clsGlobal.G_ClassKbn.ToString() <> InputCharTypeExtend.ToID(clsCst.クラス区分.副担任) Then
                ' Subject names are joined with "・", so subjects 国語 and 算数 give "国語・算数".
                For Each vrow As ComTeacher.TC_SENKA In C_TC.L_TC_SENKA.FindList(clsGlobal.G_Nen, -1)
                    If Not String.IsNullOrEmpty(strSubjectNm) Then
                        strSubjectNm += "・"
                    End If
                    Dim ksub As ComSys.SY_SUBJECT = C_TC.SY.L_SY_SUBJECT.FindData(vrow.SubjectCd)
                    strSubjectNm += ksub.SubjectNm
                Next
            Else
                ' For 副担任, the one subject recorded on the teacher's assignment to the current
                ' class is used instead.
                Dim tcClass As ComTeacher.TC_CLASS = C_TC.L_TC_CLASS.FindData(clsGlobal.G_TeacherId, clsGlobal.G_ClassId)
                Dim csub As ComSys.SY_SUBJECT = C_TC.SY.L_SY_SUBJECT.FindData(tcClass.SubjectCd)
                strSubjectNm = csub.SubjectNm

            End If
        End If

        ' The chosen term's remark records are fetched once, then matched to each student by
        ' JidoId inside the loop.
        Dim l_sk = C_CL.L_JD_INFO.FindList(Gaki)

        For Each syoken In C_CL.L_JD_BASE.LIST
            If syoken.MeiboNo >= MinMeiboNo AndAlso syoken.MeiboNo <= MaxMeiboNo Then

                '転校生フラグが1の場合、処理を飛ばす
                If syoken.TenFlg = 1 Then
                    Continue For
                End If
                ir = rtn.NewRow

                ' The title choice checks the category on C_TC.D_TC_INFO, not the global one used
                ' above; for 担任 it becomes "日常の記録（所見用）【国語・算数】".
                If C_TC.D_TC_INFO.TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.担任) Then
                    ir("ReportName") = String.Format(REPORT_NAME & "【{0}】", strSubjectNm)
                Else
                    ir("ReportName") = REPORT_NAME
                End If
                ' Month and day are padded to two digits, so month 3, day 5 ends in "/03/05"; Now
                ' is read again for each row.
                ir("OutputDate") = "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"), Now.Day.ToString.PadLeft(2, "0"))

                ir("GakkiName") = GakiInfo.NmGaki
                ir("ClassName") = ClassName
                ir("JidoId") = syoken.JidoId
                ir("Syuseki") = syoken.SyusekiNo
                ir("SeitoName") = syoken.Name

                Dim l_sk_list = (From row In l_sk Where row.JidoId = syoken.JidoId Select row).ToList
                ' Only the first matching record is used; with none, Gakusyu and Seikatsu stay
                ' DBNull and print blank.
                If l_sk_list.Count > 0 Then
                    ir("Gakusyu") = l_sk_list(0).Study
                    ir("Seikatsu") = l_sk_list(0).Life
                End If
                rtn.Rows.Add(ir)
            End If
        Next
        Return rtn
    End Function
#End Region
#Region "生徒用データ取得"
    ''' <summary>
    ''' 所見作成(生徒用）ワークテーブルにデータ登録
    ''' </summary>
    ''' <returns>データテーブル</returns>
    Public Function GetPrintDataSeito() As DataTable
        Dim cl_inf As ComClass.CL_INFO

        Dim ir As DataRow

        Dim rtn As New DataTable
        With rtn
            .Columns.Add("ReportName", Type.GetType("System.String"))
            .Columns.Add("OutputDate", Type.GetType("System.String"))
        End With
        With rtn
            .Columns.Add("JidoId", Type.GetType("System.String"))
            .Columns.Add("SeitoName", Type.GetType("System.String"))
            .Columns.Add("GakkiName1", Type.GetType("System.String"))
            .Columns.Add("GakkiName2", Type.GetType("System.String"))
            .Columns.Add("GakkiName3", Type.GetType("System.String"))
            .Columns.Add("Gakusyu1", Type.GetType("System.String"))
            .Columns.Add("Gakusyu2", Type.GetType("System.String"))
            .Columns.Add("Gakusyu3", Type.GetType("System.String"))
            .Columns.Add("Seikatsu1", Type.GetType("System.String"))
            .Columns.Add("Seikatsu2", Type.GetType("System.String"))
            .Columns.Add("Seikatsu3", Type.GetType("System.String"))
            .Columns.Add("SheetName", Type.GetType("System.String"))
        End With

        ' Same subject-suffix rules as in the single-term method.
        Dim strSubjectNm As String = String.Empty
        If clsGlobal.G_TeacherKbn.ToString() = InputCharTypeExtend.ToID(clsCst.先生区分.担任) Then
            If clsGlobal.G_ClassKbn.ToString() <> InputCharTypeExtend.ToID(clsCst.クラス区分.副担任) Then
                For Each vrow As ComTeacher.TC_SENKA In C_TC.L_TC_SENKA.FindList(clsGlobal.G_Nen, -1)
                    If Not String.IsNullOrEmpty(strSubjectNm) Then
                        strSubjectNm += "・"
                    End If
                    Dim ksub As ComSys.SY_SUBJECT = C_TC.SY.L_SY_SUBJECT.FindData(vrow.SubjectCd)
                    strSubjectNm += ksub.SubjectNm
                Next
            Else
                Dim tcClass As ComTeacher.TC_CLASS = C_TC.L_TC_CLASS.FindData(clsGlobal.G_TeacherId, clsGlobal.G_ClassId)
                Dim csub As ComSys.SY_SUBJECT = C_TC.SY.L_SY_SUBJECT.FindData(tcClass.SubjectCd)
                strSubjectNm = csub.SubjectNm
            End If
        End If

        ' Class record for ClassId; its Nen and Kumi go into the student heading.
        cl_inf = C_CL.L_CL_INFO.FindData(ClassId)

        Dim l_gaki As List(Of ComSys.SY_GAKI)

        For Each syoken In C_CL.L_JD_BASE.LIST
            If syoken.MeiboNo >= MinMeiboNo AndAlso syoken.MeiboNo <= MaxMeiboNo Then

                '転校生フラグが1の場合、処理を飛ばす
                If syoken.TenFlg = 1 Then
                    Continue For
                End If
                ir = rtn.NewRow

                If C_TC.D_TC_INFO.TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.担任) Then
                    ir("ReportName") = String.Format(REPORT_NAME & "【{0}】", strSubjectNm)
                Else
                    ir("ReportName") = REPORT_NAME
                End If
                ir("OutputDate") = "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"), Now.Day.ToString.PadLeft(2, "0"))

                ' Sheet name is roster number, a space, then the name, e.g. "7 " followed by the
                ' student's name.
                ir("SheetName") = String.Format("{0} {1}", syoken.MeiboNo.ToString, syoken.Name.ToString)

                ir("JidoId") = syoken.JidoId

                ' Produces headings like "3 年 2 組 15 番 " followed by the name, using SyusekiNo
                ' rather than MeiboNo.
                ir("SeitoName") = String.Format("{0} 年 {1} 組 {2} 番 {3}", cl_inf.Nen.ToString(), cl_inf.Kumi.ToString(), syoken.SyusekiNo, syoken.Name)
                ' Term names are looked up for each student; only terms 1 to 3 have columns, and
                ' any other Gaki value is ignored.
                l_gaki = C_CL.SY.L_SY_GAKI.FindList(C_CL.TC.D_TC_INFO.Gakisei)

                For Each vgaki In l_gaki
                    Select Case vgaki.Gaki
                        Case 1
                            ir("GakkiName1") = vgaki.NmGaki
                        Case 2
                            ir("GakkiName2") = vgaki.NmGaki
                        Case 3
                            ir("GakkiName3") = vgaki.NmGaki
                    End Select
                Next

                ' Takes the student's remark records from all terms and routes each to the
                ' numbered columns for its Gaki; a later record with the same Gaki overwrites an
                ' earlier one, and a term with no record prints blank.
                Dim l_sk_list = (From row In C_CL.L_JD_INFO.LIST Where row.JidoId = syoken.JidoId).ToList
                If l_sk_list.Count > 0 Then
                    For Each vSk In l_sk_list
                        Select Case vSk.Gaki
                            Case 1
                                ir("Gakusyu1") = vSk.Study
                                ir("Seikatsu1") = vSk.Life
                            Case 2
                                ir("Gakusyu2") = vSk.Study
                                ir("Seikatsu2") = vSk.Life
                            Case 3
                                ir("Gakusyu3") = vSk.Study
                                ir("Seikatsu3") = vSk.Life
                        End Select
                    Next
                End If
                rtn.Rows.Add(ir)
            End If

        Next

        Return rtn
    End Function
#End Region
End Class
