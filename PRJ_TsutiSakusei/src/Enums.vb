''' <summary>通知票のページ</summary>
Public Enum EnumPage
    通知票_表紙 = 1
    通知票_学習 = 2
    通知票_生活 = 3
    通知票_終了証書 = 4
End Enum

''' <summary>ページの出力区分（None:出力しない）</summary>
Public Enum EnumReport
    ''' <summary>
    ''' Pages marked None are not printed, and PageList.ModifyDefaultData checks the learning page
    ''' for None before reusing its term-1 settings.
    ''' </summary>
    None = 0
    Report = 1
End Enum

''' <summary>用紙の種類</summary>
Public Enum EnumPaperType
    通知票 = 0
    通知票_校長所見除く = 1
End Enum

''' <summary>レイアウトのパターン</summary>
Public Enum EnumPattern
    Ptn01 = 1
End Enum

''' <summary>学習の評価の列（値は段階数）</summary>
Public Enum EnumRetsuType
    ''' <summary>
    ''' LoadXML casts the RetsuSu integer straight to this enum, and a VB CType to an enum does not
    ''' validate, so an unlisted number still converts.
    ''' </summary>
    _２段階選択時金１銀 = 1
    _２段階 = 2
    _３段階 = 3
    _４段階 = 4
    _５段階 = 5
    段階付き = 10
End Enum

''' <summary>段階付きの2列表示の記号の割り当て</summary>
Public Enum Enum2RetsuType
    Retsu2_5x1_ABC = 1
    Retsu2_5x2_AABC = 2
End Enum

''' <summary>段階の種類（関数：記号を関数で求める）</summary>
Public Enum EnumDankaiType
    関数 = 0
End Enum
