' Checks each listed sheet's header test code against the test code TCN holds for that sheet's
' Gaki and subject, collecting mismatched subject names and reporting them together.
Imports ComShare
Imports ComDB.DBGlobal

Public Class 得点入力読込Excel
    Inherits 読込Excel

    Public Function CheckTestCode(f As Form, TCN As ComTeacher.TCN, lstSheetNo As List(Of Integer)) As Boolean
        Dim lstWrongSubjectName As New List(Of String)

        For Each SheetNo As Integer In lstSheetNo
            ' ReadHeader reads from the current SheetNo, so this must be set first.
            Me.SheetNo = SheetNo
            Dim Info As New TokutenHeaderInfo
            Info.ReadHeader(Me)

            Dim wkTestCd As ComTeacher.TC_SAIYO = TCN.L_TC_SAIYO.FindData(Info.Gaki, Info.SubjectCd)

            If wkTestCd.TestCd <> Info.TestCd Then
                Dim sbj As ComSys.SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(Info.SubjectCd)
                lstWrongSubjectName.Add(sbj.SubjectNm)
            End If
        Next

        ' A single message lists every mismatched subject, comma-separated, before returning
        ' False.
        If lstWrongSubjectName.Count > 0 Then
            MS.clsMsg.ShowMessageEx(f, MS.clsMsg.メッセージID._0_Excelファイルのヘッダーのテストコードが不正です, String.Join(",", lstWrongSubjectName.ToArray))
            Return False
        End If

        Return True
    End Function
End Class
