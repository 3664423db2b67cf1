''' <summary>
''' Gathers the limits, code values and layout tables that size and place desks on screen, in Excel
''' output and in icon and rule printouts. Nearly all tables are Shared fields inside structures
''' that carry no instance data, so the structures serve only as named groups and every caller reads
''' the same values. The PassWidth, PassHight, PassWidthIcon, PassHightIcon, PassWidthRule and
''' PassHightRule lists stay empty until ListEquipment fills them, so it must run before any code
''' indexes them. GetKyoTakPosition turns the print direction, KyotakuIti and KyoTak codes defined
''' under CodeValue into an Excel cell address.
''' </summary>
Public Class Constants

    Public Const MinRowCNT As Integer = 1
    Public Const MaxRowCNT As Integer = 7
    Public Const MinColCNT As Integer = 6
    Public Const MaxColCNT As Integer = 8
    ''' <summary>
    ''' Equals MaxRowCNT times MaxColCNT (7 x 8 = 56).
    ''' </summary>
    Public Const MaxDeskCNT As Integer = 56
    Public Const MaxNameSize As Integer = 6
    ''' <summary>
    ''' Twice MaxNameSize (2 x 6 = 12).
    ''' </summary>
    Public Const MaxNameSizeB As Integer = 12

    ''' <summary>
    ''' Shared tables for the monitor layout; the structure holds no instance fields, so it only
    ''' groups values.
    ''' </summary>
    Structure PosSetting_M  'モニタの場合

        ''Sheet Set Default
        Public Shared PassWidth As ArrayList = New ArrayList()
        ''' <summary>
        ''' PassWidth starts empty; ListEquipment puts 0 at index 0 and PassWidth1 to PassWidth3 at
        ''' indices 1 to 3, so PassWidth(2) returns PassWidth2 while PassWidth(0) is an Integer, not
        ''' an array. Each width array has nine entries (indices 0 to 8), enough for any index up to
        ''' MaxColCNT.
        ''' </summary>
        Public Shared PassWidth1 As Single() = New Single() {36, 36, 36, 36, 36, 36, 36, 21, 7}
        Public Shared PassWidth2 As Single() = New Single() {64, 64, 64, 64, 64, 64, 64, 28, 20}
        Public Shared PassWidth3 As Single() = New Single() {67, 67, 67, 67, 67, 67, 67, 72, 34}

        ''' <summary>
        ''' Starts empty; ListEquipment places PassHightY at index 0 and PassHightT at index 1. Both
        ''' height arrays have eight entries (indices 0 to 7, reaching MaxRowCNT), and entries 0 and
        ''' 1 are zero.
        ''' </summary>
        Public Shared PassHight As ArrayList = New ArrayList()
        ''縦　（Ｙ）
        Public Shared PassHightY As Single() = New Single() {0, 0, 162, 118, 97, 94, 75, 62}
        ''横　（T）
        Public Shared PassHightT As Single() = New Single() {0, 0, 162, 118, 97, 94, 75, 62}

        ''基本罫線行高さ＋エクセル出力機能（系統図）印刷幅更新
        Public Const pointY_Outer As Single = 18
        ''' <summary>
        ''' Fixed values here, whereas PosSetting_E derives its inner points from PrintHeight.
        ''' </summary>
        Public Shared pointY_Inner As Single() = New Single() {455, 455}
    End Structure

    ''' <summary>
    ''' Excel output tables with the same list shapes as PosSetting_M, filled by ListEquipment in
    ''' the same way.
    ''' </summary>
    Structure PosSetting_E  'エクセル出力の場合
        Public Shared PassWidth As ArrayList = New ArrayList()
        Public Shared PassWidth1 As Single() = New Single() {4, 4, 4, 4, 4, 4, 2, 4, 4}
        Public Shared PassWidth2 As Single() = New Single() {4, 4, 4, 4, 4, 4, 4, 9, 8}
        Public Shared PassWidth3 As Single() = New Single() {6, 6, 6, 6, 6, 6, 6, 10, 14}

        Public Shared PassHight As ArrayList = New ArrayList()
        ''縦　（Ｙ）
        Public Shared PassHightY As Single() = New Single() {0, 0, 9, 9, 9, 8, 7, 7}
        ''横　（T）
        Public Shared PassHightT As Single() = New Single() {0, 0, 12, 12, 12, 10, 8, 8}

        ''２１行（黒板）上中下
        Public Shared PrintWidth As Single() = New Single() {138, 89}
        ''２１行（黒板）左中右
        Public Shared PrintHeight As Single() = New Single() {57, 62}

        ''PAGE HEADER HIGHT
        Public Const ExH_TitleHeader_Height As Integer = 3

        ''セルサイズ デフォルト
        Public Shared deskWidth As Single = 12
        Public Shared deskHeight As Single = 6
        ''基本罫線行高さ＋エクセル出力機能（系統図）印刷幅更新
        Public Const pointY_Outer As Single = 10
        ''' <summary>
        ''' Shared initializers run in declaration order, so PrintHeight and deskHeight must stay
        ''' above this line or they would still be Nothing and 0. The formula reduces to PrintHeight
        ''' minus pointY_Outer: 57 - 6 - (10 - 6) = 47 and 62 - 6 - (10 - 6) = 52.
        ''' </summary>
        Public Shared pointY_Inner As Single() = New Single() {PrintHeight(0) - deskHeight - (pointY_Outer - deskHeight), PrintHeight(1) - deskHeight - (pointY_Outer - deskHeight)}

        ''２６行（時間割）切り取り範囲区間
        Public Const DeleteStartCol As Integer = 158

        ''' <summary>
        ''' Cell addresses in A1 notation; each paired array holds the same address twice, so index
        ''' 0 and index 1 give the same cell.
        ''' </summary>
        Public Structure Positon
            Public Shared Date_() As String = New String() {"B2", "B2"}       '日付の位置
            Public Shared Class_() As String = New String() {"G2", "G2"}    '組の位置
            Public Shared Timetable() As String = New String() {"S2", "S2"}    '時間割の位置
            Public Shared Subject() As String = New String() {"AB2", "AB2"}       '科目名の位置
            Public Shared Tangen() As String = New String() {"AK2", "AK2"}       '担当者の位置

            ''' <summary>
            ''' Both ranges span columns FC to FN, the first over rows 1 to 6 and the second over
            ''' rows 8 to 10.
            ''' </summary>
            Public Const Reference_Desk As String = "FC1:FN6"          '「下の表を参照」の置き場

            Public Const Reference_Kyotaku As String = "FC8:FN10"      '「教卓の位置」の置き場

            ''' <summary>
            ''' GetKyoTakPosition picks Tate addresses when the direction is 1 and Yoko addresses
            ''' when it is 0, Top cells for KyotakuIti 1 and Bom cells for KyotakuIti 2.
            ''' </summary>
            Public Const kyotak_Tate_Top_Left As String = "D6"
            Public Const kyotak_Tate_Top_Center As String = "AM6"
            Public Const kyotak_Tate_Top_Right As String = "BV6"

            Public Const kyotak_Tate_Bom_Left As String = "E60"
            Public Const kyotak_Tate_Bom_Center As String = "AM60"
            Public Const kyotak_Tate_Bom_Right As String = "BW60"

            Public Const kyotak_Yoko_Top_Left As String = "F5"
            Public Const kyotak_Yoko_Top_Center As String = "BJ5"
            Public Const kyotak_Yoko_Top_Right As String = "DO5"

            Public Const kyotak_Yoko_Bom_Left As String = "H56"
            Public Const kyotak_Yoko_Bom_Center As String = "BK56"
            Public Const kyotak_Yoko_Bom_Right As String = "DP56"

        End Structure

        ''' <summary>
        ''' Builds a string key from the three codes joined by "$" and matches it against twelve
        ''' combinations, six per direction; e.g. direction 1, KyotakuIti 2, KyoTak 3 gives "1$2$3"
        ''' and returns "BW60".
        ''' </summary>
        Public Shared Function GetKyoTakPosition(ByVal wkPrintDirection As Integer, ByVal wkKyotakuIti As Integer, ByVal wkKyoTak As Integer) As String

            ' Default when no case matches, such as a direction other than 0 or 1 or any code of
            ' 0, so the function returns an address in every case rather than Nothing.
            GetKyoTakPosition = "A1"

            ' Each Case expression concatenates its Integers with "$" the same way, so matching is
            ' plain string equality; the codes agree with CodeValue.PrintDirection, KyotakuIti and
            ' KyoTak.
            Select Case wkPrintDirection & "$" & wkKyotakuIti & "$" & wkKyoTak
                Case 1 & "$" & 1 & "$" & 1   'Tate + Outside + Left
                    GetKyoTakPosition = Positon.kyotak_Tate_Top_Left

                Case 1 & "$" & 1 & "$" & 2   'Tate + Outside + Center
                    GetKyoTakPosition = Positon.kyotak_Tate_Top_Center

                Case 1 & "$" & 1 & "$" & 3   'Tate + Outside + Right
                    GetKyoTakPosition = Positon.kyotak_Tate_Top_Right


                Case 1 & "$" & 2 & "$" & 1   'Tate + Inside + Left
                    GetKyoTakPosition = Positon.kyotak_Tate_Bom_Left

                Case 1 & "$" & 2 & "$" & 2   'Tate + Inside + Center
                    GetKyoTakPosition = Positon.kyotak_Tate_Bom_Center

                Case 1 & "$" & 2 & "$" & 3   'Tate + Inside + Right
                    GetKyoTakPosition = Positon.kyotak_Tate_Bom_Right

                Case 0 & "$" & 1 & "$" & 1   'Yoko + Outside + Left
                    GetKyoTakPosition = Positon.kyotak_Yoko_Top_Left

                Case 0 & "$" & 1 & "$" & 2   'Yoko + Outside + Center
                    GetKyoTakPosition = Positon.kyotak_Yoko_Top_Center

                Case 0 & "$" & 1 & "$" & 3   'Yoko + Outside + Right
                    GetKyoTakPosition = Positon.kyotak_Yoko_Top_Right


                Case 0 & "$" & 2 & "$" & 1   'Yoko + Inside + Left
                    GetKyoTakPosition = Positon.kyotak_Yoko_Bom_Left

                Case 0 & "$" & 2 & "$" & 2   'Yoko + Inside + Center
                    GetKyoTakPosition = Positon.kyotak_Yoko_Bom_Center

                Case 0 & "$" & 2 & "$" & 3   'Yoko + Inside + Right
                    GetKyoTakPosition = Positon.kyotak_Yoko_Bom_Right

            End Select

        End Function

    End Structure


    ''' <summary>
    ''' Rebuilds every shared lookup list as a fresh ArrayList, so calling it again replaces the
    ''' lists instead of appending duplicates. Width lists get a 0 placeholder at index 0 so their
    ''' tables sit at indices 1 to 3; height lists have no placeholder and hold the Y array at 0 and
    ''' the T array at 1.
    ''' </summary>
    Public Shared Sub ListEquipment()
        ''変数の初期化
        Try

            PosSetting_M.PassWidth = New ArrayList()
            PosSetting_M.PassWidth.Add(0)
            PosSetting_M.PassWidth.Add(PosSetting_M.PassWidth1)
            PosSetting_M.PassWidth.Add(PosSetting_M.PassWidth2)
            PosSetting_M.PassWidth.Add(PosSetting_M.PassWidth3)

            PosSetting_M.PassHight = New ArrayList()
            PosSetting_M.PassHight.Add(PosSetting_M.PassHightY)
            PosSetting_M.PassHight.Add(PosSetting_M.PassHightT)

            PosSetting_E.PassWidth = New ArrayList()
            PosSetting_E.PassWidth.Add(0)
            PosSetting_E.PassWidth.Add(PosSetting_E.PassWidth1)
            PosSetting_E.PassWidth.Add(PosSetting_E.PassWidth2)
            PosSetting_E.PassWidth.Add(PosSetting_E.PassWidth3)

            PosSetting_E.PassHight = New ArrayList()
            PosSetting_E.PassHight.Add(PosSetting_E.PassHightY)
            PosSetting_E.PassHight.Add(PosSetting_E.PassHightT)

            '--------------
            PosSetting_P.PassWidthIcon = New ArrayList()
            PosSetting_P.PassWidthIcon.Add(0)
            PosSetting_P.PassWidthIcon.Add(PosSetting_P.PassWidthIcon1)
            PosSetting_P.PassWidthIcon.Add(PosSetting_P.PassWidthIcon2)
            PosSetting_P.PassWidthIcon.Add(PosSetting_P.PassWidthIcon3)

            PosSetting_P.PassHightIcon = New ArrayList()
            PosSetting_P.PassHightIcon.Add(PosSetting_P.PassHightIconY)
            PosSetting_P.PassHightIcon.Add(PosSetting_P.PassHightIconT)

            PosSetting_P.PassWidthRule = New ArrayList()
            PosSetting_P.PassWidthRule.Add(0)
            PosSetting_P.PassWidthRule.Add(PosSetting_P.PassWidthRule1)
            PosSetting_P.PassWidthRule.Add(PosSetting_P.PassWidthRule2)
            PosSetting_P.PassWidthRule.Add(PosSetting_P.PassWidthRule3)

            PosSetting_P.PassHightRule = New ArrayList()
            PosSetting_P.PassHightRule.Add(PosSetting_P.PassHightRuleY)
            PosSetting_P.PassHightRule.Add(PosSetting_P.PassHightRuleT)


        Catch caught As Exception
            ' Passes any failure to the caller; lists assigned before the failure keep their new
            ' contents and the rest keep their previous ones.
            Throw caught

        End Try

    End Sub


    ''' <summary>
    ''' Integer and string code values grouped by meaning; these nested structures hold only
    ''' constants.
    ''' </summary>
    Structure CodeValue
        ''○種別
        Structure PrintDirection
            ''' <summary>
            ''' GetKyoTakPosition uses 0 for Yoko and 1 for Tate in its keys, matching these values.
            ''' </summary>
            Public Const YOKO As Integer = 0
            Public Const TATE As Integer = 1
        End Structure

        ''種目フラグ
        Structure OutPutDispFLG
            Public Const ICON As Integer = 1
            Public Const KEISEN As Integer = 2
            Public Const KEIHYO As Integer = 3
        End Structure

        ''教卓位置
        Structure KyoTak
            Public Const Left As Integer = 1
            Public Const Center As Integer = 2
            Public Const Right As Integer = 3
        End Structure

        Structure Haiti
            ''' <summary>
            ''' Values 1 to 3 line up with the filled slots of the PassWidth lists, whose index 0
            ''' holds the placeholder.
            ''' </summary>
            Public Const One As Integer = 1
            Public Const Two As Integer = 2
            Public Const Three As Integer = 3
        End Structure

        'Name
        Structure Name
            Public Const Dialog_Print As String = "印刷範囲の指定"
            Public Const Dialog_Excel As String = "出力範囲の指定"

            Public Const PrintCol_Print As String = "印刷項目の指定"
            Public Const PrintCol_Excel As String = "出力項目の指定"
        End Structure

        Structure ProcessFLG
            ''' <summary>
            ''' Four codes, 0 to 3; the Gap arrays in PosSetting_P likewise have four slots.
            ''' </summary>
            Public Const Monitor As Integer = 0
            Public Const EXCEL As Integer = 1
            Public Const PrintIcon As Integer = 2
            Public Const PrintRule As Integer = 3
        End Structure


        Structure KyotakuIti
            Public Const Outer As Integer = 1
            Public Const Inner As Integer = 2
        End Structure

    End Structure   'Value変数

    ''●更新区分
    Structure UpdModeFLG
        Public Const Update As Integer = 1
        Public Const Cancel As Integer = 0
    End Structure

    ''デフォルト
    Structure DefaultVal
        '配置
        Public Const Haiti As Integer = 2

        '入力桁
        Public Const TukueTate As Integer = 7
        ''' <summary>
        ''' Both defaults of 7 fit within the 6 to 8 column range and the row maximum of 7. With the
        ''' defaults KyoTak 2 (Center) and KyotakuIti 2 (Inner), GetKyoTakPosition returns "AM60"
        ''' for direction 1 and "BK56" for direction 0.
        ''' </summary>
        Public Const TukueYoko As Integer = 7

        '教卓
        Public Const KyoTak As Integer = 2

        '教卓位置
        Public Const KyotakuIti As Integer = 2

        Public Const ExcelTemp_Keisen As String = "座席表-【罫線のみ】.xlsx"
        Public Const ExcelTemp_KeisenHyoka As String = "座席表-【罫線で評価欄あり】.xlsx"
    End Structure


    Structure Keisen
        '水平方向罫線レイヤー数
        Public Const H_CNT As Integer = 4
        '垂直方向罫線レイヤー数
        Public Const V_CNT As Integer = 5
        '行間（水平罫線の厚さ）
        Public Const RowHight_H As Single = 0.2
        '行間（セルの高さ）
        Public Const RowHight_D As Single = 0.12
        '列間（垂直罫線の厚さ）
        Public Const ColWidth_H As Single = 0.2
        '列間（セルの幅）
        Public Const ColWidth_D As Single = 0.1667

    End Structure

    ''' <summary>
    ''' Icon and rule print tables; the width and height lists follow the PosSetting_M shape (0
    ''' placeholder first for widths, Y then T for heights) and are filled by ListEquipment.
    ''' </summary>
    Structure PosSetting_P  'Icon＆Ruleの場合


        ''Sheet Set Default
        Public Shared PassWidthIcon As ArrayList = New ArrayList()
        Public Shared PassWidthIcon1 As Single() = New Single() {0.1, 0.1, 0.1, 0.1, 0.1, 0.1, 0.1, 0.24, 0.24}
        Public Shared PassWidthIcon2 As Single() = New Single() {0.24, 0.24, 0.24, 0.24, 0.24, 0.24, 0.24, 0.44, 0.44}
        Public Shared PassWidthIcon3 As Single() = New Single() {0.34, 0.34, 0.34, 0.34, 0.34, 0.34, 0.34, 0.74, 0.74}

        ''' <summary>
        ''' Unlike the monitor and Excel height arrays, entry 1 here is non-zero (0.8); only entry 0
        ''' is zero.
        ''' </summary>
        Public Shared PassHightIcon As ArrayList = New ArrayList()
        ''縦　（Ｙ）
        Public Shared PassHightIconY As Single() = New Single() {0, (0.8), (1.6), (1.6), (1.3), (1.2), (1.0), (0.9)}
        ''横　（T）
        Public Shared PassHightIconT As Single() = New Single() {0, (0.8), (2.0), (2.0), (2.0), (1.5), (1.2), (1.0)}

        ''Sheet Set Default
        Public Shared PassWidthRule As ArrayList = New ArrayList()
        Public Shared PassWidthRule1 As Single() = New Single() {0.2, 0.2, 0.2, 0.2, 0.2, 0.2, 0.2, 0.4, 0.4}
        Public Shared PassWidthRule2 As Single() = New Single() {0.4, 0.4, 0.4, 0.4, 0.4, 0.4, 0.4, 1.0, 0.8}
        Public Shared PassWidthRule3 As Single() = New Single() {0.8, 0.8, 0.8, 0.8, 0.8, 0.8, 0.8, 1.2, 1.2}

        Public Shared PassHightRule As ArrayList = New ArrayList()
        ''縦　（Ｙ）
        Public Shared PassHightRuleY As Single() = New Single() {0, (0.8), (1.6), (1.6), (1.4), (1.2), (1.0), (0.95)}
        ''横　（T）
        Public Shared PassHightRuleT As Single() = New Single() {0, (0.8), (1.7), (1.7), (1.5), (1.3), (1.1), (1.1)}

        ''２１行（黒板）上中下 【フラグ】 MainsText
        Public Shared PrintWidthIcon As Single() = New Single() {10.6, 7.15}

        ''２１行（黒板）左中右 【フラグ】 MainsText
        Public Shared PrintHeightIcon As Single() = New Single() {7.2, 8.4}

        ''２１行（黒板）上中下 【フラグ】 MainsText
        Public Shared PrintWidthRule As Single() = New Single() {11.5, (8.2)}

        ''２１行（黒板）左中右 【フラグ】 MainsText
        Public Shared PrintHeightRule As Single() = New Single() {7.9, (8.7)}

        ''セルサイズ デフォルト
        Public Shared deskWidthIcon As Single = 1.059
        Public Shared deskHeightIcon As Single = 0.79
        Public Shared deskWidthRule As Single = 1.0
        Public Shared deskHeightRule As Single = 0.8
        Public Const AdjustmentHeight1 As Double = 0.477
        Public Const AdjustmentHeight2 As Double = 1.477

        ''基本罫線行高さ＋エクセル出力機能（系統図）印刷幅更新
        Public Const pointY_OuterIcon As Single = 1.04
        ''' <summary>
        ''' Fixed values, while the rule version below is computed.
        ''' </summary>
        Public Shared pointY_InnerIcon As Single() = New Single() {5.8, 6.7}
        Public Const pointY_OuterRule As Single = 1.2
        ''' <summary>
        ''' Derived from PrintHeightRule, which must stay declared above this line: 7.9 - 1.477 =
        ''' 6.423 and 8.7 - 1.477 = 7.223.
        ''' </summary>
        Public Shared pointY_InnerRule As Single() = New Single() {PrintHeightRule(0) - AdjustmentHeight2, PrintHeightRule(1) - AdjustmentHeight2}

        '''フォーマット
        Public Shared GapNoX As Single() = New Single() {0, 0, 0.04, 0.01}
        ''' <summary>
        ''' Of the four slots in each Gap array only slots 2 and 3 are non-zero, the same positions
        ''' that PrintIcon and PrintRule take in CodeValue.ProcessFLG.
        ''' </summary>
        Public Shared GapNOY As Single() = New Single() {0, 0, 0.07, 0.03}
        Public Shared GapNameX As Single() = New Single() {0, 0, 0.24, 0.2}
        Public Shared GapNameY1 As Single() = New Single() {0, 0, 0.04, 0.04}
        Public Shared GapNameY2 As Single() = New Single() {0, 0, 0.05, 0.04}
        ''' <summary>
        ''' Each Font is created once during type initialization and shared by every reader, so
        ''' disposing it affects all later uses; if the named face is not installed, System.Drawing
        ''' substitutes another family.
        ''' </summary>
        Public Shared fntName As Drawing.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 7.7, FontStyle.Regular)
        Public Shared fntNameL As Drawing.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 6, FontStyle.Regular)

    End Structure

End Class
