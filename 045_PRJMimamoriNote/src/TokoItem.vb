' Displays one ComClass.JD_MIMAMORI record as a card and lets the user delete it, paste it or add
' tags to it. SetContents stores the record, fills the images and labels, and then calls SetTag to
' lay out the tag images. The delete and paste buttons only raise events for the host to handle.
' The add-tag button opens a dialog on the same stored record, redraws the tags, and then writes
' them to the database inside a transaction. P_Filter must be assigned before SetContents runs or
' tags are added, because SetTag indexes it.
Imports System.ComponentModel
Imports ComDB
Imports ComSys

Public Class TokoItem

    Public Event ContentsDeleted(sender As Object, e As System.EventArgs)
    Public Event PasteMimamori(sender As Object, e As System.EventArgs)

    ''' <summary>
    ''' This holds the record from the last SetContents call. The add-tag dialog gets this same
    ''' object, so SetTag and UpdateTags read whatever tag changes the dialog makes.
    ''' </summary>
    Private _Contents As ComClass.JD_MIMAMORI = Nothing
    ''' <summary>
    ''' On the first SetContents call this captures the label's starting font, so later short names
    ''' can go back to it after a smaller font was used.
    ''' </summary>
    Private _SenseiFont As Font = Nothing

    ''' <summary>
    ''' This is indexed by a tag's RenNo minus one. A True entry draws that tag with the highlighted
    ''' image and a white caption.
    ''' </summary>
    Public P_Filter() As Boolean

    <Browsable(False)>
    Public ReadOnly Property Contents As ComClass.JD_MIMAMORI
        Get
            Return _Contents
        End Get
    End Property
    <Browsable(False)>
    Public Property 貼り付けボタン As Boolean
        Get
            Return btnPaste.Visible
        End Get
        Set(value As Boolean)
            btnPaste.Visible = value
        End Set
    End Property
    Public Sub SetContents(prmContents As ComClass.JD_MIMAMORI)
        '保持
        _Contents = prmContents

        ' The file under the image path's Seito folder is used if it exists. Otherwise a built-in
        ' image for the grade is used, so Nen 3 gives "I_児童アイコン_3".
        If Not String.IsNullOrEmpty(prmContents.ImagePath) Then
            Dim fullpath As String = IO.Path.Combine(IO.Path.Combine(ComShare.GL.Path.P_ImagePass, "Seito"), prmContents.ImagePath)
            If IO.File.Exists(fullpath) Then
                picJidoIcon.ImageFile = fullpath
            Else
                picJidoIcon.ImageName = "I_児童アイコン_" & prmContents.Nen.ToString
            End If
        Else
            picJidoIcon.ImageName = "I_児童アイコン_" & prmContents.Nen.ToString
        End If

        lblNenKumi.Text = prmContents.Nen.ToString & "年" & prmContents.Kumi & "組"
        lblJidoName.Text = prmContents.JidoNm
        lblJidoName.ShrinkFont()

        ' The suffix label moves to the name label's right edge, so it follows the name's width
        ' after ShrinkFont.
        lblSan.Location = New System.Drawing.Point(lblJidoName.Location.X + lblJidoName.Size.Width, lblSan.Location.Y)

        lblSenseiName.Text = prmContents.TeacherNm
        If _SenseiFont Is Nothing Then _SenseiFont = lblSenseiName.Font
        Dim oldFont As Font = lblSenseiName.Font
        ' Names of 11 or 12 characters get 12pt bold, 13 characters get 10pt and 14 or more get
        ' 9pt. Shorter names restore the saved font, so a 13-character name ends at 10pt.
        If prmContents.TeacherNm.Length >= 11 Then
            If prmContents.TeacherNm.Length <= 12 Then
                lblSenseiName.Font = New Font(lblSenseiName.Font.FontFamily, 12, FontStyle.Bold)
            ElseIf prmContents.TeacherNm.Length = 13 Then
                lblSenseiName.Font = New Font(lblSenseiName.Font.FontFamily, 10, FontStyle.Bold)
            Else
                lblSenseiName.Font = New Font(lblSenseiName.Font.FontFamily, 9, FontStyle.Bold)
            End If
        Else
            lblSenseiName.Font = _SenseiFont
        End If
        ' The previous font is disposed only if it was created here and is no longer shown. The
        ' saved original font is never disposed.
        If oldFont IsNot _SenseiFont AndAlso oldFont IsNot lblSenseiName.Font Then oldFont.Dispose()

        If String.IsNullOrEmpty(prmContents.Icon) Then
            picSenseiIcon.ImageName = "I_アバターデフォルト"
        Else
            picSenseiIcon.ImageFile = IO.Path.Combine(ComShare.GL.Path.P_IconPass, prmContents.Icon)
        End If
        lblComment.Text = prmContents.Comment
        lblTokobi.Text = prmContents.TokobiString2

        'タグの表示
        SetTag(prmContents)

        'フォトフレームで下地を作ったので重ねる
        pnlHaikei.OverrapPicture()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        RaiseEvent ContentsDeleted(Me, EventArgs.Empty)
    End Sub

    Private Sub btnPaste_Click(sender As Object, e As EventArgs) Handles btnPaste.Click
        RaiseEvent PasteMimamori(Me, EventArgs.Empty)
    End Sub

    Private Sub ComButton1_Click(sender As Object, e As EventArgs) Handles btnAddTag.Click
        Using adtag As New PRJ_MimamoriNote.F_AddTag
            adtag.P_MIMAMORI = _Contents
            If adtag.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'タグの表示
                SetTag(_Contents)
                '表示したらDBにも更新しておく
                Try
                    ' A connection is opened for each successful dialog. On an error the
                    ' transaction is rolled back and the exception is rethrown, and Finally always
                    ' disconnects.
                    DBGlobal.G_DB.Connect(ComShare.GL.Path.P_ORIGINALDB, False)
                    DBGlobal.G_DB.BeginTransaction()
                    _Contents.UpdateTags(DBGlobal.G_DB)
                    DBGlobal.G_DB.Commit()
                Catch ex As Exception
                    DBGlobal.G_DB.RollBack()
                    Throw
                Finally
                    DBGlobal.G_DB.DisConnect(True)
                End Try
            End If
        End Using
    End Sub

    Private Sub SetTag(prmContents As ComClass.JD_MIMAMORI)
        '一度すべてのタグを非表示
        Dim findname As String = String.Empty
        Dim tagno As Integer = 1
        Dim pic As ComControl.ComHimaPicture
        ' All ten slots, lblTag1 to lblTag10, are hidden first so tags from an earlier record do
        ' not remain visible.
        For tagno = 1 To 10
            pic = Me.Controls.Find("lblTag" & tagno.ToString, True)(0)
            pic.Visible = False
        Next

        Dim puttagno As Integer = 1
        Dim tag As SY_MIMAMORI_TAG
        ' The master tag list is walked in its own order and the slots are filled one after
        ' another. If tags 2 and 5 are on, they appear in lblTag1 and lblTag2.
        For j As Integer = 0 To DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST.Count - 1
            tag = DBGlobal.G_SY.L_SY_MIMAMORI_TAG.LIST(j)
            If prmContents.GetTagOnOff(tag.RenNo) Then
                pic = Me.Controls.Find("lblTag" & puttagno.ToString, True)(0)
                If P_Filter(tag.RenNo - 1) = True Then
                    pic.ImageName = "タグ_絞込時"
                    pic.CaptionColor = Color.White
                Else
                    pic.ImageName = "タグ_非絞込時"
                    pic.CaptionColor = Color.FromArgb(64, 64, 64)
                End If

                If tag.TagName.Length = 4 Then
                    pic.Caption = tag.TagName
                Else
                    pic.Caption = tag.TagName
                End If
                pic.DisplayPositionX = 6
                pic.DisplayPositionY = 0

                pic.Visible = True
                puttagno += 1
            End If
        Next
    End Sub
End Class
