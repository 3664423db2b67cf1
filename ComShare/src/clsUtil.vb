Imports System.Text

''' <summary>
''' 共通ユーティリティ（Excelのセル番地・色、SQL用の値変換、観点・教科、ファイルダイアログ、丸め、Shift-JIS の文字列関数 …）
''' </summary>
Public Module clsUtil

#Region "Excel"
    ''' <summary>
    ''' 列番号（1始まり）を列名にする（1 → A, 27 → AA）。
    ''' </summary>
    Public Function ExlC1toA(ByVal prmCol As Integer) As String
        ' An input of 0 or a negative number skips the loop and returns "".
        Dim s As String = String.Empty
        Dim n As Integer = prmCol
        While n > 0
            ' Column letters have no zero digit, so 1 is subtracted before each digit. For
            ' example, 27 gives n = 26, which yields "A" with n = 1; then n = 0 yields "A", giving
            ' "AA".
            n -= 1
            s = ChrW(AscW("A"c) + (n Mod 26)) & s
            ' Integer division moves on to the next letter to the left, for example 52 gives "AZ".
            n \= 26
        End While
        Return s
    End Function

    ''' <summary>
    ''' 行・列番号（1始まり）をセル番地にする（(1,1) → "A1"）。
    ''' </summary>
    Public Function ExlR1C1ToA1(ByVal prmRow As Integer, ByVal prmCol As Integer) As String
        ' The column is not validated: a column of 0 or less yields just the row number.
        Return ExlC1toA(prmCol) & prmRow.ToString()
    End Function

    ''' <summary>
    ''' 範囲をセル番地にする（(1,1,2,3) → "A1:C2"）。
    ''' </summary>
    Public Function ExlR1C1ToA1(ByVal prmRow1 As Integer, ByVal prmCol1 As Integer, ByVal prmRow2 As Integer, ByVal prmCol2 As Integer) As String
        ' The corners are used as given, so reversed corners stay reversed, for example "C2:A1".
        Return ExlR1C1ToA1(prmRow1, prmCol1) & ":" & ExlR1C1ToA1(prmRow2, prmCol2)
    End Function

    ''' <summary>Excel の標準56色パレット（インデックス 8 から）</summary>
    Private ReadOnly _ExcelPalette As Integer() = {
        &H0, &HFFFFFF, &HFF0000, &HFF00, &HFF, &HFFFF00, &HFF00FF, &HFFFF, &H800000, &H8000, &H80, &H808000, &H800080, &H8080, &HC0C0C0, &H808080,
        &H9999FF, &H993366, &HFFFFCC, &HCCFFFF, &H660066, &HFF8080, &H66CC, &HCCCCFF, &H80, &HFF00FF, &HFFFF00, &HFFFF, &H800080, &H800000, &H8080, &HFF,
        &HCCFF, &HCCFFFF, &HCCFFCC, &HFFFF99, &H99CCFF, &HFF99CC, &HCC99FF, &HFFCC99, &H3366FF, &H33CCCC, &H99CC00, &HFFCC00, &HFF9900, &HFF6600, &H666699, &H969696,
        &H3366, &H339966, &H3300, &H333300, &H993300, &H993366, &H333399, &H333333}

    ''' <summary>
    ''' 色を Excel のパレット番号（xlColor の値、黒 = 8）にする。一番近い色を選ぶ。
    ''' </summary>
    Public Function ExlColorChg(ByVal prmColor As Color) As Integer
        ' best is a 0-based index into _ExcelPalette. The palette number is produced only at the
        ' return.
        Dim best As Integer = 0
        Dim bestDist As Integer = Integer.MaxValue
        For i As Integer = 0 To _ExcelPalette.Length - 1
            Dim rgb As Integer = _ExcelPalette(i)
            ' The entry's high byte is compared with R, the middle byte with G and the low byte
            ' with B.
            Dim dr As Integer = ((rgb >> 16) And &HFF) - prmColor.R
            Dim dg As Integer = ((rgb >> 8) And &HFF) - prmColor.G
            Dim db As Integer = (rgb And &HFF) - prmColor.B
            ' Squared distance avoids a square root and ranks colours the same way.
            Dim dist As Integer = dr * dr + dg * dg + db * db
            ' Only a strictly smaller distance replaces best, so on a tie the earlier palette
            ' entry wins.
            If dist < bestDist Then best = i : bestDist = dist
        Next
        ' The offset of 8 turns the table index into the palette number, since the table starts at
        ' palette number 8.
        Return best + 8
    End Function

    ''' <summary>
    ''' 縦書き用に1文字ずつ改行を入れる。
    ''' </summary>
    Public Function ExlTopDownChg(ByVal prmText As String) As String
        If String.IsNullOrEmpty(prmText) Then Return String.Empty
        ' Line breaks are removed first so they do not become characters of their own. Then every
        ' remaining character is joined with LF, so "ab" becomes "a", LF, "b".
        Return String.Join(vbLf, prmText.Replace(vbCrLf, "").Replace(vbLf, "").Select(Function(c) c.ToString()))
    End Function

    ''' <summary>
    ''' シート名に使えない文字（: \ / ? * [ ]）を全角にし、31文字までにする。
    ''' </summary>
    Public Function ExlSheetNameChg(ByVal prmName As String) As String
        If prmName Is Nothing Then Return String.Empty
        ' Each character is replaced by exactly one full-width character, so the length does not
        ' change before the cut.
        Dim s As String = prmName.Replace(":", "：").Replace("\", "￥").Replace("/", "／").Replace("?", "？").
                                  Replace("*", "＊").Replace("[", "［").Replace("]", "］")
        ' The cut applies to the converted name. Nothing gives "" and an empty name stays "".
        If s.Length > 31 Then s = s.Substring(0, 31)
        Return s
    End Function

    ''' <summary>
    ''' シート名に使えるように変換する（ExlSheetNameChg と同じ）。
    ''' </summary>
    Public Function ConvertSheetName(ByVal prmName As String) As String
        ' Gives exactly the same result as ExlSheetNameChg.
        Return ExlSheetNameChg(prmName)
    End Function
#End Region

#Region "SQL・値の変換"
    ''' <summary>
    ''' 文字列を SQL の文字列リテラルにする（' は '' に）。Nothing・DBNull・空は NULL。
    ''' </summary>
    Public Function gfncNullCnvStr(ByVal prmValue As Object) As String
        ' An empty string becomes NULL, not an empty literal.
        If prmValue Is Nothing OrElse IsDBNull(prmValue) OrElse prmValue.ToString() = String.Empty Then Return "NULL"
        ' Single quotes are doubled, so O'Neil becomes 'O''Neil'.
        Return "'" & prmValue.ToString().Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' 数値を SQL の数値にする。Nothing・DBNull・空・数値でないものは NULL。
    ''' </summary>
    Public Function gfncNullCnvInt(ByVal prmValue As Object) As String
        If prmValue Is Nothing OrElse IsDBNull(prmValue) Then Return "NULL"
        Dim s As String = prmValue.ToString().Trim()
        If s = String.Empty OrElse Not IsNumeric(s) Then Return "NULL"
        ' CDec keeps the scale and the invariant culture always writes "." as the decimal mark, so
        ' " 3.50 " becomes 3.50.
        Return CDec(s).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' 値を表示用の Integer にする。Nothing・DBNull・空・数値でないものは 0、負の数（-1 = 未入力）は空文字。
    ''' </summary>
    Public Function gfncEmptyCnvInt(ByVal prmValue As Object) As Object
        Dim n As Integer = gfncNullZeroInt(prmValue)
        ' -1 (and any other negative) becomes "", while 0 is returned as 0. Callers get either a
        ' String or an Integer back.
        If n < 0 Then Return String.Empty
        Return n
    End Function

    ''' <summary>
    ''' 値を Integer にする。Nothing・DBNull・空・数値でないものは 0。
    ''' </summary>
    Public Function gfncNullZeroInt(ByVal prmValue As Object) As Integer
        If prmValue Is Nothing OrElse IsDBNull(prmValue) Then Return 0
        Dim s As String = prmValue.ToString().Trim()
        If s = String.Empty OrElse Not IsNumeric(s) Then Return 0
        ' CInt rounds halves to even: "2.5" gives 2 and "3.5" gives 4. A value outside Integer
        ' range throws OverflowException.
        Return CInt(CDbl(s))
    End Function

    ''' <summary>
    ''' 入力値を Integer にする。空・数値でないものは Nothing（Integer? の項目は未設定になる）。
    ''' </summary>
    Public Function gfncNullDefInt(ByVal prmValue As Object) As Object
        If prmValue Is Nothing OrElse IsDBNull(prmValue) Then Return Nothing
        Dim s As String = prmValue.ToString().Trim()
        If s = String.Empty OrElse Not IsNumeric(s) Then Return Nothing
        ' Same conversion as gfncNullZeroInt, but blank input gives Nothing, which lets callers
        ' tell blank from 0.
        Return CInt(CDbl(s))
    End Function

    ''' <summary>
    ''' SQL の文字列リテラルの中に入れる値にする（' を '' に。Nothing は空）。
    ''' </summary>
    Public Function gfncConvSQL(ByVal prmValue As Object) As String
        If prmValue Is Nothing OrElse IsDBNull(prmValue) Then Return String.Empty
        ' Unlike gfncNullCnvStr, no quotes are added and empty input stays "", not NULL, so the
        ' caller writes the surrounding quotes.
        Return prmValue.ToString().Replace("'", "''")
    End Function

    ''' <summary>
    ''' 値が配列の要素のどれかと等しいか。
    ''' </summary>
    Public Function InArray(ByVal prmValue As Object, ByVal prmArray As IEnumerable) As Boolean
        If prmArray Is Nothing Then Return False
        For Each o As Object In prmArray
            ' Matches by Equals or by equal ToString text, so Integer 1 matches "1". Nothing
            ' matches only a Nothing element.
            If Object.Equals(o, prmValue) OrElse (o IsNot Nothing AndAlso prmValue IsNot Nothing AndAlso o.ToString() = prmValue.ToString()) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' SQL のエラーをログ（一時フォルダの SqlError.log）に書く。
    ''' </summary>
    Public Sub outSqlError(ByVal prmSql As String, ByVal prmMessage As String)
        Try
            ' Falls back to the system temp folder when P_TemporaryPath is empty.
            Dim dir As String = If(String.IsNullOrEmpty(GL.Path.P_TemporaryPath), System.IO.Path.GetTempPath(), GL.Path.P_TemporaryPath)
            ' Each entry is the timestamp and message, a newline, then the SQL and a newline.
            System.IO.File.AppendAllText(System.IO.Path.Combine(dir, "SqlError.log"),
                String.Format("{0:yyyy/MM/dd HH:mm:ss} {1}{2}{3}{2}", Date.Now, prmMessage, Environment.NewLine, prmSql), Encoding.UTF8)
        Catch
            ' ログが書けなくても元のエラーを優先する
        End Try
    End Sub
#End Region

#Region "日付・数値"
    ''' <summary>
    ''' 年・月・日が正しい日付か。
    ''' </summary>
    Public Function IsDateCheck(ByVal prmYear As Integer, ByVal prmMonth As Integer, ByVal prmDay As Integer) As Boolean
        ' The range checks run first so DaysInMonth never receives an invalid year or month.
        If prmYear < 1 OrElse prmYear > 9999 OrElse prmMonth < 1 OrElse prmMonth > 12 OrElse prmDay < 1 Then Return False
        ' (2023, 2, 29) gives False and (2024, 2, 29) gives True.
        Return prmDay <= Date.DaysInMonth(prmYear, prmMonth)
    End Function

    ''' <summary>
    ''' 小数点以下 prmDigits 桁で切り捨てる（0 に向かって）。
    ''' </summary>
    Public Function ToRoundDown(ByVal prmValue As Double, ByVal prmDigits As Integer) As Double
        ' A negative prmDigits gives a fraction here and cuts to tens, hundreds and so on: 123
        ' with -1 gives 120.
        Dim p As Decimal = CDec(Math.Pow(10, prmDigits))
        ' Decimal keeps 1.15 exact, so 2 digits gives 1.15 and not 1.14. Truncation goes toward
        ' zero: -1.239 gives -1.23.
        Return CDbl(Decimal.Truncate(CDec(prmValue) * p) / p)
    End Function

    ''' <summary>
    ''' 小数点以下 prmDigits 桁で切り上げる（0 から離れる向き）。
    ''' </summary>
    Public Function ToRoundUp(ByVal prmValue As Double, ByVal prmDigits As Integer) As Double
        Dim p As Decimal = CDec(Math.Pow(10, prmDigits))
        Dim v As Decimal = CDec(prmValue) * p
        Dim t As Decimal = Decimal.Truncate(v)
        ' Any remainder moves one step away from zero: 1.231 gives 1.24 and -1.231 gives -1.24 at
        ' 2 digits.
        If t <> v Then t += Math.Sign(v)
        Return CDbl(t / p)
    End Function

    ''' <summary>
    ''' 小数点以下 prmDigits 桁で四捨五入する（0.5 は 0 から離れる向き）。
    ''' </summary>
    Public Function ToHalfAdjust(ByVal prmValue As Double, ByVal prmDigits As Integer) As Double
        ' 2.5 gives 3 and -2.5 gives -3. CDec keeps 1.005 exact, so 2 digits gives 1.01. Decimal
        ' rounding needs prmDigits from 0 to 28, otherwise Math.Round throws.
        Return CDbl(Math.Round(CDec(prmValue), prmDigits, MidpointRounding.AwayFromZero))
    End Function
#End Region

#Region "Shift-JIS の文字列"
    Private ReadOnly Property SJIS As Encoding
        Get
            ' Code page 932 is Shift-JIS. LenB and MidB (and so LeftB and RightB) count bytes
            ' through this property.
            Return Encoding.GetEncoding(932)
        End Get
    End Property

    ''' <summary>
    ''' Shift-JIS でのバイト数（全角 2、半角 1）。
    ''' </summary>
    Public Function LenB(ByVal prmText As String) As Integer
        ' Nothing or empty counts as 0 bytes.
        If String.IsNullOrEmpty(prmText) Then Return 0
        Return SJIS.GetByteCount(prmText)
    End Function

    ''' <summary>
    ''' Shift-JIS で prmStart バイト目（1始まり）から prmLength バイトを取り出す。全角の途中で切れる文字は含めない。
    ''' </summary>
    Public Function MidB(ByVal prmText As String, ByVal prmStart As Integer, ByVal prmLength As Integer) As String
        If String.IsNullOrEmpty(prmText) OrElse prmLength <= 0 Then Return String.Empty
        Dim sb As New StringBuilder
        Dim pos As Integer = 1
        ' last is the 1-based byte position of the final byte wanted.
        Dim last As Integer = prmStart + prmLength - 1
        For Each c As Char In prmText
            Dim n As Integer = SJIS.GetByteCount(c.ToString())
            ' A character is kept only if all its bytes fall inside the range. For "aあb" (1 + 2 +
            ' 1 bytes), start 2 with length 1 returns "" because あ spans bytes 2 and 3, while
            ' start 2 with length 2 returns "あ".
            If pos >= prmStart AndAlso pos + n - 1 <= last Then sb.Append(c)
            pos += n
            ' Stops once the byte position passes the end, so the rest of a long string is not
            ' scanned.
            If pos > last Then Exit For
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Shift-JIS で左から prmLength バイトを取り出す。
    ''' </summary>
    Public Function LeftB(ByVal prmText As String, ByVal prmLength As Integer) As String
        ' A full-width character that straddles the limit is left out: LeftB("aあ", 2) gives "a".
        Return MidB(prmText, 1, prmLength)
    End Function

    ''' <summary>
    ''' Shift-JIS で右から prmLength バイトを取り出す。
    ''' </summary>
    Public Function RightB(ByVal prmText As String, ByVal prmLength As Integer) As String
        Dim total As Integer = LenB(prmText)
        ' A length at least the total returns the whole text, with Nothing turned into "".
        If prmLength >= total Then Return If(prmText, String.Empty)
        ' The start byte is total - prmLength + 1. For "aあb" (4 bytes), RightB 2 starts at byte 3,
        ' which falls inside あ, so only "b" is returned.
        Return MidB(prmText, total - prmLength + 1, prmLength)
    End Function
#End Region

#Region "文字列のチェック・整形"
    ''' <summary>
    ''' 機種依存文字（Shift-JIS で表せない文字、丸数字・ローマ数字などの NEC 特殊文字・IBM 拡張文字）を含まないか。
    ''' </summary>
    Public Function CheckNotString(ByVal prmText As String) As Boolean
        If String.IsNullOrEmpty(prmText) Then Return True
        ' ExceptionFallback makes characters that cannot be encoded throw, instead of being
        ' silently replaced.
        Dim enc As Encoding = Encoding.GetEncoding(932, EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback)
        For Each c As Char In prmText
            Dim b As Byte()
            Try
                b = enc.GetBytes(c.ToString())
            Catch ex As EncoderFallbackException
                ' A character with no Shift-JIS form makes the whole text fail.
                Return False
            End Try
            If b.Length = 2 Then
                ' The lead byte times 256 plus the trail byte gives the two-byte code tested on
                ' the next line. Single-byte characters skip this test.
                Dim code As Integer = b(0) * 256 + b(1)
                If (code >= &H8740 AndAlso code <= &H879E) OrElse code >= &HED40 Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' 先頭と最後が空白（半角・全角）でないか。
    ''' </summary>
    Public Function CheckFirstLastSingle(ByVal prmText As String) As Boolean
        If String.IsNullOrEmpty(prmText) Then Return True
        Dim blanks As Char() = {" "c, "　"c}
        ' Only the first and last characters are checked, and only half-width and full-width
        ' spaces count; a tab or newline at either end still passes.
        Return Not (blanks.Contains(prmText(0)) OrElse blanks.Contains(prmText(prmText.Length - 1)))
    End Function

    ''' <summary>
    ''' 文字列の中ほどで改行を入れて2行にする。
    ''' </summary>
    Public Function SetCrLfString(ByVal prmText As String) As String
        If String.IsNullOrEmpty(prmText) OrElse prmText.Length < 2 Then Return prmText
        ' The split rounds up: length 5 keeps 3 characters, then CRLF, then 2. Text shorter than 2
        ' (including Nothing) is returned as is.
        Dim half As Integer = (prmText.Length + 1) \ 2
        Return prmText.Substring(0, half) & vbCrLf & prmText.Substring(half)
    End Function
#End Region

#Region "観点・教科・児童"
    ''' <summary>
    ''' 観点コードに種類（学期表示・読み書きなど）を付けた観点コードを返す。種類 0 はそのまま。
    ''' 例: GetKanten(11, 0) = 11、GetKanten(11, 2) = 112。
    ''' </summary>
    Public Function GetKanten(ByVal prmKantenCd As Integer, ByVal prm種類 As Integer) As Integer
        If prm種類 = 0 Then Return prmKantenCd
        ' 種類 becomes the last decimal digit, so GetKanten(11, 3) gives 113, the value of
        ' ZC.KT.漢字読み. A 種類 of 10 or more spills into the tens: (11, 10) gives 120.
        Return prmKantenCd * 10 + prm種類
    End Function

    ''' <summary>
    ''' 観点コードの元（親）の観点コードを返す（GetKanten の逆）。
    ''' 3桁以上は末尾の種類を外す（111 → 11）。2桁（11 … 99）はそのまま。観点でないもの（0以下・1桁）は 0。
    ''' </summary>
    Public Function GetPKanten(ByVal prmKantenCd As Integer) As Integer
        Dim cd As Integer = prmKantenCd
        ' Trailing digits are removed until the value is under 100, so 1123 goes to 112 and then
        ' 11.
        While cd >= 100
            cd \= 10
        End While
        ' Single digits, 0 and negatives all give 0.
        If cd < 10 Then Return 0
        Return cd
    End Function

    ''' <summary>
    ''' 指導要録の各教科の学習の記録に出す教科（国語・社会・算数・理科・生活・音楽・図工・家庭・体育・外国語）の教科コード。
    ''' </summary>
    Public Function GetTestSubject() As IEnumerable(Of Integer)
        ' Range's second argument is a count. Start 1 with count 10 yields 1 to 10, so the last
        ' code equals 外国語 only while 国語 is 1.
        Return Enumerable.Range(CS.clsCst.教科コード.国語, CS.clsCst.教科コード.外国語)
    End Function

    ''' <summary>
    ''' 学年で使う教科か（生活は1・2年、社会・理科・図工以外の高学年教科は学習指導要領の学年で）。
    ''' </summary>
    Public Function CheckUseSubject(ByVal prmNen As Object, ByVal prmSubjectCd As Object) As Boolean
        ' A blank or non-numeric grade becomes 0. That passes 生活 (0 ≤ 2) but fails 社会, 理科, 外国語活動,
        ' 外国語 and 家庭.
        Dim nen As Integer = gfncNullZeroInt(prmNen)
        Select Case gfncNullZeroInt(prmSubjectCd)
            Case CS.clsCst.教科コード.生活
                Return nen <= 2
            Case CS.clsCst.教科コード.社会, CS.clsCst.教科コード.理科
                Return nen >= 3
            Case CS.clsCst.教科コード.外国語活動
                Return nen = 3 OrElse nen = 4
            Case CS.clsCst.教科コード.外国語, CS.clsCst.教科コード.家庭
                Return nen >= 5
            ' Any code not listed above, including 道徳 and codes not in 教科コード, is usable in every
            ' grade.
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 性別コード（1: 男、2: 女）の表示名。
    ''' </summary>
    Public Function GetSexName(ByVal prmSex As Object) As String
        ' Any value other than 1 or 2, including blank, gives "".
        Select Case gfncNullZeroInt(prmSex)
            Case 1 : Return "男"
            Case 2 : Return "女"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' ひまポケ（デジタル教材）との連携。連携先のデータが取れたら True。
    ''' この環境には連携先が無いので、データは取れない（False）。
    ''' </summary>
    Public Function HimaPokeRenkei(ByVal owner As IWin32Window, ByVal prmContents As String, ByVal prmNen As Object,
                                   ByVal prmKumi As Object, ByVal prmMeiboNo As Object, ByVal prmKyozaiCd As Object) As Boolean
        Return False
    End Function
#End Region

#Region "ファイル"
    ''' <summary>
    ''' デスクトップのフォルダ（無ければホーム）。
    ''' </summary>
    Public Function GetDesktopDir() As String
        Dim dir As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' The user profile is used when the desktop path is empty or does not exist.
        If String.IsNullOrEmpty(dir) OrElse Not System.IO.Directory.Exists(dir) Then
            dir = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        End If
        Return dir
    End Function

    ''' <summary>
    ''' SQL Server Compact のDBファイルか（.sdf）。このプログラムは SQLite なので SQLite ファイルは False。
    ''' </summary>
    Public Function FileIsCE(ByVal prmPath As Object) As Boolean
        Dim s As String = If(prmPath Is Nothing, String.Empty, prmPath.ToString())
        ' Only the extension is checked, case-insensitively, so "a.SDF" gives True whether or not
        ' the file exists.
        Return s.EndsWith(".sdf", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Excel のひな形（プログラムの横の Template フォルダ）を、利用者が選んだファイルへ写してそのパスを返す。
    ''' キャンセル時は空文字。
    ''' </summary>
    ''' <param name="owner">親画面</param>
    ''' <param name="prmTemplateFile">ひな形のファイル名</param>
    ''' <param name="prmSaveFileName">保存ファイル名の初期値</param>
    Public Function ExcelSaveFileDialog(ByVal owner As IWin32Window, ByVal prmTemplateFile As String, ByVal prmSaveFileName As String) As String
        ' GetFileName drops any folder part, so the template is always taken from the Template
        ' folder.
        Dim src As String = System.IO.Path.Combine(GetTemplateDir(), System.IO.Path.GetFileName(prmTemplateFile))
        Dim ext As String = System.IO.Path.GetExtension(prmTemplateFile)
        ' A template name without an extension is treated as ".xlsx".
        If String.IsNullOrEmpty(ext) Then ext = ".xlsx"
        Dim name As String = If(prmSaveFileName, String.Empty)
        ' The extension is appended unless already present, so "成績" becomes "成績.xlsx".
        If Not name.EndsWith(ext, StringComparison.OrdinalIgnoreCase) Then name &= ext
        Dim dst As String = SaveDialog(owner, name, "Excelファイル (*" & ext & ")|*" & ext, "保存先を指定してください")
        If String.IsNullOrEmpty(dst) Then Return String.Empty
        ' Overwriting is allowed because SaveDialog has already asked the user about replacing the
        ' file.
        System.IO.File.Copy(src, dst, True)
        ' Attributes are reset so a read-only template still produces a writable copy.
        System.IO.File.SetAttributes(dst, System.IO.FileAttributes.Normal)
        Return dst
    End Function

    ''' <summary>
    ''' Excel のひな形フォルダ（プログラムの横の Template）。
    ''' </summary>
    Public Function GetTemplateDir() As String
        ' Based on the application's base directory, not the current working directory.
        Return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template")
    End Function

    ''' <summary>
    ''' データファイル（.db / .sdf）を開くダイアログ。キャンセル時は空文字（複数選択時は | 区切り）。
    ''' </summary>
    Public Function SDFOpenDialog(ByVal owner As IWin32Window, ByVal prmTitle As String, ByVal prmMulti As Boolean) As String
        Return OpenDialog(owner, prmTitle, prmMulti, "データファイル (*.db;*.sdf)|*.db;*.sdf|すべてのファイル (*.*)|*.*")
    End Function

    ''' <summary>
    ''' データファイル（.db）の保存先を選ぶダイアログ。キャンセル時は空文字。
    ''' </summary>
    Public Function SDFSaveDialog(ByVal owner As IWin32Window, ByVal prmFileName As String, ByVal prmTitle As String) As String
        Return SaveDialog(owner, prmFileName, "データファイル (*.db)|*.db|すべてのファイル (*.*)|*.*", prmTitle)
    End Function

    ''' <summary>
    ''' JSON ファイルを開くダイアログ。キャンセル時は空文字。
    ''' </summary>
    Public Function jsonOpenDialog(ByVal owner As IWin32Window, ByVal prmTitle As String, ByVal prmMulti As Boolean) As String
        Return OpenDialog(owner, prmTitle, prmMulti, "JSONファイル (*.json)|*.json|すべてのファイル (*.*)|*.*")
    End Function

    ''' <summary>
    ''' JSON ファイルの保存先を選ぶダイアログ。キャンセル時は空文字。
    ''' </summary>
    Public Function JsonSaveDialog(ByVal owner As IWin32Window, ByVal prmFileName As String, ByVal prmTitle As String) As String
        Dim name As String = If(prmFileName, String.Empty)
        ' ".json" is appended unless already present, case-insensitively.
        If Not name.EndsWith(".json", StringComparison.OrdinalIgnoreCase) Then name &= ".json"
        Return SaveDialog(owner, name, "JSONファイル (*.json)|*.json", prmTitle)
    End Function

    Private Function OpenDialog(ByVal owner As IWin32Window, ByVal prmTitle As String, ByVal prmMulti As Boolean, ByVal prmFilter As String) As String
        Using dlg As New OpenFileDialog
            dlg.Title = prmTitle
            dlg.Filter = prmFilter
            dlg.Multiselect = prmMulti
            ' Always starts at the desktop folder (or the user profile if there is none).
            dlg.InitialDirectory = GetDesktopDir()
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Return String.Empty
            ' With multi-select on, the paths are joined with "|". With it off, a single path is
            ' returned.
            Return If(prmMulti, String.Join("|", dlg.FileNames), dlg.FileName)
        End Using
    End Function

    Private Function SaveDialog(ByVal owner As IWin32Window, ByVal prmFileName As String, ByVal prmFilter As String, ByVal prmTitle As String) As String
        Using dlg As New SaveFileDialog
            dlg.Title = prmTitle
            dlg.Filter = prmFilter
            ' Any folder part of prmFileName becomes the start folder; otherwise the desktop is
            ' used. For example, "C:\out\a.db" opens in C:\out with "a.db" filled in.
            Dim dir As String = System.IO.Path.GetDirectoryName(If(prmFileName, String.Empty))
            dlg.InitialDirectory = If(String.IsNullOrEmpty(dir), GetDesktopDir(), dir)
            dlg.FileName = System.IO.Path.GetFileName(If(prmFileName, String.Empty))
            ' The user confirms any replacement here, which is why callers such as
            ' ExcelSaveFileDialog copy over the chosen file without asking again.
            dlg.OverwritePrompt = True
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Return String.Empty
            Return dlg.FileName
        End Using
    End Function
#End Region

End Module
