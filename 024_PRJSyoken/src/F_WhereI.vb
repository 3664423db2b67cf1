' Restores and saves a From/To MeiboNo range and a rdbDisp choice for this form, in a
' TC_PRINT_DEFAULT record keyed by the form's Name. ModuleInitialize first bounds the range boxes
' by the class's MeiboNo values and then applies saved values. SetTC_PRINT_DEFAULT writes them
' back. The slots differ from F_Where: S01 holds the rdbDisp choice and S02/S03 the range.
Imports ComDB
Imports ComShare
Imports ComTeacher

Partial Public Class F_WhereI

    Protected Overrides Sub ModuleInitialize()

        '出席（授業）
        Dim minNo As Integer = -1
        Dim maxNo As Integer = -1
        ' Finds the smallest and largest MeiboNo among entries whose TenFlg is not 1; both stay -1
        ' when nothing is counted.
        For Each jdBase As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(GL.G_ClassId)
            If jdBase.TenFlg <> 1 Then
                If minNo = -1 OrElse jdBase.MeiboNo < minNo Then
                    minNo = jdBase.MeiboNo
                End If
            End If
            If jdBase.TenFlg <> 1 Then
                If minNo = -1 OrElse maxNo < jdBase.MeiboNo Then
                    maxNo = jdBase.MeiboNo
                End If
            End If
        Next
        If minNo <> -1 Then
            txtSyusekiF.MinValue = minNo
            txtSyusekiT.MinValue = minNo
        End If

        If maxNo <> -1 Then
            txtSyusekiF.MaxValue = maxNo
            txtSyusekiT.MaxValue = maxNo
        End If

        Dim tcPrintDefault As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        ' Values other than "1" or "2" leave both radio buttons as the designer set them.
        Select Case tcPrintDefault.S01
            Case "1" : rdbDisp1.Checked = True
            Case "2" : rdbDisp2.Checked = True
        End Select

        '出席（授業）
        If String.IsNullOrEmpty(tcPrintDefault.S02) = False Then
            ' A saved value is applied only inside the current bounds, e.g. 15 is ignored when the
            ' class spans 1 to 12.
            If minNo <= CInt(tcPrintDefault.S02) AndAlso CInt(tcPrintDefault.S02) <= maxNo Then
                txtSyusekiF.Value = tcPrintDefault.S02
            End If
        End If
        If String.IsNullOrEmpty(tcPrintDefault.S03) = False Then
            If minNo <= CInt(tcPrintDefault.S03) AndAlso CInt(tcPrintDefault.S03) <= maxNo Then
                txtSyusekiT.Value = tcPrintDefault.S03
            End If
        End If

        '印刷設定でない場合
        If Me.PrintMode = False Then
            Me.TitleString = "出力の設定"
            Me.pnlJido.Title = "出力範囲の指定"
        End If

    End Sub

    ''' <summary>
    ''' デフォルト値保存用TC_PRINT_DEFAULTの設定
    ''' </summary>
    ''' <returns>設定済TC_PRINT_DEFAULTクラス</returns>
    Protected Overrides Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT

        Dim tcPrintDefault As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        tcPrintDefault.TeacherId = GL.G_TeacherId     '先生ＩＤ
        tcPrintDefault.Title = Me.Name                 'キー

        ' The first checked button wins; with neither checked, S01 keeps its loaded value.
        Select Case True
            Case rdbDisp1.Checked
                tcPrintDefault.S01 = "1"
            Case rdbDisp2.Checked
                tcPrintDefault.S01 = "2"
        End Select
        ' The raw text is stored and is converted with CInt only when ModuleInitialize reads it
        ' back.
        tcPrintDefault.S02 = txtSyusekiF.Text
        tcPrintDefault.S03 = txtSyusekiT.Text

        Return tcPrintDefault
    End Function

End Class
