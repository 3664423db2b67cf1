' Lists the sheets of the workbook at P_FileName as checkboxes so the user can choose which ones
' to read, and P_FileName must be set before the form loads. OnLoad opens the book and adds one
' box per sheet to pnlSheet, each checked at first, with the sheet's zero-based index in Tag. It
' then closes the book without saving. OnOkButton gathers the indexes of the checked boxes, in
' panel order, into P_SelectedSheet, and refuses when none is checked; the two buttons check or
' clear every box.
Option Explicit On

Imports System.Windows.Forms
Imports ComClass.CL
Imports ComControl
Imports ComShare

Public Class F_SelectSheet

    Public P_FileName As String = String.Empty
    Public P_SelectedSheet As List(Of Integer)

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' Running top offset for the next box: with boxes 24 high, the tops are 6, 35 and 64,
        ' three sheets leave 93, and the panel gets 103, capped at 400.
        Dim iScrollBarH As Integer = 6

        Dim iHeight As Integer
        'EXCELファイルを開く
        Dim xls As ComExcelEx = New ComExcelEx
        xls.OpenBook(P_FileName, String.Empty)
        For i As Integer = 0 To xls.SheetCount - 1
            '配置
            Dim chk As ComCheckBox = New ComCheckBox
            chk.AutoSize = True
            chk.Left = 10
            chk.Top = iScrollBarH
            chk.Checked = True
            chk.Visible = True
            chk.Text = xls.SheetName2(i)
            chk.Font = New Font("メイリオ", 11.25!)
            chk.TabIndex = i
            chk.Tag = i
            Me.pnlSheet.Controls.Add(chk)
            iScrollBarH = iScrollBarH + chk.Height + 5
        Next
        xls.CloseBook(False)
        xls = Nothing

        iHeight = iScrollBarH + 10
        If iHeight > 400 Then iHeight = 400
        Me.pnlSheet.Height = iHeight


        ArrangeControlEx(TitleHeight + 20,
                         Label1, 5,
                         pnlSheet, 15,
                         pnlButton, 10,
                         pnlBottom, 0)

    End Sub
    Protected Overrides Function OnOkButton() As Boolean

        'シートの選択がない場合
        Dim list As List(Of Integer) = New List(Of Integer)

        For Each chk As ComCheckBox In Me.pnlSheet.Controls
            If chk.Visible AndAlso chk.Checked Then
                list.Add(CInt(chk.Tag))
            End If
        Next

        ' Returning False without assigning P_SelectedSheet leaves any earlier selection as it
        ' was.
        If list.Count = 0 Then
            'XXXを選択してください。
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.e4選択してください, "読み込むシート")
            Return False
        End If

        P_SelectedSheet = list

        Return True


    End Function

    Private Sub btnAllSet_Click() Handles btnAllSet.Click
        For Each chk As ComCheckBox In Me.pnlSheet.Controls
            chk.Checked = True
        Next
    End Sub

    Private Sub btnAllUnset_Click() Handles btnAllUnset.Click
        For Each chk As ComCheckBox In Me.pnlSheet.Controls
            chk.Checked = False
        Next
    End Sub

End Class
