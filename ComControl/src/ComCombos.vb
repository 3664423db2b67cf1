Imports System.ComponentModel

''' <summary>
''' 入力コントロールのフォーカス遷移の種類(各入力コントロールの 遷移タイプ の値)
''' </summary>
Public Enum ComMoveType
    ''' <summary>
    ''' Normal is 0 and each later member without a value takes the one before it plus one, and
    ''' ComClassicComboBox.遷移タイプ copies these values so the two enums convert by value.
    ''' </summary>
    Normal = 0
    標準
    なし
    手動
    Enter
    ENTERのみ
    リターンキー
    DownEnter
    Space
    TAB
    Tabと矢印キー
    キー
    モード1
    次項目へ
    移動_正
End Enum

''' <summary>
''' 遷移タイプに従い Enter/Space/矢印で次のコントロールへ移る(入力コントロール共通)
''' </summary>
Friend Module ComMove
    ''' <summary>キーで次へ移ったら True</summary>
    Friend Function MoveByKey(ByVal ctl As Control, ByVal kind As ComMoveType, ByVal key As Keys, ByVal nextCtl As Control) As Boolean
        ' Becomes True only when the pressed key is one of the "next" keys for this kind; any
        ' other key leaves the control to handle it normally.
        Dim blnNext As Boolean
        Select Case kind
            ' These two kinds never move on a key, so the caller leaves the key unhandled.
            Case ComMoveType.なし, ComMoveType.手動
                Return False
            Case ComMoveType.Space
                blnNext = key = Keys.Space OrElse key = Keys.Enter
            ' These two kinds move on Enter, Down or Right; Up and Left are not next keys here.
            Case ComMoveType.Tabと矢印キー, ComMoveType.キー
                blnNext = key = Keys.Enter OrElse key = Keys.Down OrElse key = Keys.Right
            Case ComMoveType.DownEnter
                blnNext = key = Keys.Enter OrElse key = Keys.Down
            ' Every other kind, including Normal, 標準, Enter, TAB and the rest, moves only on
            ' Enter.
            Case Else
                blnNext = key = Keys.Enter
        End Select
        If Not blnNext Then Return False
        ' A given nextCtl is used only when it can take focus; otherwise the parent picks the next
        ' tab-stop control forward, searching nested containers and wrapping at the end.
        If nextCtl IsNot Nothing AndAlso nextCtl.CanFocus Then
            nextCtl.Focus()
        ElseIf ctl.Parent IsNot Nothing Then
            ctl.Parent.SelectNextControl(ctl, True, True, True, True)
        End If
        ' Returns True whenever the key matched, even if ctl has no parent and focus did not move,
        ' so the caller still marks the key handled.
        Return True
    End Function
End Module

''' <summary>
''' Mono で指定の書体(メイリオ・ＭＳ ゴシック等)が無く代替(DejaVu 等)された時、和文書体に替える
''' (代替書体の行の高さでは、コンボの項目やボタンの日本語が描かれない)。Windows では何もしない
''' </summary>
Friend Module ComFont
    ''' <summary>
    ''' Set once, when the module is first used; it stays Nothing outside Mono or when no family
    ''' matches, and every member below then does nothing.
    ''' </summary>
    Private ReadOnly 和文書体 As FontFamily = 和文書体を探す()

    ''' <summary>入っている書体から和文書体を一つ選ぶ(選ばなかった書体はここで破棄し、GC の終了処理に残さない)</summary>
    Private Function 和文書体を探す() As FontFamily
        ' The type Mono.Runtime exists only under Mono, so on Windows no font collection is read.
        If Type.GetType("Mono.Runtime") Is Nothing Then Return Nothing
        Dim found As FontFamily = Nothing
        Using fc As New Drawing.Text.InstalledFontCollection()
            For Each f As FontFamily In fc.Families
                ' Only the first family whose name ends in "Sans CJK JP" or contains "Gothic" is
                ' kept; every other family, including later matches, is disposed here.
                If found Is Nothing AndAlso (f.Name Like "*Sans CJK JP" OrElse f.Name Like "*Gothic*") Then found = f Else f.Dispose()
            Next
        End Using
        Return found
    End Function

    ''' <summary>
    ''' Cache of fonts that are never removed or disposed, so each key keeps one Font for the life
    ''' of the process.
    ''' </summary>
    Private ReadOnly 作ったフォント As New Dictionary(Of String, Font)

    ''' <summary>
    ''' 書体・大きさ・飾りごとに一つだけ作って使い回すフォント(破棄しないこと)。使い捨てのフォントは GC の終了処理スレッドで
    ''' 消され、Mono ではその fontconfig 呼び出しが UI スレッドのものと重なって落ちる(double free)
    ''' </summary>
    Friend Function 共有フォント(ByVal family As FontFamily, ByVal sz As Single, ByVal style As FontStyle) As Font
        ' The key is the family name; the lambda only runs on a cache miss.
        Return 共有フォント(family.Name, sz, style, Function() New Font(family, sz, style))
    End Function

    ''' <summary>名前で指す書体の共有フォント(破棄しないこと)</summary>
    Friend Function 共有フォント(ByVal name As String, ByVal sz As Single, Optional ByVal style As FontStyle = FontStyle.Regular) As Font
        ' The "名前:" prefix keeps fonts made from a name apart from fonts made from a FontFamily
        ' with the same name.
        Return 共有フォント("名前:" & name, sz, style, Function() New Font(name, sz, style))
    End Function

    Private Function 共有フォント(ByVal key As String, ByVal sz As Single, ByVal style As FontStyle, ByVal make As Func(Of Font)) As Font
        ' E.g. name メイリオ, 12, Regular gives "名前:メイリオ|12|0"; InvariantCulture keeps 10.5 as "10.5"
        ' whatever the UI culture.
        key &= "|" & sz.ToString(Globalization.CultureInfo.InvariantCulture) & "|" & CInt(style).ToString()
        ' make() runs inside the lock, so two threads asking for the same key get the same
        ' instance and only one Font is ever created per key.
        SyncLock 作ったフォント
            Dim f As Font = Nothing
            If Not 作ったフォント.TryGetValue(key, f) Then
                f = make()
                作ったフォント.Add(key, f)
            End If
            Return f
        End SyncLock
    End Function

    ''' <summary>ctl の書体が代替されていれば和文書体に替えて True</summary>
    Friend Function 和文に替える(ByVal ctl As Control) As Boolean
        ' Returns False outside Mono, when Name equals OriginalFontName (the requested font was
        ' found), or when the control already uses 和文書体.
        If 和文書体 Is Nothing OrElse ctl.Font.Name = ctl.Font.OriginalFontName OrElse ctl.Font.Name = 和文書体.Name Then Return False
        ' Size and style are kept; the shared font must not be disposed by the control's owner.
        ctl.Font = 共有フォント(和文書体, ctl.Font.Size, ctl.Font.Style)
        Return True
    End Function

    ''' <summary>
    ''' 最大の高さが文字の高さより低いラベル(Mono では文字がまったく描かれない)を和文書体にして、大きさの上限を外す
    ''' </summary>
    Friend Sub 低いラベルを直す(ByVal parent As Control)
        If 和文書体 Is Nothing Then Exit Sub
        For Each ctl As Control In parent.Controls
            Dim lbl = TryCast(ctl, Label)
            ' MaximumSize.Height 0 means no limit, so only labels with a positive cap lower than
            ' the font's line height are changed.
            If lbl IsNot Nothing AndAlso lbl.MaximumSize.Height > 0 AndAlso lbl.MaximumSize.Height < lbl.Font.Height Then
                和文に替える(lbl)
                ' A size of 0,0 removes both limits so the label can grow to fit the new font.
                lbl.MaximumSize = New Size(0, 0)
            End If
            低いラベルを直す(ctl)
        Next
    End Sub

    ''' <summary>
    ''' Reads the private string_format field of Mono's Label by reflection; it is Nothing on
    ''' Windows or if that field is absent.
    ''' </summary>
    Private ReadOnly ラベル書式 As Reflection.FieldInfo = If(Type.GetType("Mono.Runtime") Is Nothing, Nothing, GetType(Label).GetField("string_format", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic))

    ''' <summary>
    ''' Mono のラベルは行の高さがラベルの高さに収まらないと文字をまったく描かない(StringFormatFlags.LineLimit)。
    ''' その制限を外し、Windows と同じく収まらない分だけ切って描かせる
    ''' </summary>
    Friend Sub ラベルの行制限を外す(ByVal parent As Control)
        If ラベル書式 Is Nothing Then Exit Sub
        For Each ctl As Control In parent.Controls
            ' Non-labels, and labels whose field does not hold a StringFormat, give Nothing and
            ' are only searched for children.
            Dim sf = If(TypeOf ctl Is Label, TryCast(ラベル書式.GetValue(ctl), StringFormat), Nothing)
            ' Clears the LineLimit bit on the label's own StringFormat and keeps every other flag.
            If sf IsNot Nothing Then sf.FormatFlags = sf.FormatFlags And Not StringFormatFlags.LineLimit
            ラベルの行制限を外す(ctl)
        Next
    End Sub
End Module

''' <summary>
''' コンボボックス。CreateList で表を、項目の値は ValueMember(DataSource が無くても)で SelectedValue に返す。
''' </summary>
Public Class ComClassicComboBox
    Inherits ComboBox

    ''' <summary>
    ''' Values match ComMoveType so OnKeyDown can pass MoveType through CType unchanged.
    ''' </summary>
    Public Enum 遷移タイプ
        Normal = ComMoveType.Normal
        標準 = ComMoveType.標準
        なし = ComMoveType.なし
        手動 = ComMoveType.手動
        Enter = ComMoveType.Enter
        ENTERのみ = ComMoveType.ENTERのみ
        リターンキー = ComMoveType.リターンキー
        Tabと矢印キー = ComMoveType.Tabと矢印キー
    End Enum

    ''' <summary>利用者の操作で選択が変わった(プログラムからの設定では起きない)</summary>
    Public Event CustomSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Value member used only when there is no DataSource, kept apart from the base ValueMember.
    ''' </summary>
    Private _ValueMember As String = String.Empty
    ''' <summary>
    ''' Counter of programmatic list changes in progress; while above zero
    ''' CustomSelectedIndexChanged is not raised, and a counter rather than a flag lets such
    ''' sections nest.
    ''' </summary>
    Private _Setting As Integer = 0

    ''' <summary>CreateList で先頭に空の行を入れる</summary>
    Public Property FirstBrank As Boolean = True
    ''' <summary>
    ''' Normal moves to the next control only on Enter.
    ''' </summary>
    Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal

    Public Sub New()
        MyBase.New()
        ' DropDownList lets the user pick only listed items, never type free text.
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' 表を一覧にする(FirstBrank なら先頭に空の行)
    ''' </summary>
    Public Sub CreateList(ByVal dt As DataTable)
        ' The blank row is inserted into the caller's table itself, so calling this twice on one
        ' table adds two blank rows.
        If FirstBrank Then
            Dim dr As DataRow = dt.NewRow
            dt.Rows.InsertAt(dr, 0)
        End If
        ' Binding the table changes the selection; the counter hides that from
        ' CustomSelectedIndexChanged, and Finally restores it even if binding throws.
        _Setting += 1
        Try
            Me.DataSource = dt
        Finally
            _Setting -= 1
        End Try
    End Sub

    ''' <summary>
    ''' 一覧を項目オブジェクトで作る(表示は strDisplay、値は strValue のプロパティ)
    ''' </summary>
    Friend Sub SetList(ByVal list As IEnumerable, ByVal strDisplay As String, ByVal strValue As String, ByVal selected As Object)
        _Setting += 1
        Try
            ' WinForms does not allow Items to be changed while a DataSource is set, so it is
            ' cleared first.
            Me.DataSource = Nothing
            Me.Items.Clear()
            ' Nothing becomes empty, so items show their ToString, which for ComItem is Text.
            Me.DisplayMember = If(strDisplay, String.Empty)
            _ValueMember = If(strValue, String.Empty)
            For Each o As Object In list
                Me.Items.Add(o)
            Next
            ' Goes through the shadowed SelectedValue below, which matches by string form, so
            ' selected 0 picks the item whose value is 0.
            If selected IsNot Nothing Then Me.SelectedValue = selected
            ' With no match or no selected value, the first item is chosen; an empty list stays at
            ' -1.
            If Me.SelectedIndex < 0 AndAlso Me.Items.Count > 0 Then Me.SelectedIndex = 0
        Finally
            _Setting -= 1
        End Try
    End Sub

    ''' <summary>項目の値</summary>
    Friend Function ItemValue(ByVal item As Object) As Object
        ' Order: ComItem.Value, then the bound column of a DataRowView, then the late-bound
        ' _ValueMember property, else the item itself.
        If item Is Nothing Then Return Nothing
        If TypeOf item Is ComItem Then Return DirectCast(item, ComItem).Value
        If TypeOf item Is DataRowView AndAlso Me.ValueMember <> String.Empty Then Return DirectCast(item, DataRowView)(Me.ValueMember)
        If _ValueMember <> String.Empty Then Return CallByName(item, _ValueMember, CallType.Get)
        Return item
    End Function

    ''' <summary>選択中の値(DataSource が無い時は項目の値)</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property SelectedValue As Object
        Get
            ' With a DataSource the base lookup through ValueMember is used unchanged.
            If Me.DataSource IsNot Nothing Then Return MyBase.SelectedValue
            Return ItemValue(Me.SelectedItem)
        End Get
        Set(value As Object)
            If Me.DataSource IsNot Nothing Then
                MyBase.SelectedValue = value
                Exit Property
            End If
            For i As Integer = 0 To Me.Items.Count - 1
                ' Values are compared as strings, so 1 and "1" match and the first match wins;
                ' Convert.ToString turns Nothing and DBNull into an empty string.
                If String.Equals(Convert.ToString(ItemValue(Me.Items(i))), Convert.ToString(value)) Then
                    Me.SelectedIndex = i
                    Exit Property
                End If
            Next
            ' No matching item clears the selection.
            Me.SelectedIndex = -1
        End Set
    End Property

    ''' <summary>選択中の値(文字)</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Value As Object
        Get
            Return Me.SelectedValue
        End Get
        Set(value As Object)
            ' On an empty list the setter does nothing rather than clearing the selection.
            If Me.Items.Count > 0 Then Me.SelectedValue = value
        End Set
    End Property

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        ' Replacing the font sets Font again, and that nested call finds the name already 和文書体 and
        ' runs the base once, so the outer call skips it.
        If Not ComFont.和文に替える(Me) Then MyBase.OnFontChanged(e)
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        ' Raised only outside programmatic changes and while the user is on the control (focused
        ' or list open).
        If _Setting = 0 AndAlso (Me.Focused OrElse Me.DroppedDown) Then RaiseEvent CustomSelectedIndexChanged(Me, e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Keys are left to the open list while it is dropped down; with no nextCtl the parent's
        ' tab order decides the next control.
        If Not Me.DroppedDown AndAlso ComMove.MoveByKey(Me, CType(MoveType, ComMoveType), e.KeyCode, Nothing) Then e.Handled = True
    End Sub
End Class

''' <summary>
''' コンボの項目(値と表示)
''' </summary>
Public Class ComItem
    Public Property Value As Object
    Public Property Text As String
    Public Sub New(ByVal v As Object, ByVal t As String)
        Value = v
        Text = t
    End Sub
    ''' <summary>組コンボの項目として</summary>
    Public ReadOnly Property Kumi As Object
        Get
            ' Same as Value.
            Return Value
        End Get
    End Property
    Public Overrides Function ToString() As String
        ' Shown text when DisplayMember is empty.
        Return Text
    End Function
End Class

''' <summary>
''' 枠線付きのコンボボックス(学期の一覧を作る Initialize)
''' </summary>
Public Class ComHimaCombobox
    Inherits ComClassicComboBox

    Public Property BorderColor As Color = Color.DarkOrange
    Public Property BorderWidth As Integer = 1
    Public Property Radius As Integer

    ''' <summary>ドロップダウンに出す行数</summary>
    Public Property DisplayItems As Integer
        Get
            Return Me.MaxDropDownItems
        End Get
        Set(value As Integer)
            ' Zero or negative counts are ignored and the current count is kept.
            If value > 0 Then Me.MaxDropDownItems = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Lists here have no blank first row.
        Me.FirstBrank = False
        ' The shared font is never disposed; setting it runs OnFontChanged, which may swap it for
        ' the Japanese family under Mono.
        Me.Font = ComFont.共有フォント("メイリオ", 12.0!)
        ' 画面の背景に重ねる(設計で BackColor = Transparent を置く画面がある)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    ''' <summary>
    ''' 学期制 intGakisei の学期の一覧(blnNenkan なら 学年(9) も)
    ''' </summary>
    Public Sub Initialize(ByVal sy As ComSys.SY, ByVal intGakisei As Integer, ByVal blnNenkan As Boolean)
        Dim lst As New List(Of ComItem)
        For Each g As ComSys.SY_GAKI In sy.L_SY_GAKI.FindList(intGakisei)
            ' Items with Gaki 9 are kept only when blnNenkan is set.
            If blnNenkan OrElse g.Gaki <> 9 Then lst.Add(New ComItem(g.Gaki, g.NmGaki))
        Next
        ' When blnNenkan is set and no item has value 9, one is added at the end.
        If blnNenkan AndAlso Not lst.Any(Function(x) CInt(x.Value) = 9) Then lst.Add(New ComItem(9, "学年"))
        ' Nothing as selected makes SetList pick the first item.
        SetList(lst, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>数値の一覧</summary>
    Friend Sub SetItems(ByVal values As IEnumerable(Of Integer), ByVal toText As Func(Of Integer, String), ByVal selected As Integer)
        ' ToList builds all items before the list is replaced; selected is matched by string form.
        SetList(values.Select(Function(v) New ComItem(v, toText(v))).ToList, Nothing, Nothing, selected)
    End Sub
End Class

''' <summary>
''' 年度・学年のコンボ(値は整数、無選択は -1)
''' </summary>
Public Class ComHimaNenCombo
    Inherits ComHimaCombobox

    ''' <summary>学年を足す(-1 は 全学年)</summary>
    Public Sub AddNen(ByVal nen As Object)
        Dim intNen As Integer = CInt(nen)
        ' E.g. 3 gives "3年" and -1 gives "全学年"; nen must convert with CInt.
        Me.Items.Add(New ComItem(intNen, If(intNen = -1, "全学年", intNen.ToString & "年")))
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property SelectedValue As Integer
        Get
            Dim v As Object = MyBase.SelectedValue
            ' No selection, DBNull or a non-numeric value all read as -1, the same as the 全学年
            ' item.
            If v Is Nothing OrElse IsDBNull(v) OrElse Not IsNumeric(v) Then Return -1
            Return CInt(v)
        End Get
        Set(value As Integer)
            ' Matched by string form against item values, so 3 selects the item with value 3.
            MyBase.SelectedValue = value
        End Set
    End Property
End Class

''' <summary>
''' 組のコンボ(値は組)
''' </summary>
Public Class ComHimaKumiCombo
    Inherits ComHimaCombobox

    ''' <summary>組を足す(空は 全て)</summary>
    Public Sub AddKumi(ByVal kumi As String)
        ' The value stays as passed, so Nothing or "" both show 全て.
        Me.Items.Add(New ComItem(kumi, If(String.IsNullOrEmpty(kumi), "全て", kumi & "組")))
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property SelectedValue As String
        Get
            ' Convert.ToString gives "" for Nothing, so no selection and the 全て item read alike.
            Return Convert.ToString(MyBase.SelectedValue)
        End Get
        Set(value As String)
            MyBase.SelectedValue = value
        End Set
    End Property
End Class

''' <summary>
''' 学級のコンボ(値は ClassId)
''' </summary>
Public Class ComHimaClassCombo
    Inherits ComHimaCombobox

    Public Sub New()
        MyBase.New()
        ' Without FormattingEnabled the Format event and OnFormat would not run.
        Me.FormattingEnabled = True ' OnFormat(学級の行の「n年k組」)を通す
    End Sub

    ''' <summary>組を足す(空は 全て)</summary>
    Public Sub AddKumi(ByVal kumi As String)
        Me.Items.Add(New ComItem(kumi, If(String.IsNullOrEmpty(kumi), "全て", kumi & "組")))
    End Sub

    ''' <summary>先生の受け持つ学級の一覧</summary>
    Friend Sub SetClassItems(ByVal list As IEnumerable, ByVal strSelected As String)
        Dim lst As New List(Of ComItem)
        For Each c As Object In list
            ' c is read late-bound; it must have ClassId, Nen and Kumi, and the value stored is
            ' ClassId as a string.
            lst.Add(New ComItem(CStr(c.ClassId), String.Format("{0}年{1}組", c.Nen, c.Kumi)))
        Next
        SetList(lst, Nothing, Nothing, strSelected)
    End Sub

    ''' <summary>学級の無い一覧で先頭(0)を選んでも無選択のまま(045 のクラスごとは投稿の無い時も先頭を選ぶ)</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property SelectedIndex As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(value As Integer)
            ' Index 0 on an empty list is ignored instead of reaching the base, which rejects an
            ' index outside the items.
            If value = 0 AndAlso Me.Items.Count = 0 Then Return
            MyBase.SelectedIndex = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property SelectedValue As String
        Get
            ' 学級の行(TC_CLASS など ClassId を持つ項目)を直接足した時は、その ClassId が値
            Dim it As Object = Me.SelectedItem
            ' A row added directly, not wrapped in ComItem, gives its own ClassId.
            If it IsNot Nothing AndAlso Not TypeOf it Is ComItem AndAlso it.GetType.GetProperty("ClassId") IsNot Nothing Then Return CStr(CallByName(it, "ClassId", CallType.Get))
            Return Convert.ToString(MyBase.SelectedValue)
        End Get
        Set(value As String)
            MyBase.SelectedValue = value
        End Set
    End Property

    ''' <summary>学級の行を直接足した時は「n年k組」と出す</summary>
    Protected Overrides Sub OnFormat(e As ListControlConvertEventArgs)
        MyBase.OnFormat(e)
        Dim it As Object = e.ListItem
        If it IsNot Nothing AndAlso Not TypeOf it Is ComItem AndAlso it.GetType.GetProperty("ClassId") IsNot Nothing AndAlso it.GetType.GetProperty("Nen") IsNot Nothing Then
            ' E.g. Nen 2 and Kumi 3 show "2年3組".
            e.Value = String.Format("{0}年{1}組", CallByName(it, "Nen", CallType.Get), CallByName(it, "Kumi", CallType.Get))
        End If
    End Sub
End Class

''' <summary>
''' 性別のコンボ(0:全て 1:男 2:女)
''' </summary>
Public Class ComHimaSexCombo
    Inherits ComHimaCombobox

    Public Overloads Sub Initialize()
        ' Selected 0 matches the 全て item, so it starts chosen.
        SetList(New ComItem() {New ComItem(0, "全て"), New ComItem(1, "男"), New ComItem(2, "女")}, Nothing, Nothing, 0)
    End Sub
End Class
