Imports ComShare
Imports ComShare.CS
Imports ComShare.MS
Imports Xunit

''' <summary>
''' ComShare: セル番地、丸め、Shift-JIS のバイト長、SQL リテラル、日付チェック、観点の対応、メッセージ→DialogResult、認証。
''' </summary>
Public Class ComShareTests

    ''' <summary>
    ''' Columns are 1-based bijective base-26: 26 is Z, 27 wraps to AA, 702 (26+26×26) is ZZ and 703
    ''' is AAA. Arguments are row then column, and the four-argument form joins two corners with a
    ''' colon, so (1,1,2,3) gives A1:C2.
    ''' </summary>
    <Fact>
    Public Sub セル番地は列を26進で繋ぎ範囲をコロンで繋ぐ()
        Assert.Equal("A1", clsUtil.ExlR1C1ToA1(1, 1))
        Assert.Equal("Z3", clsUtil.ExlR1C1ToA1(3, 26))
        Assert.Equal("AA3", clsUtil.ExlR1C1ToA1(3, 27))
        Assert.Equal("ZZ1", clsUtil.ExlR1C1ToA1(1, 702))
        Assert.Equal("AAA1", clsUtil.ExlR1C1ToA1(1, 703))
        Assert.Equal("A1:C2", clsUtil.ExlR1C1ToA1(1, 1, 2, 3))
    End Sub

    ''' <summary>
    ''' Round-down truncates toward zero (-2.58 to -2.5), and half-adjust moves halves away from
    ''' zero (-2.5 to -3). 0.125 giving 0.13 rules out banker's rounding, which would give 0.12.
    ''' Round-up leaves an exact 2.0 unchanged.
    ''' </summary>
    <Fact>
    Public Sub 丸めは切捨て切上げ四捨五入が0を挟んで対称()
        Assert.Equal(2.5, clsUtil.ToRoundDown(2.58, 1))
        Assert.Equal(-2.5, clsUtil.ToRoundDown(-2.58, 1))
        Assert.Equal(3.0, clsUtil.ToRoundUp(2.01, 0))
        Assert.Equal(2.0, clsUtil.ToRoundUp(2.0, 0))
        Assert.Equal(3.0, clsUtil.ToHalfAdjust(2.5, 0))
        Assert.Equal(-3.0, clsUtil.ToHalfAdjust(-2.5, 0))
        Assert.Equal(0.13, clsUtil.ToHalfAdjust(0.125, 2))
    End Sub

    ''' <summary>
    ''' Counting is in Shift-JIS bytes: "あaい" is 2+1+2 = 5. LeftB with 3 bytes returns only "あ"
    ''' because "い" would need bytes 3–4. MidB starts at byte 1, so bytes 5–6 of "20240315" are
    ''' "03".
    ''' </summary>
    <Fact>
    Public Sub ShiftJISのバイト関数は全角を2バイトで数え途中で切らない()
        Assert.Equal(5, clsUtil.LenB("あaい"))
        Assert.Equal("あ", clsUtil.LeftB("あいう", 3))
        Assert.Equal("03", clsUtil.MidB("20240315", 5, 2))
        Assert.Equal("15", clsUtil.RightB("20240315", 2))
        Assert.Equal("いう", clsUtil.RightB("aいう", 4))
    End Sub

    ''' <summary>
    ''' Text is wrapped in single quotes with inner quotes doubled, while empty and DBNull give the
    ''' literal NULL. The integer form passes numeric text unquoted and turns non-numeric text into
    ''' NULL. gfncConvSQL only doubles quotes, and gfncEmptyCnvInt maps DBNull to 0.
    ''' </summary>
    <Fact>
    Public Sub SQLリテラルは引用符を重ね空はNULL()
        Assert.Equal("'O''Neil'", clsUtil.gfncNullCnvStr("O'Neil"))
        Assert.Equal("NULL", clsUtil.gfncNullCnvStr(""))
        Assert.Equal("NULL", clsUtil.gfncNullCnvStr(DBNull.Value))
        Assert.Equal("12", clsUtil.gfncNullCnvInt("12"))
        Assert.Equal("NULL", clsUtil.gfncNullCnvInt("x"))
        Assert.Equal("a''b", clsUtil.gfncConvSQL("a'b"))
        Assert.Equal(0, clsUtil.gfncEmptyCnvInt(DBNull.Value))
    End Sub

    <Fact>
    Public Sub 日付チェックは閏年と範囲外を見分ける()
        ' 2024 is a leap year, so February 29 passes and fails in 2023. Month 13 and year 0 are
        ' both rejected.
        Assert.True(clsUtil.IsDateCheck(2024, 2, 29))
        Assert.False(clsUtil.IsDateCheck(2023, 2, 29))
        Assert.False(clsUtil.IsDateCheck(2024, 13, 1))
        Assert.False(clsUtil.IsDateCheck(0, 1, 1))
    End Sub

    <Fact>
    Public Sub 元号は改元日で切り替わり1年は元()
        ' 30 April 2019 is still year 31 of the earlier era. From 1 May the new era's first year
        ' is written 元 rather than 1.
        Assert.Equal("平成31", GL.G_Gengo.GetGengoData(2019, "0430").GengoName & GL.G_Gengo.GetGengoData(2019, "0430").Wareki1)
        Assert.Equal("令和元", GL.G_Gengo.GetGengoData(2019, "0501").GengoName & GL.G_Gengo.GetGengoData(2019, "0501").Wareki1)
    End Sub

    <Fact>
    Public Sub 観点は種類付きのコードから元の観点に戻る()
        ' Type 0 leaves the viewpoint unchanged. GetPKanten turns a typed code back into its base,
        ' maps C_知技漢字 to C_知技知技, and keeps plain codes such as 12 and 0.
        Assert.Equal(11, clsUtil.GetKanten(11, 0))
        Assert.Equal(11, clsUtil.GetPKanten(clsUtil.GetKanten(11, 2)))
        Assert.Equal(clsCst.C_知技知技, clsUtil.GetPKanten(clsCst.C_知技漢字))
        Assert.Equal(12, clsUtil.GetPKanten(12))
        Assert.Equal(0, clsUtil.GetPKanten(0))
        Assert.Equal("3", clsCst.教科コード.算数.ToID)
    End Sub

    <Fact>
    Public Sub メッセージはIDで問合せとエラーを出し分け押されたボタンを返す()
        ' MessageBoxHandler is replaced so no real box appears. The stub records text, buttons and
        ' icon, and answers No for YesNo and OK otherwise. The handler is shared, so Finally
        ' restores the saved one.
        Dim shown As New List(Of String)
        Dim saved = clsMsg.MessageBoxHandler
        Try
            clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                           shown.Add(t & "|" & b.ToString() & "|" & i.ToString())
                                           Return If(b = MessageBoxButtons.YesNo, DialogResult.No, DialogResult.OK)
                                       End Function
            Assert.Equal(DialogResult.No, clsMsg.ShowMessage(Nothing, clsMsg.メッセージID.削除します_よろしいですか, "山田先生"))
            Assert.Equal(DialogResult.No, MS.clsMsg.ShowMessage(Nothing, clsMsg.メッセージID.Q0411, "2024/04/01"))
            Assert.Equal(DialogResult.OK, clsMsg.ShowMessage(Nothing, clsMsg.メッセージID.ID4_の指定が不正です, "教科"))
            ' Bare integer IDs such as 28 and 83 work like enum members, and trailing arguments
            ' fill the message text.
            Assert.Equal(DialogResult.OK, clsMsg.ShowMessage(Nothing, 28, "学期"))
            Assert.Equal(DialogResult.No, clsMsg.ShowMessage(Nothing, 83))
            clsMsg.ShowMessage(Nothing, clsMsg.メッセージID.入力値の大小比較, "Ａの素点", "Ｂの素点")
            clsMsg.ShowMessage(Nothing, clsMsg.メッセージID.その他)
        Finally
            clsMsg.MessageBoxHandler = saved
        End Try
        ' Entries are in call order. Confirmations get YesNo with Question, errors get OK with
        ' Error, and その他 gets OK with Information.
        Assert.Equal("山田先生を削除します。よろしいですか？|YesNo|Question", shown(0))
        Assert.StartsWith("2024/04/01に書き出されたデータです", shown(1))
        Assert.Equal("教科の指定が不正です|OK|Error", shown(2))
        Assert.Equal("学期は少なくとも1つは選んでください。|OK|Error", shown(3))
        Assert.Equal("すべての得点をクリアします。よろしいですか？|YesNo|Question", shown(4))
        Assert.Equal("Ａの素点はＢの素点より大きい値を入力してください。|OK|Error", shown(5))
        Assert.Equal("処理が完了しました。|OK|" & MessageBoxIcon.Information.ToString(), shown(6))
    End Sub

    <Fact>
    Public Sub 管理者パスワードは保持した値と一致したときだけ通る()
        ' The stored password is shared, so Finally restores it. An empty stored value rejects
        ' even empty input, and the comparison is case-sensitive.
        Dim saved = GL.G_AdminPassword
        Try
            GL.G_AdminPassword = String.Empty
            Assert.False(GL.IsAdminPassword(String.Empty))
            GL.G_AdminPassword = "admin"
            Assert.False(GL.IsAdminPassword("Admin"))
            Assert.True(GL.IsAdminPassword("admin"))
        Finally
            GL.G_AdminPassword = saved
        End Try
    End Sub

End Class
