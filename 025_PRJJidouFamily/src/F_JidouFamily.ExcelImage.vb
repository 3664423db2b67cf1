' Exports a class roster from a data table into an Excel template, and handles the child's icon
' image and postal code on the family form. MakeExcelFileKin fills one sheet from GetPrintDataGaki
' rows through the shared XlsCreator1 writer, then raises one exception for any collected
' XlsCreateErrorList messages. fncCheckImageFile only accepts existing files with an image
' extension. The icon button stores the chosen path in the picture box's Tag, and
' funcMakeImageFile later copies that file into the "seito" subfolder of P_ImagePass under a year,
' grade, class and roster-number name.
Imports ComDB.MyDB
Imports ComClass
Imports ComTeacher
Imports ComSys
Imports GrapeCity.Win.Input.Interop
Imports ComSpread
Imports ComShare.clsUtil
Imports ComReport
Imports ComShare

Imports System.Data.OleDb
Imports System.Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports ComControl
Imports ComShare.GL
Imports ComShare.MS
Imports JalvoRia.ExcelCreator.Xls
Imports System.IO
Imports ComCheck
Imports FarPoint.Win.Spread.Model
Imports ComLib.MyLib
Imports System.Text.RegularExpressions ' 正規表現クラス
Imports System.Drawing

Partial Public Class F_JidouFamily
    Inherits ComControl.ComHimaFormC 'ComHimaFormC

#Region "列挙体"
    ''' <summary>
    ''' 起動モード
    ''' </summary>
    Public Enum KidoMode
        ''' <summary>メニュー</summary>
        MENU = 0
        OTHER = 9
    End Enum

#End Region

#Region "Private変数"

#End Region


#Region "エクセル出力"
    ''' <summary>
    ''' Excel出力
    ''' </summary>
    ''' <param name="strExcelName">テンプレートファイル名</param>
    ''' <param name="prmSheetName">テンプレートのシート名</param>
    ''' <remarks></remarks>
    Private Sub MakeExcelFileKin(ByVal strExcelName As String, ByRef prmSheetName As String)

        Dim drw As DataRow

        Dim i As Integer
        ' A new list on each call keeps errors from an earlier export from being reported again.
        XlsCreateErrorList = New List(Of String)

        Using dt As DataTable = GetPrintDataGaki()
            ''レコードが１件もなければ終了
            If dt.Rows.Count = 0 Then
                ' Returning here happens before any book is opened, so prmSheetName keeps the
                ' caller's value.
                Exit Sub
            End If

            ''▼Excel出力
            'Excelを開く（テンプレートを開く）
            Dim Excel As ComExcel = XlsCreator1
            Excel.OpenBook(strExcelName, String.Empty)

            'シート変更
            Excel.SheetName = dt.Rows(0)("ClassName").ToString

            'シート名を返す
            prmSheetName = Excel.SheetName

            'ヘッダー作成
            Excel.Cell(ExlR1C1ToA1(1, 7)).Value = dt.Rows(0)("ClassName").ToString
            ' Month and day are zero-padded to give a year/MM/DD form, e.g. month 3 and day 7
            ' become "03" and "07".
            Excel.Cell(ExlR1C1ToA1(1, 9)).Value = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"c), Now.Day.ToString.PadLeft(2, "0"c))

            ' Row 2 stays above the data because the counter is incremented before each write, so
            ' the first record lands on row 3.
            i = 2
            For Each drw In dt.Rows

                i += 1

                ' (i - 2) Mod 5 is 0 on every fifth data row: rows 3 to 6 get a hair bottom line,
                ' and row 7 (7 - 2 = 5) gets a thin one, then rows 12, 17 and so on.
                If (i - 2) Mod 5 <> 0 Then
                    Excel.Cell("A" & i & ":I" & i).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                Else
                    Excel.Cell("A" & i & ":I" & i).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                End If

                ' Columns 1 to 9 are A to I, the same span the border ranges use.
                Excel.Cell(ExlR1C1ToA1(i, 1)).Value = drw("Syuseki")
                Excel.Cell(ExlR1C1ToA1(i, 2)).Value = drw("SeitoName").ToString
                Excel.Cell(ExlR1C1ToA1(i, 3)).Value = drw("Tel").ToString
                Excel.Cell(ExlR1C1ToA1(i, 4)).Value = drw("Hogosya").ToString
                Excel.Cell(ExlR1C1ToA1(i, 5)).Value = drw("Kankei").ToString
                Excel.Cell(ExlR1C1ToA1(i, 6)).Value = drw("KinkyuTel1").ToString
                Excel.Cell(ExlR1C1ToA1(i, 7)).Value = drw("KinkyuName").ToString
                Excel.Cell(ExlR1C1ToA1(i, 8)).Value = drw("KinkyuTel2").ToString
                Excel.Cell(ExlR1C1ToA1(i, 9)).Value = drw("Fax").ToString

            Next drw

            ' After at least one row has been written, i is the last data row; this draws inner
            ' right hairlines, a thin bottom line under the last row and thin outer left and right
            ' edges for A3 through that row.
            If i >= 3 Then
                Excel.Cell("A3:" & "I" & i).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                Excel.Cell("A" & i & ":" & "I" & i).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                Excel.Cell("A3:" & "A" & i).Attr.Box(JalvoRia.ExcelCreator.BoxType.Left, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                Excel.Cell("I3:" & "I" & i).Attr.Box(JalvoRia.ExcelCreator.BoxType.Right, JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
            End If

            ' A thin line right of column B is drawn down the whole data block.
            Excel.Cell("B3:" & "B" & i).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

            '閉じる
            Excel.CloseBook(True)
            ' Only the local reference is cleared; XlsCreator1 still holds the writer for later
            ' exports.
            Excel = Nothing

            ' Messages left in the list after the book is closed are joined with CRLF into a
            ' single ApplicationException, thrown after the file has been closed.
            If XlsCreateErrorList.Count > 0 Then
                Throw New ApplicationException("ExcelCreatorエラー/ " & String.Join(vbCrLf, XlsCreateErrorList.ToArray))
            End If
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' 画像形式チェック
    ''' </summary>
    ''' <param name="strImagePass">画像のパス</param>
    ''' <returns>画像ファイルであればTrue</returns>
    ''' <remarks></remarks>
    Private Function fncCheckImageFile(ByVal strImagePass As String) As Boolean
        Try
            ' A missing file fails before the extension is looked at.
            If Not System.IO.File.Exists(strImagePass) Then
                Return False
            End If

            ' Only the lowercased file name's ending is tested, so "PHOTO.JPG" passes while the
            ' file's contents are never read.
            If  _
            Not StrConv(strImagePass, VbStrConv.Lowercase).EndsWith(".gif") AndAlso _
            Not StrConv(strImagePass, VbStrConv.Lowercase).EndsWith(".jpg") AndAlso _
            Not StrConv(strImagePass, VbStrConv.Lowercase).EndsWith(".jpeg") AndAlso _
            Not StrConv(strImagePass, VbStrConv.Lowercase).EndsWith(".bmp") AndAlso _
            Not StrConv(strImagePass, VbStrConv.Lowercase).EndsWith(".png") Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 指定された画像をアイコン画像フォルダに「年度_学年_組_名簿番号」の名前でコピーする
    ''' </summary>
    ''' <param name="prmJD_BASE">家族情報</param>
    ''' <param name="strImagePass">選択した画像のパス</param>
    ''' <returns>変換した画像のパス</returns>
    ''' <remarks></remarks>
    Private Function funcMakeImageFile(ByVal prmJD_BASE As ComClass.JD_BASE, ByVal strImagePass As String) As String
        Dim strMakedImagePass = String.Empty
        Dim imgSrc As Bitmap   '元画像
        Dim strDestinationFilePath As String
        Dim strIconFileExtention As String
        Dim strFolderPass As String

        Try
            '選択画像がなければ終了
            If String.IsNullOrEmpty(strImagePass) Then
                Return String.Empty
            End If

            '選択画像が存在しなければ終了
            If Not IO.File.Exists(strImagePass) Then
                Return String.Empty
            End If

            'アイコン画像のフォルダパス取得
            strFolderPass = IO.Path.Combine(P_ImagePass, "seito")

            '選択した画像のフォルダパスと、アイコン画像のフォルダパスが一致していれば何もしない
            If IO.Path.GetDirectoryName(strImagePass).ToLower = strFolderPass.ToLower Then
                ' An image that already sits in the icon folder is returned as is; copying it
                ' would hit the delete step below and remove the source itself.
                Return strImagePass
            End If

            'アイコン画像フォルダがなければ作成
            If Not IO.Directory.Exists(strFolderPass) Then
                IO.Directory.CreateDirectory(strFolderPass)
            End If

            '選択画像の拡張子取得（.gif の場合は .png で出力する）
            strIconFileExtention = IO.Path.GetExtension(strImagePass)

            '画像出力先ファイル名生成
            strDestinationFilePath = clsGlobal.G_Nendo.ToString & "_" & C_CL.D_CL_INFO.Nen.ToString & "_" & C_CL.D_CL_INFO.Kumi & "_" & prmJD_BASE.MeiboNo.ToString.PadLeft(2, "0"c)
            ' A GIF source gets the .png extension on its name, and the Save call below writes it
            ' as PNG.
            If strIconFileExtention.ToLower = ".gif" Then
                ' A GIF source such as "..._07" for roster number 7 ends up as "..._07.png".
                strDestinationFilePath &= ".png"
            Else
                strDestinationFilePath &= strIconFileExtention
            End If
            ' The name has no folder yet, so it is joined onto the icon folder here.
            strDestinationFilePath = IO.Path.Combine(strFolderPass, strDestinationFilePath)

            '画像が既に存在していれば削除
            If IO.File.Exists(strDestinationFilePath) Then
                ' The previous icon with the same name is removed so the new save replaces it.
                IO.File.Delete(strDestinationFilePath)
            End If

            '元画像読み込み
            imgSrc = New Bitmap(strImagePass)

            Try
                'ファイル書き込み
                If strIconFileExtention.ToLower = ".gif" Then
                    imgSrc.Save(strDestinationFilePath, System.Drawing.Imaging.ImageFormat.Png)
                Else
                    ' No format is passed, so Bitmap.Save decides the output format for the loaded
                    ' image rather than the extension.
                    imgSrc.Save(strDestinationFilePath)
                End If
            Finally
                ' Disposing releases the source image file once the save is done or has failed.
                imgSrc.Dispose()
            End Try

            '属性を標準に設定
            IO.File.SetAttributes(strDestinationFilePath, FileAttributes.Normal)

            ' The returned path is the copy in the icon folder, not the path the user picked.
            Return strDestinationFilePath

        Catch ex As Exception
            ' Errors are shown to the user and then reported by an empty string, the same result
            ' as a missing or empty input path.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return String.Empty
        End Try
    End Function


    '2021/05/11 EL修正
#Region "郵便番号 Validated"
    Private Sub txtPost_Validated(sender As Object, e As EventArgs)
        Try
            ' An empty postal code is left unchecked.
            If Me.txtPost.Value Is Nothing OrElse Me.txtPost.Value.Equals("") Then
                Exit Sub
            End If

            ' An invalid code shows a warning labeled with the field name and puts focus back on
            ' the box so it can be corrected.
            If clsJidouFamily.IsPost(Me.txtPost.Text) = False Then
                clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.M157_Warning, "郵便番号")
                Me.txtPost.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    '2021/05/12 EL修正
#Region "アイコン選択ボタンイベント(ボタンクリック時)"
    Private Sub btnIconSentaku_Click(sender As Object, e As EventArgs)
        Using f As New F_IconSettei
            ' The picture box's Tag holds the current icon path, so the dialog opens with the
            ' current selection.
            f.IconFilePath = CStr(pcbJidoPicture.Tag)

            If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' An empty path from the dialog resets the picture to the default child image and
                ' clears the Tag.
                If f.IconFilePath = "" Then
                    Me.pcbJidoPicture.ImageName = "I_デフォルト児童"
                    Me.pcbJidoPicture.Tag = String.Empty

                ElseIf Me.fncCheckImageFile(f.IconFilePath) Then
                    ' ピクチャに画像ファイルパスをセット
                    Me.pcbJidoPicture.Tag = f.IconFilePath
                    ' Tag and ImageFile get the same path; if the check fails, the picture and Tag
                    ' stay as they were, but SetUpdateData below still runs after OK.
                    Me.pcbJidoPicture.ImageFile = f.IconFilePath  'Full
                End If

                '更新
                SetUpdateData()

            End If

        End Using

    End Sub
#End Region

    '2021/05/12 EL修正
#Region "画像クリック"
    Private Sub pcbJidoPicture_Click(sender As Object, e As EventArgs)

    End Sub
#End Region

End Class
