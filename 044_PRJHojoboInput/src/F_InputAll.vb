' A dialog for bulk input of one evaluation, optionally limited to one viewpoint of the unit in
' C_TANGEN. C_TCN and C_TANGEN must be set before the form loads, because Load reads both. Load
' fills the viewpoint combo and then shows either the letter combo or the numeric field, depending
' on the NyuryokuKbn of the adoption record for G_Gaki and G_SubjectCd. OnOkButton checks the
' numeric value against Manten, and the caller reads the result from KantenCd and Hyoka.
Imports ComShare.MS.clsMsg
Imports System.Windows.Forms

Public Class F_InputAll
    Inherits ComControl.ComHimaSubFormA

#Region "プロパティ"
    '呼び出し元
    Public Property C_TCN As ComTeacher.TCN = Nothing

    '選択された単元
    Public Property C_TANGEN As ComTeacher.TC_TANGEN = Nothing

    '選択された観点
    Public ReadOnly Property KantenCd As Integer
        Get
            Dim k As ComSys.SY_KANTEN = cmbKanten.SelectedItem
            ' PKantenCd -1 occurs only on the sentinel item added first in Load, so choosing it
            ' yields -1 instead of a real code.
            If k.PKantenCd = -1 Then
                '全観点
                Return -1
            End If

            Return k.KantenCd
        End Get
    End Property

    '入力された評価
    Public ReadOnly Property Hyoka As String
        Get
            Dim saiyo = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd)

            ' Only NyuryokuKbn 1 uses the numeric field; any other value returns the combo text
            ' (A, B or C).
            If saiyo.NyuryokuKbn <> 1 Then
                Return Me.cmbHyoka.Text
            Else
                Return Me.numHyoka.Value.ToString
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' マニュアルチェックOKボタン選択時の処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>マニュアルチェックを行う処理をこの関数に記述するとチェック失敗時に画面遷移を抑止できる</remarks>
    Protected Overrides Function OnOkButton() As Boolean

        Dim saiyo = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd)

        ' In letter mode there is nothing to range-check, so OK always proceeds.
        If saiyo.NyuryokuKbn <> 1 Then

            Return True

        End If

        '数値評価の場合
        '数値欄の上限チェック
        If Me.numHyoka.Value > saiyo.Manten Then
            'メッセージ表示
            ShowMessage(Me, CType(ComShare.MS.clsMsg.メッセージID.FIELD00170, ComShare.MS.clsMsg.メッセージID), "配点")
            '数値欄にフォーカス設定
            Me.numHyoka.Focus()
            ' With Manten 100 and a value of 105, the message is shown, focus moves to the field,
            ' and OK is refused.
            Return False
        End If

        Return True

    End Function

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''init kanten
        cmbKanten.Items.Clear()
        Dim k0 As New ComSys.SY_KANTEN
        k0.KantenNm = "全観点"
        k0.PKantenCd = -1
        k0.CKantenCd = -1
        cmbKanten.Items.Add(k0)

        '該当単元から観点を取得する
        '取得できる観点の内容に重複がある可能性がある。
        '取得した観点を順序付きList(Of Integer)に一旦放り込み、観点コードが昇順に並ぶようにする
        Dim list As New List(Of Integer)
        Dim kantenFinded As ComTeacher.TC_TANGEN_HOJO
        For Each kantenFinded In C_TCN.L_TC_TANGEN_HOJO.FindList(ComShare.GL.clsGlobal.G_SubjectCd, C_TANGEN.TangenCd)
            ' Rows with RenNo 1 are skipped, and Contains keeps each viewpoint code once.
            If kantenFinded.RenNo <> 1 AndAlso list.Contains(kantenFinded.KantenCd) = False Then
                list.Add(kantenFinded.KantenCd)
            End If
        Next

        ' Sorts ascending by pairwise swaps: [3,1,2] becomes [1,3,2] at i=0, then [1,2,3] at i=1.
        For i As Integer = 0 To list.Count - 1
            For j As Integer = i + 1 To list.Count - 1
                Dim i1 As Integer = list.Item(i)
                Dim j1 As Integer = list.Item(j)
                If (i1 > j1) Then
                    list.Item(i) = j1
                    list.Item(j) = i1
                End If
            Next
        Next

        For Each kantenCd As Integer In list
            Dim k As ComSys.SY_KANTEN
            k = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(ComShare.GL.clsGlobal.G_SubjectCd, kantenCd)
            cmbKanten.Items.Add(k)
        Next

        ' Starts on the all-viewpoints sentinel, so KantenCd returns -1 unless the user picks one.
        cmbKanten.SelectedItem = k0

        'init hyoka
        cmbHyoka.Items.Clear()
        cmbHyoka.Items.Add("A")
        cmbHyoka.Items.Add("B")
        cmbHyoka.Items.Add("C")
        cmbHyoka.SelectedIndex = 0

        'init formbody
        Dim saiyo = C_TCN.L_TC_SAIYO.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd)
        If saiyo.NyuryokuKbn <> 1 Then
            '全段階評価の場合
            '評価コンボの設定
            Me.cmbHyoka.Visible = True

            '評価数値欄の設定
            Me.numHyoka.Visible = False
        Else
            '数値評価コンボの設定
            Me.cmbHyoka.Visible = False

            '評価数値欄の設定
            Me.numHyoka.Visible = True
            ' Starts at Manten, the largest value that OnOkButton accepts.
            Me.numHyoka.Value = saiyo.Manten

        End If
    End Sub

End Class
