' Adds input-validation rules to cells of the workbook held in the inherited _xlBook, which must
' already be open. SetValidation walks a dictionary that maps worksheet numbers to lists of
' ValidationInfo and picks a rule kind for each entry from its ValidationType. Locked cells are
' skipped, so only cells left editable get a rule. Every Range is released right after use, and
' each Worksheet after all of its entries are done, so no interop references stay open.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel


''' <summary>
''' Holds no state of its own and relies on the workbook object that ExcelUtility provides.
''' </summary>
Public Class 入力規則Excel
    Inherits ComControl.ExcelUtility

    ''' <summary>
    ''' 入力規則を設定する
    ''' </summary>
    ''' <param name="dic"></param>
    ''' <remarks></remarks>
    Public Sub SetValidation(ByVal dic As ValidationDic)
        ' The keys are Integer, so Worksheets(i) uses them as positions in the workbook's
        ' Worksheets collection, which starts at 1, not as sheet names.
        For Each i As Integer In dic.Keys
            Dim ws As Worksheet = DirectCast(_xlBook.Worksheets(i), Worksheet)

            ' Each entry is handled separately, so two entries for the same cell each call
            ' Validation.Add on that cell.
            For Each v As ValidationInfo In dic(i)
                ' A ValidationType with no matching Case adds nothing to the cell.
                Select Case v.ValidationType
                    Case ValidationInfo.EnumValidationType.Haiten
                        Dim a1 As String = ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col)
                        Dim rng As Range = ws.Range(a1)

                        ' Locked cells are left without a rule.
                        If Not rng.Locked Then
                            Dim formula As String
                            ' The cell accepts a number from 0 to Haiten, or the single text value
                            ' 欠. For example, with address C5 and Haiten 50 the formula is =OR(
                            ' AND(C5>=0, C5<= 50), C5="欠").
                            formula = "=OR( AND(" & a1 & ">=0, " & a1 & "<= " & v.Haiten.ToString & "), " & a1 & "=""欠"")"
                            rng.Validation.Add(XlDVType.xlValidateCustom, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlBetween, formula)
                            rng.Validation.ErrorMessage = "0以上、配点以下の整数を入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        ' Releasing the range here stops references piling up while many cells are
                        ' processed.
                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.Hyouka_ABC
                        Dim rng As Range = ws.Range(ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col))

                        If Not rng.Locked Then
                            ' The number of grade levels chooses the allowed letters. Both 2 and 3
                            ' give A,B,C, and any value other than 2 to 5 adds no list.
                            Select Case v.HyokaDankai
                                Case 2, 3
                                    rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlEqual, "A,B,C")
                                    rng.Validation.ErrorMessage = "A、B、Cのいずれかを入力してください。"
                                Case 4
                                    rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlEqual, "A,B,C,D")
                                    rng.Validation.ErrorMessage = "A、B、C、Dのいずれかを入力してください。"
                                Case 5
                                    rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlEqual, "A,B,C,D,E")
                                    rng.Validation.ErrorMessage = "A、B、C、D、Eのいずれかを入力してください。"
                            End Select
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.Hyotei
                        Dim a1 As String = ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col)
                        Dim rng As Range = ws.Range(a1)

                        If Not rng.Locked Then
                            Dim formula As String
                            ' The upper limit comes from HyoteiDankai. With address C5 and 5
                            ' levels the formula is =AND(C5>=1, C5<= 5), and the message shows the
                            ' same 5.
                            formula = "=AND(" & a1 & ">=1, " & a1 & "<= " & v.HyoteiDankai.ToString & ")"
                            rng.Validation.Add(XlDVType.xlValidateCustom, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlBetween, formula)
                            rng.Validation.ErrorMessage = "1以上、" & v.HyoteiDankai.ToString & "以下の整数を入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.Seikatu
                        Dim rng As Range = ws.Range(ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col))

                        If Not rng.Locked Then
                            ' The comma list is only split to build the message. The unsplit
                            ' string is passed as the list source. For example, A,B gives a
                            ' message that starts with A、B.
                            Dim keys() As String = v.Seikatu.Split(","c)
                            rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlEqual, v.Seikatu)
                            rng.Validation.ErrorMessage = String.Join("、", keys) & "のいずれかを入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.Length
                        Dim rng As Range = ws.Range(ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col))

                        If Not rng.Locked Then
                            ' MaxLength is passed as Formula1, so the text-length check allows at
                            ' most that many characters.
                            rng.Validation.Add(XlDVType.xlValidateTextLength, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlLessEqual, v.MaxLength)
                            rng.Validation.ErrorMessage = v.MaxLength.ToString & "文字以下で入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.TokubetuKatudo
                        Dim rng As Range = ws.Range(ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col))

                        If Not rng.Locked Then
                            ' With an Information alert and ShowError turned off, any value is
                            ' accepted. The list only offers choices and does not restrict input.
                            rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertInformation, XlFormatConditionOperator.xlEqual, v.TokubetuKatudo)
                            rng.Validation.ShowError = False
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.Check
                        Dim rng As Range = ws.Range(ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col))

                        If Not rng.Locked Then
                            ' The list has one item, so ○ is the only value allowed.
                            rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlEqual, "○")
                            rng.Validation.ErrorMessage = "○を入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.Tokuten
                        Dim a1 As String = ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col)
                        Dim rng As Range = ws.Range(a1)

                        If Not rng.Locked Then
                            Dim formula As String
                            ' This is like the Haiten case but without the 欠 option. Only 0 up to
                            ' Haiten passes.
                            formula = "=AND(" & a1 & ">=0, " & a1 & "<= " & v.Haiten.ToString & ")"
                            rng.Validation.Add(XlDVType.xlValidateCustom, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlBetween, formula)
                            rng.Validation.ErrorMessage = "0以上" & v.Haiten.ToString & "以下の整数を入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                    Case ValidationInfo.EnumValidationType.All
                        Dim a1 As String = ComShare.clsUtil.ExlR1C1ToA1(v.Row, v.Col)
                        Dim rng As Range = ws.Range(a1)

                        If Not rng.Locked Then
                            ' The upper limit is fixed at 999 and does not come from the entry,
                            ' which matches the message's limit of three digits.
                            Dim formula As String = "=AND(" & a1 & ">=0, " & a1 & "<= 999)"
                            rng.Validation.Add(XlDVType.xlValidateCustom, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlBetween, formula)
                            rng.Validation.ErrorMessage = "0以上の3桁以内の整数を入力してください。"
                            rng.Validation.ErrorTitle = "ひまわり先生"
                        End If

                        If Marshal.IsComObject(rng) Then Marshal.ReleaseComObject(rng)
                End Select
            Next v

            ' The worksheet is released only after the inner loop, because every entry in that
            ' loop uses ws.
            If Marshal.IsComObject(ws) Then Marshal.ReleaseComObject(ws)
        Next i
    End Sub

End Class
