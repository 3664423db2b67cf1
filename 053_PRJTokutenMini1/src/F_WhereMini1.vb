''' <summary>
''' Restores and saves this form's stored print defaults. Initialization looks up the record by the
''' form's name and applies a radio choice and a from/to range. Saving writes the current choices
''' back into that record.
''' </summary>
Public Class F_WhereMini1

    ''' <summary>
    ''' モジュール初期処理
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        'デフォルト値を取得
        Dim cdef As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        '予備①にはRadioButtonのデフォルト選択項目が設定されている
        Select Case (cdef.S01)
            ' A stored "1" selects rdbDisp1 and "2" selects rdbDisp2; any other value keeps the
            ' designer's selection.
            Case "1"
                rdbDisp1.Checked = True
            Case "2"
                rdbDisp2.Checked = True
        End Select

        ' Empty stored bounds leave the text boxes unchanged.
        If String.IsNullOrEmpty(cdef.S02) <> True Then
            txtSyusekiF.Value = cdef.S02
        End If
        If String.IsNullOrEmpty(cdef.S03) <> True Then
            txtSyusekiT.Value = cdef.S03
        End If

        ' When not printing, the captions are relabeled for output.
        If Me.PrintMode = False Then
            Me.TitleString = "出力の設定"
            pnlJido.Text = "出力範囲の指定"
        End If

    End Sub

    ''' <summary>
    ''' デフォルト値テーブル更新値を設定します
    ''' </summary>
    ''' <returns>設定を行った更新値</returns>
    Protected Overrides Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        'デフォルト値を取得
        Dim cdef As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        'デフォルト値テーブルオブジェクトに値を設定
        cdef.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        cdef.Title = Me.Name

        ' If neither radio is checked, S01 keeps its previously stored value.
        Select Case (True)
            Case rdbDisp1.Checked
                cdef.S01 = "1"
            Case rdbDisp2.Checked
                cdef.S01 = "2"
        End Select

        ' Both bounds are stored as they are, even when empty.
        cdef.S02 = txtSyusekiF.Value
        cdef.S03 = txtSyusekiT.Value

        '更新値を返す
        Return cdef
    End Function

End Class
