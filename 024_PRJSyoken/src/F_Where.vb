' Lets the user pick a sheet type (Gaki or Kojin), a term in cmbGaki, a rdbDisp option and a
' From/To MeiboNo range, and exposes the sheet type and term to callers through read-only
' properties. ModuleInitialize bounds the range boxes by the class's MeiboNo values, then restores
' the last saved choices from the TC_PRINT_DEFAULT record keyed by the form's Name.
' SetTC_PRINT_DEFAULT writes the choices back into the same S01–S05 slots that ModuleInitialize
' reads, so the two methods must change together.
Imports ComDB
Imports ComShare
Imports ComTeacher

Public Class F_Where

    ''' <summary>
    ''' Falls back to Gaki when neither radio button is checked, so callers always get one of the
    ''' two enum values.
    ''' </summary>
    Public ReadOnly Property SheetType() As PrintSheetType
        Get
            If rdbSelectGaki.Checked = True Then
                Return PrintSheetType.Gaki
            ElseIf rdbSelectKojin.Checked = True Then
                Return PrintSheetType.Kojin
            Else
                Return PrintSheetType.Gaki
            End If
        End Get
    End Property

    Public ReadOnly Property Gaki() As Integer
        Get
            ' Yields -1 when nothing is selected or the value is not numeric, so callers should
            ' test for -1 before using it as a term.
            If IsNothing(cmbGaki.SelectedValue) Then Return -1
            If Not IsNumeric(cmbGaki.SelectedValue) Then Return -1
            Return cmbGaki.SelectedValue
        End Get
    End Property

    ''' <summary>
    ''' Handles both radio buttons; cmbGaki only matters for the Gaki sheet, so it is disabled while
    ''' Kojin is checked.
    ''' </summary>
    Private Sub rdbSelect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbSelectGaki.CheckedChanged, rdbSelectKojin.CheckedChanged
        If rdbSelectKojin.Checked = True Then
            cmbGaki.Enabled = False
        Else
            cmbGaki.Enabled = True
        End If
    End Sub

#Region "Form固有処理"

    ''' <summary>
    ''' モジュール初期処理
    ''' </summary>
    ''' <remarks>個別のモジュール処理はここに記述</remarks>
    Protected Overrides Sub ModuleInitialize()

        ''学期コンボつめる
        G_TC.SetGakiCombo(cmbGaki)

        ' Selecting the first item gives Gaki a value even when nothing was saved; an empty combo
        ' leaves SelectedValue Nothing.
        If cmbGaki.Items.Count > 0 Then
            cmbGaki.SelectedIndex = 0
        End If

        ' These defaults come first so the saved values below can override them; checking Kojin
        ' there fires rdbSelect_CheckedChanged and disables cmbGaki.
        rdbSelectGaki.Checked = True
        rdbSelectKojin.Checked = False

        '出席（授業）
        Dim minNo As Integer = -1
        Dim maxNo As Integer = -1
        ' Entries with TenFlg 1 are skipped; for counted MeiboNo 3, 1, 7 the result is min 1, max
        ' 7. maxNo starts at -1, so the first counted entry with a non-negative MeiboNo replaces
        ' it. If nothing is counted, both stay -1 and the boxes keep their own bounds.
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


        ' Looked up by the form's Name, the same key that SetTC_PRINT_DEFAULT writes into Title.
        Dim tcPrintDefault As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        '形式
        Select Case tcPrintDefault.S01
            Case "1" : rdbSelectGaki.Checked = True
            Case "2" : rdbSelectKojin.Checked = True
        End Select

        '学期Combo
        If String.IsNullOrEmpty(tcPrintDefault.S02) = False Then
            cmbGaki.SelectedValue = tcPrintDefault.S02
        End If

        '児童の指定
        Select Case tcPrintDefault.S03
            Case "1" : rdbDisp1.Checked = True
            Case "2" : rdbDisp2.Checked = True
        End Select

        '出席（授業）
        If String.IsNullOrEmpty(tcPrintDefault.S04) = False Then
            ' A saved number is applied only inside the current bounds, e.g. a saved 12 is ignored
            ' when the class spans 1 to 10; CInt needs the stored text to be numeric.
            If minNo <= CInt(tcPrintDefault.S04) AndAlso CInt(tcPrintDefault.S04) <= maxNo Then
                txtSyusekiF.Value = tcPrintDefault.S04
            End If
        End If
        If String.IsNullOrEmpty(tcPrintDefault.S05) = False Then
            If minNo <= CInt(tcPrintDefault.S05) AndAlso CInt(tcPrintDefault.S05) <= maxNo Then
                txtSyusekiT.Value = tcPrintDefault.S05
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
        'デフォルト値保存用TC_PRINT_DEFAULTの設定
        Dim tcPrintDefault As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        tcPrintDefault.TeacherId = GL.G_TeacherId     '先生ＩＤ
        tcPrintDefault.Title = Me.Name                 'キー

        ' Select Case True takes the first checked button; if none is checked, S01 keeps its
        ' loaded value.
        Select Case True
            Case rdbSelectGaki.Checked
                tcPrintDefault.S01 = "1"
            Case rdbSelectKojin.Checked
                tcPrintDefault.S01 = "2"
        End Select

        '学期
        If cmbGaki.SelectedValue IsNot Nothing Then
            tcPrintDefault.S02 = cmbGaki.SelectedValue.ToString
        End If

        Select Case True
            Case rdbDisp1.Checked
                tcPrintDefault.S03 = "1"
            Case rdbDisp2.Checked
                tcPrintDefault.S03 = "2"
        End Select

        'From
        tcPrintDefault.S04 = txtSyusekiF.Text
        'To
        tcPrintDefault.S05 = txtSyusekiT.Text

        Return tcPrintDefault
    End Function

#End Region

    ''' <summary>
    ''' Gaki is 0 and Kojin 1, unlike the "1"/"2" strings stored in S01.
    ''' </summary>
    Public Enum PrintSheetType As Integer
        Gaki
        Kojin
    End Enum

End Class
