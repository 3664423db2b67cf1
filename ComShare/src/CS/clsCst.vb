Namespace CS

    ''' <summary>
    ''' 共通定数・列挙。呼び出し側の綴りの揺れ（国語／国／_1_国語 …）は同じ値の別名として持つ。
    ''' 値は InputCharTypeExtend.ToID で文字列コード（DBの値）になる。
    ''' </summary>
    Public Module clsCst

#Region "教科コード"
        ''' <summary>
        ''' 教科コード（DBの SubjectCd）
        ''' </summary>
        Public Enum 教科コード
            国語 = 1
            国 = 1
            国語科 = 1
            国語D = 1
            ''' <summary>
            ''' _1_国語 holds 1 like 国語. Because several names share one value, Enum.ToString or
            ''' GetName on 1 may return any of them, so compare by value or by ToID, not by name.
            ''' </summary>
            _1_国語 = 1
            ''' <summary>
            ''' Also 1, so ToID gives "1" and ToNo gives 1, the same as 国語.
            ''' </summary>
            _1年国語 = 1
            教科1 = 1
            ''' <summary>
            ''' ID holds 1 and compares equal to 国語 in = and Select Case.
            ''' </summary>
            ID = 1
            社会 = 2
            社 = 2
            ''' <summary>
            ''' Holds 2, the value of 社会.
            ''' </summary>
            _2_社会 = 2
            ''' <summary>
            ''' Holds 2, the value of 社会, so passing it stores SubjectCd 2.
            ''' </summary>
            _2年国語 = 2
            ''' <summary>042 学力調査トレーニングの印刷・Excel が 生活科 と呼ぶ教科（社会）</summary>
            生活科 = 2
            算数 = 3
            算 = 3
            算数科 = 3
            算数D = 3
            ''' <summary>
            ''' Holds 3, the value of 算数.
            ''' </summary>
            _3_数学 = 3
            ''' <summary>
            ''' Holds 3, so it equals 算数 in comparisons and CheckUseSubject returns True for it in
            ''' any grade.
            ''' </summary>
            _3年国語 = 3
            理科 = 4
            理 = 4
            ''' <summary>
            ''' Holds 4, so CheckUseSubject applies the 理科 rule (grade 3 and above).
            ''' </summary>
            _4_理科 = 4
            ''' <summary>
            ''' Holds 4, so CheckUseSubject treats it as 理科: grade 2 gives False.
            ''' </summary>
            _4年国語 = 4
            ''' <summary>042 学力調査トレーニングの印刷・Excel が 音楽科 と呼ぶ教科（理科）</summary>
            音楽科 = 4
            生活 = 5
            ''' <summary>018 評価・評定の編集：上の表（教科1～各教科）の終わり</summary>
            各教科 = 5
            生科 = 5
            音楽 = 6
            ''' <summary>018 評価・評定の編集：下の表（教科2～Ａ教科）の始め</summary>
            教科2 = 6
            音 = 6
            図工 = 7
            図画工作 = 7
            図 = 7
            家庭 = 8
            家 = 8
            家庭科 = 8
            体育 = 9
            体 = 9
            外国語 = 10
            英語 = 10
            ''' <summary>018 評価・評定の編集：下の表の終わり</summary>
            Ａ教科 = 10
            道徳 = 11
            ''' <summary>
            ''' Holds 11 like 道徳. 特別の教科道徳 is the separate value 18.
            ''' </summary>
            _11_道徳 = 11
            外国語活動 = 14
            基礎_外国語活動 = 14
            総合的な学習の時間 = 13
            総合教科 = 13
            ''' <summary>
            ''' Holds 13, the value of 総合的な学習の時間.
            ''' </summary>
            KG = 13
            特活 = 12
            自立活動 = 15
            生活単元学習 = 16
            書写 = 17
            特別の教科道徳 = 18
            国語チェックプリント = 21
            算数チェックプリント = 23
            ''' <summary>042 学力調査トレーニング 診断シートが 総合 と呼ぶ教科（算数：評価領域を出す教科）</summary>
            総合 = 3
        End Enum
#End Region

#Region "先生・クラス・学期"
        ''' <summary>先生区分（DBの TeacherKbn）</summary>
        Public Enum 先生区分
            担任 = 1
            ''' <summary>
            ''' Holds 1, equal to 担任.
            ''' </summary>
            _1主科 = 1
            ''' <summary>
            ''' Also 1, so every name with value 1 matches G_TeacherKbn = 1.
            ''' </summary>
            _1_先生 = 1
            通常の先生 = 1
            普通 = 1
            先生 = 1
            専科 = 2
            ''' <summary>
            ''' Holds 2, equal to 専科 and 教科.
            ''' </summary>
            _2専科 = 2
            教科 = 2
            一般教科担任 = 2
            主任 = 3
            学年主任 = 3
            学年 = 3
            特支 = 4
            副担任 = 5
            西高校 = 6
        End Enum

        ''' <summary>クラス区分（DBの ClassKbn）</summary>
        Public Enum クラス区分
            クラス = 1
            会員 = 1
            ''' <summary>
            ''' Holds 1, the same value as クラス and 生活集団クラス.
            ''' </summary>
            INF = 1
            教科担任 = 2
            手動 = 2
            ''' <summary>
            ''' Holds 2, equal to 教科担任 and 手動.
            ''' </summary>
            _2Zクラス = 2
            少人数クラス = 3
            ''' <summary>少人数クラスの設定で作る組（少人数クラス）</summary>
            小学校 = 3
            ''' <summary>少人数クラスの設定で児童を集める元の学級（ふつうの学級）</summary>
            生活集団クラス = 1
            副担任 = 5
            副担 = 5
        End Enum

        ''' <summary>学期制（DBの Gakisei）</summary>
        Public Enum 学期制
            三学期制 = 0
            ''' <summary>
            ''' Holds 0 like 三学期制. 0 is also the value of an unset 学期制 variable, so an unassigned
            ''' value reads as 三学期制.
            ''' </summary>
            _３学期制 = 0
            三学期 = 0
            ''' <summary>
            ''' Also 0, so it is interchangeable with 三学期制.
            ''' </summary>
            _３ = 0
            二学期制 = 1
            ''' <summary>
            ''' Holds 1 like 二学期制 and 前後期制. 二学期制２ is the separate value 2.
            ''' </summary>
            _２学期制 = 1
            前後期制 = 1
            二学期制２ = 2
        End Enum

        ''' <summary>学期コード</summary>
        Public Enum 学期コード
            一学期 = 1
            二学期 = 2
            三学期 = 3
            学年末 = 9
        End Enum
#End Region

#Region "単元・観点・集計"
        ''' <summary>単元区分（DBの TangenKbn）。通常・小単元・導入は 0、外国語活動・観点別学習状況の評価・総合は 4（053 の 0・4 と同じ）</summary>
        Public Enum 単元区分
            通常 = 0
            単元 = 1
            小単元 = 0
            観点 = 3
            観点別学習状況の評価 = 4
            導入 = 0
            総合 = 4
            総合的な学習の時間の記録 = 5
            総合的な学習の時間の学習活動及び成果 = 6
            外国語活動 = 4
            算数計算練習 = 8
            種別 = 9
            面をつける = 10
            第１種別 = 1
        End Enum

        ''' <summary>観点</summary>
        Public Enum 観点
            A = 1
            B = 2
        End Enum

        ''' <summary>集計単位</summary>
        Public Enum Enum集計単位
            観点 = 1
            観点別 = 1
            観点単位集計 = 1
            単元観点 = 2
            選択 = 3
            説明単位だけ = 4
            評価領域別 = 5
            観点_言語事項 = 6
            観点_知技漢字 = 7
            技能単位集計 = 8
        End Enum

        ''' <summary>文例区分</summary>
        Public Enum 文例区分
            ' 値は 4 桁「教科コード 2 桁 + 文例区分 2 桁」（049 F_Syoken が Substring(0, 2)・(2, 2) で分ける）
            空欄_全教科使用 = 9901
            道徳_全教科使用 = 1101
        End Enum

        ''' <summary>学習区分</summary>
        Public Enum Enum_学習区分
            通常 = 0
            プレテスト = 1
        End Enum

        ''' <summary>ミニテスト区分</summary>
        Public Enum ミニテスト区分
            通常 = 0
            ミニテスト = 1
        End Enum

        ''' <summary>フラグ</summary>
        Public Enum フラグ
            立っていない = 0
            立っている = 1
        End Enum

        ''' <summary>認証区分</summary>
        Public Enum 認証区分
            管理者 = 0
        End Enum

        ''' <summary>観点コード：国語の知識・技能（まとめ）</summary>
        Public Const C_知技知技 As Integer = 11
        ''' <summary>観点コード：国語の知識・技能のうち漢字（C_知技知技 の子）</summary>
        Public Const C_知技漢字 As Integer = 111
        ''' <summary>観点コード：国語の知識・技能のうち言葉（C_知技知技 の子）</summary>
        Public Const C_知技言葉 As Integer = 112
#End Region

#Region "メニューNO"
        ''' <summary>メニュー番号（Menu が画面を並べる番号）</summary>
        Public Enum メニューNO
            ''' <summary>
            ''' The メニューNO values are not contiguous (2, 4, 5, 12, 17, 22 and 49 sit outside the 101
            ''' to 128 block), so looping over a numeric range does not visit the members.
            ''' </summary>
            _2得点入力 = 2
            教務_4_電話連絡網 = 4
            設定_05_小設問の設定 = 5
            ''' <summary>
            ''' No12 holds 12.
            ''' </summary>
            No12 = 12
            ''' <summary>
            ''' Holds 49.
            ''' </summary>
            _49_教科成績推移シート = 49
            評価入力 = 101
            教科毎の評価入力 = 102
            成績 = 103
            集計分析 = 104
            年間成績推移 = 105
            学習到達度シート = 106
            クラス別定期考査状況 = 107
            小設問S_P表 = 108
            形成プリント設定 = 109
            手入力形成プリント_国語_算数 = 110
            ''' <summary>
            ''' Drill holds 111, next after 手入力形成プリント_国語_算数.
            ''' </summary>
            Drill = 111
            H教務補助簿入力 = 112
            D道徳設定 = 113
            道徳成長の記録 = 114
            通知票作成 = 115
            指導要録 = 116
            教員_評価基準の設定_クリップ指導要録 = 117
            所見用 = 118
            所見用記録ノート_学期別 = 119
            学習の記録 = 120
            総合的な学習の時間 = 121
            児童名簿 = 122
            児童情報出力 = 123
            家庭情報_一覧 = 124
            全校成績データ作成 = 125
            ''' <summary>
            ''' Holds 126.
            ''' </summary>
            MY_設定 = 126
            二次_設定_単元別設定_職員別設定1関連 = 127
            メニューNO_ひまわり先生クラウドデータ連携 = 128
            ''' <summary>成績推移シート【入学年度別】(017)</summary>
            成績推移シート_入学年度別 = 17
            ''' <summary>座席表(022)</summary>
            座席表 = 22
        End Enum
#End Region

#Region "色"
        ''' <summary>
        ''' These are set once when the module is first used. Color is a structure, so every reader
        ''' gets its own copy and cannot change the shared value.
        ''' </summary>
        Public ReadOnly Color_強調タイトルベース As Color = Color.FromArgb(255, 204, 153)
        Public ReadOnly Color_通常タイトルベース As Color = Color.FromArgb(204, 236, 255)
        Public ReadOnly Color_強調ベース_2 As Color = Color.FromArgb(255, 242, 204)
        Public ReadOnly Color_通常ベース_2 As Color = Color.FromArgb(242, 242, 242)
        Public ReadOnly Color_ヘッダ As Color = Color.FromArgb(221, 235, 247)
        ''' <summary>
        ''' 評価A, 評価B and 評価C are three separate fixed colours keyed by grade letter.
        ''' </summary>
        Public ReadOnly Color_評価A As Color = Color.FromArgb(0, 0, 255)
        Public ReadOnly Color_評価B As Color = Color.FromArgb(0, 128, 0)
        Public ReadOnly Color_評価C As Color = Color.FromArgb(255, 0, 0)
        Public ReadOnly Color_チャート_エメラルド As Color = Color.FromArgb(0, 176, 140)
        Public ReadOnly Color_チャート_オレンジ As Color = Color.FromArgb(255, 153, 0)
        Public ReadOnly Color_チャート_レッド As Color = Color.FromArgb(230, 0, 18)
        Public ReadOnly Color_学級平均 As Color = Color.FromArgb(128, 128, 128)
        Public ReadOnly Color_パワーアップ罫線 As Color = Color.FromArgb(0, 112, 192)
        Public ReadOnly Color_パワーアップ文字色 As Color = Color.FromArgb(0, 32, 96)
        ''' <summary>
        ''' The remaining fields are fixed colours that code across the program reads under these
        ''' names.
        ''' </summary>
        Public ReadOnly Color_Alternate As Color = Color.FromArgb(235, 245, 255)
        Public ReadOnly Color_転出 As Color = Color.FromArgb(191, 191, 191)
#End Region

#Region "データ移行の対象テーブル（clsDB がこの順にコピー・削除する）"
        ''' <summary>週案（TeacherId で絞る）</summary>
        Public ReadOnly C_Tables_Syuuan As String() = {}
        ''' <summary>週案の児童データ（TeacherId / JidoId で絞る）</summary>
        Public ReadOnly C_Tables_Syuuan_Jido As String() = {}
        ''' <summary>週案の全校データ（全行）</summary>
        Public ReadOnly C_Tables_Syuuan_Zenko As String() = {}
        ''' <summary>先生の設定（TeacherId で絞る。M_GAKUSYU_YOSU_SAVE/_SUBJECT_SAVE は SyoshikiMei）</summary>
        Public ReadOnly C_Tables_Sensei As String() = {
            "M_SENSEI", "M_SENSEI_FNC", "M_PRINT_DEFAULT", "M_TANGEN", "M_TANGEN_HOJO", "M_TANGEN_SYO",
            "M_TANGEN_MINI", "M_KANTEN_MINI", "M_SAIYO", "M_SAIYO_KANTEN", "M_SAIYO_MINI", "M_SENTAKU_TANGEN",
            "M_SENKA_TANTO", "M_SIDO_CSV", "M_SIDO_HYOTEI", "M_HYOKA", "M_DOTOKU_KANTEN", "M_DOTOKU_CHECKPOINT",
            "M_GAKUSYU_YOSU_SAVE", "M_GAKUSYU_YOSU_SUBJECT_SAVE", "M_SYOSIKI"}
        ''' <summary>クラスのデータ（ClassId で絞る）</summary>
        Public ReadOnly C_Tables_Class As String() = {"M_CLASS", "M_ZASEKI"}
        ''' <summary>児童のデータ（JidoId で絞る）</summary>
        Public ReadOnly C_Tables_Jido As String() = {
            "D_JIDO", "D_JIDO_INFO", "D_TOKUTEN", "D_TOKUTEN_HOJO", "D_TOKUTEN_MINI", "D_TOKUTEN_SYO",
            "D_SIDO_HYOKA", "D_SIDO_HYOTEI", "D_SIDO_TOKUGAKU", "D_SIDO_HENKAN", "D_SYUSSEKI_M", "D_SYUSSEKI_S",
            "D_HOJO_MEMO", "D_DOTOKU_HOJOBO", "D_DOTOKU_MEMO", "D_CRT", "D_GAKUTORE", "D_MIMAMORI"}
        ''' <summary>
        ''' 通知表のデータ（JidoId で絞る）。児童の絞り込みは D_JIDO_CLASS を読むので、
        ''' D_JIDO_CLASS は児童キーの表の最後（ここの末尾）に置く。
        ''' </summary>
        Public ReadOnly C_Tables_Tuchi As String() = {"D_AYUMI_HYOKA", "D_AYUMI_HYOTEI", "D_AYUMI_JIDO", "D_JIDO_CLASS"}
#End Region

    End Module

End Namespace
