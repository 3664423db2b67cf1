-- 学校事務プログラムのデータベース定義（SQLite）。
-- 「-- @DB 名前」の行から次の「-- @DB」までが、その名前のデータベースの定義。
--   CURRENT  : 先生のデータ (GL.Path.P_CURRENTDB)
--   FIX      : 固定カタログ (GL.Path.P_FixPass)
--   TEMPLATE : 学校全体のひな形 (GL.Path.P_TemplatePass、037 が P_ManagementPass へ写す)

-- @DB CURRENT
-- ==== BEGIN ComSys ====
-- システムマスタ（ComSys の SY_* が読む。画面からは変えない固定の行）
CREATE TABLE S_SUBJECT (
    SubjectCd   INTEGER NOT NULL PRIMARY KEY,   -- clsCst.教科コード
    SubjectNm   TEXT    NOT NULL,
    SubjectNmEx TEXT    NOT NULL,
    Rank        INTEGER NOT NULL,               -- 並び順
    TestFlg     INTEGER NOT NULL DEFAULT 0,     -- 1=テスト（得点入力）のある教科
    NenFrom     INTEGER NOT NULL DEFAULT 1,     -- 学ぶ学年の範囲
    NenTo       INTEGER NOT NULL DEFAULT 6
);
INSERT INTO S_SUBJECT VALUES
 (1,'国語','国語科',1,1,1,6), (2,'社会','社会科',2,1,3,6), (3,'算数','算数科',3,1,1,6), (4,'理科','理科',4,1,3,6),
 (5,'生活','生活科',5,0,1,2), (6,'音楽','音楽科',6,0,1,6), (7,'図工','図画工作科',7,0,1,6), (8,'家庭','家庭科',8,0,5,6),
 (9,'体育','体育科',9,0,1,6), (10,'外国語','外国語科',10,1,5,6), (11,'道徳','特別の教科 道徳',11,0,1,6),
 (14,'外国語活動','外国語活動',12,0,3,4), (13,'総合','総合的な学習の時間',13,0,3,6);

CREATE TABLE S_GAKI (
    Gakisei INTEGER NOT NULL,   -- 0=３学期制、1=２学期制（前・後期）、2=２学期制（１・２学期）
    Gaki    INTEGER NOT NULL,   -- 1～3、9=学年
    NmGaki  TEXT    NOT NULL,
    PRIMARY KEY (Gakisei, Gaki)
);
INSERT INTO S_GAKI VALUES
 (0,1,'1学期'), (0,2,'2学期'), (0,3,'3学期'), (0,9,'学年'),
 (1,1,'前期'), (1,2,'後期'), (1,9,'学年'),
 (2,1,'1学期'), (2,2,'2学期'), (2,9,'学年');

-- 観点：親観点は PKantenCd=CKantenCd=KantenCd（態度は CKantenCd=51）、子（領域）は KantenCd=親*10+連番・PKantenCd=親・CKantenCd=連番
CREATE TABLE S_KANTEN (
    SubjectCd   INTEGER NOT NULL,
    KantenCd    INTEGER NOT NULL,
    KantenNm    TEXT    NOT NULL,
    KantenRkNm  TEXT    NOT NULL,               -- 略称
    KantenSeiNm TEXT    NOT NULL,               -- 正式名称
    PKantenCd   INTEGER NOT NULL DEFAULT 0,
    CKantenCd   INTEGER NOT NULL DEFAULT 0,
    TaidoFlg    INTEGER NOT NULL DEFAULT 0,     -- 1=態度
    OldFlg      INTEGER NOT NULL DEFAULT 0,     -- 1=2020年度より前の観点
    TestFlg     INTEGER NOT NULL DEFAULT 0,     -- 1=テストの問題に付けられる
    SortNo      INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (SubjectCd, KantenCd)
);
-- 道徳・総合を除く教科に３観点と態度の２領域
INSERT INTO S_KANTEN SELECT S.SubjectCd, K.* FROM S_SUBJECT S, (
           SELECT 11 AS KantenCd,'知識・技能' AS KantenNm,'知技' AS KantenRkNm,'知識・技能' AS KantenSeiNm,11 AS PKantenCd,11 AS CKantenCd,0 AS TaidoFlg,0 AS OldFlg,1 AS TestFlg,10 AS SortNo
 UNION ALL SELECT 12,'思考・判断・表現','思判表','思考・判断・表現',12,12,0,0,1,20
 UNION ALL SELECT 13,'主体的に学習に取り組む態度','態度','主体的に学習に取り組む態度',13,51,1,0,0,30
 UNION ALL SELECT 131,'粘り強さ','粘り強さ','粘り強い取組を行おうとする側面',13,1,1,0,0,31
 UNION ALL SELECT 132,'自己調整','自己調整','自らの学習を調整しようとする側面',13,2,1,0,0,32
) K WHERE S.SubjectCd NOT IN (11, 13);
-- 国語の領域（知技の漢字・言葉、思判表の話聞・書・読）
INSERT INTO S_KANTEN VALUES
 (1,111,'知識・技能（漢字）','知技(漢)','知識及び技能（漢字）',11,1,0,0,1,11),
 (1,112,'知識・技能（言葉）','知技(言)','知識及び技能（言葉）',11,2,0,0,1,12),
 (1,113,'漢字の読み','漢字読','漢字の読み',11,3,0,0,1,13),
 (1,114,'漢字の書き','漢字書','漢字の書き',11,4,0,0,1,14),
 (1,121,'話すこと・聞くこと','話聞','話すこと・聞くこと',12,1,0,0,1,21),
 (1,122,'書くこと','書','書くこと',12,2,0,0,1,22),
 (1,123,'読むこと','読','読むこと',12,3,0,0,1,23);
-- 2020年度より前の４観点（国語・社会・算数・理科）
INSERT INTO S_KANTEN SELECT S.SubjectCd, K.* FROM S_SUBJECT S, (
           SELECT 1 AS KantenCd,'関心・意欲・態度' AS KantenNm,'関意態' AS KantenRkNm,'関心・意欲・態度' AS KantenSeiNm,0 AS PKantenCd,1 AS CKantenCd,1 AS TaidoFlg,1 AS OldFlg,0 AS TestFlg,1 AS SortNo
 UNION ALL SELECT 2,'思考・判断・表現','思判表','思考・判断・表現',0,2,0,1,0,2
 UNION ALL SELECT 3,'技能','技能','技能',0,3,0,1,0,3
 UNION ALL SELECT 4,'知識・理解','知理','知識・理解',0,4,0,1,0,4
) K WHERE S.SubjectCd IN (1, 2, 3, 4);
-- 国語の４観点目は言語（053 のミニテストの観点 4 は漢字 5・言葉 6 の合計）
UPDATE S_KANTEN SET KantenNm = '言語', KantenRkNm = '言語', KantenSeiNm = '言語についての知識・理解・技能' WHERE SubjectCd = 1 AND KantenCd = 4;
-- 総合の観点小（038 評価項目の一括設定・設定の読込が使う 4=知識・技能、5=思考・判断・表現、6=態度。観点の一覧には出さない）
INSERT INTO S_KANTEN VALUES
 (13,4,'知識・技能','知技','知識・技能',0,4,0,1,0,4),
 (13,5,'思考・判断・表現','思判表','思考・判断・表現',0,5,0,1,0,5),
 (13,6,'主体的に学習に取り組む態度','態度','主体的に学習に取り組む態度',0,6,1,1,0,6);
-- 国語のミニテストの言語（4）を分けた観点 5=漢字・6=言葉（053 のレーダーチャート・得点入力が名前を引き、形成プリント設定が選ばせる（FindMiniKanten）。OldFlg=2：ほかの観点の一覧には出さない）
INSERT INTO S_KANTEN VALUES
 (1,5,'漢字','漢字','漢字',0,5,0,2,0,5),
 (1,6,'言葉','言葉','言葉',0,6,0,2,0,6);

-- グラフ色：SubjectCd=0 は全教科共通、ColorKbn 0=主色（棒・マーク）、1=副色（線）。観点 99 は総合
CREATE TABLE S_GRAPH_COLOR (
    SubjectCd INTEGER NOT NULL,
    KantenCd  INTEGER NOT NULL,
    ColorKbn  INTEGER NOT NULL,
    R INTEGER NOT NULL, G INTEGER NOT NULL, B INTEGER NOT NULL,
    PRIMARY KEY (SubjectCd, KantenCd, ColorKbn)
);
INSERT INTO S_GRAPH_COLOR VALUES
 (0,11,0,79,129,189), (0,11,1,54,96,146), (0,12,0,192,80,77), (0,12,1,150,54,52),
 (0,13,0,155,187,89), (0,13,1,118,146,60), (0,99,0,128,100,162), (0,99,1,96,74,123);

-- 見守りノートのタグ（RenNo は 1～10）
CREATE TABLE S_MIMAMORI_TAG (
    RenNo   INTEGER NOT NULL PRIMARY KEY,
    TagName TEXT    NOT NULL
);
INSERT INTO S_MIMAMORI_TAG VALUES (1,'学習'), (2,'生活'), (3,'友人関係'), (4,'健康'), (5,'家庭');

-- 専科クラスの初期名称（ClassKbn は clsCst.クラス区分。画面は組名に「組」を付けて出すので名称に「組」を付けず、普通の学級の組 1～ と重ならない A～H）
CREATE TABLE S_CLASS_SENKA (
    ClassKbn INTEGER NOT NULL,
    RenNo    INTEGER NOT NULL,
    ClassNm  TEXT    NOT NULL,
    PRIMARY KEY (ClassKbn, RenNo)
);
INSERT INTO S_CLASS_SENKA VALUES (3,1,'A'), (3,2,'B'), (3,3,'C'), (3,4,'D'), (3,5,'E'), (3,6,'F'), (3,7,'G'), (3,8,'H');

-- ミニテストの準拠教科書（99=共通）と種類
CREATE TABLE S_JUNKYO (
    JunkyoCd TEXT NOT NULL PRIMARY KEY,
    JunkyoNm TEXT NOT NULL
);
INSERT INTO S_JUNKYO VALUES ('01','東京書籍'), ('02','光村図書'), ('99','共通');
CREATE TABLE S_MINI (
    SyuruiCd INTEGER NOT NULL PRIMARY KEY,
    SyuruiNm TEXT    NOT NULL
);
INSERT INTO S_MINI VALUES (1,'漢字ミニテスト'), (2,'計算ミニテスト');

-- 管理者パスワード（GL.clsGlobal.G_AdminPassword へ Menu が読む。行はひな形 StarterData）
CREATE TABLE S_ADMIN (
    AdminPassword TEXT NOT NULL
);
-- ==== END ComSys ====
-- ==== BEGIN ComTeacher ====
-- 先生の情報（1 人 1 行）
CREATE TABLE IF NOT EXISTS M_SENSEI (
    TeacherId TEXT NOT NULL,
    TeacherNm TEXT,
    TeacherKbn INTEGER,
    Icon TEXT,
    Password TEXT,
    Gakisei INTEGER,
    Gako TEXT,
    GakoAdr TEXT,
    GakoTel TEXT,
    KochoNm TEXT,
    Tannin TEXT,
    TanninTel TEXT,
    SotsugyoDate TEXT,
    ShohonDate TEXT,
    F1 TEXT,
    F2 TEXT,
    F3 TEXT,
    T1 TEXT,
    T2 TEXT,
    T3 TEXT,
    PRIMARY KEY (TeacherId)
);
-- 画面ごとの印刷設定（Title = フォーム名、S01～S20 = 設定値）
CREATE TABLE IF NOT EXISTS M_PRINT_DEFAULT (
    TeacherId TEXT NOT NULL,
    Title TEXT NOT NULL,
    S01 TEXT,
    S02 TEXT,
    S03 TEXT,
    S04 TEXT,
    S05 TEXT,
    S06 TEXT,
    S07 TEXT,
    S08 TEXT,
    S09 TEXT,
    S10 TEXT,
    S11 TEXT,
    S12 TEXT,
    S13 TEXT,
    S14 TEXT,
    S15 TEXT,
    S16 TEXT,
    S17 TEXT,
    S18 TEXT,
    S19 TEXT,
    S20 TEXT,
    PRIMARY KEY (TeacherId, Title)
);
-- 先生・学年ごとの機能設定（評価記号、チャート表示など）
CREATE TABLE IF NOT EXISTS M_SENSEI_FNC (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    AHyoji TEXT,
    BHyoji TEXT,
    CHyoji TEXT,
    HojoHyokaFlg INTEGER,
    Crt1Flg INTEGER,
    Crt2Flg INTEGER,
    Crt3Flg INTEGER,
    Crt4Flg INTEGER,
    Syuseki INTEGER,
    PRIMARY KEY (TeacherId, Nen)
);
-- 専科の担当教科
CREATE TABLE IF NOT EXISTS M_SENKA_TANTO (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    PRIMARY KEY (TeacherId, Nen, SubjectCd)
);
-- 単元
CREATE TABLE IF NOT EXISTS M_TANGEN (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    TangenNm TEXT,
    TangenKbn INTEGER,
    JisakuFlg INTEGER,
    Status INTEGER,
    HyojiFlg INTEGER,
    Nerai TEXT,
    Gengo INTEGER,
    BaseHaitenGoukei INTEGER,
    Sort INTEGER,
    PRIMARY KEY (TeacherId, Nen, Gaki, SubjectCd, TangenCd)
);
-- 単元の観点と配点
CREATE TABLE IF NOT EXISTS M_TANGEN_KANTEN (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    Nyujun INTEGER NOT NULL,
    KantenCd INTEGER,
    Haiten INTEGER,
    HaitenEx REAL,
    PRIMARY KEY (TeacherId, Nen, Gaki, SubjectCd, TangenCd, Nyujun)
);
-- 単元の補助簿項目
CREATE TABLE IF NOT EXISTS M_TANGEN_HOJO (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    KantenCd INTEGER NOT NULL,
    RenNo INTEGER NOT NULL,
    Komoku TEXT,
    Sort INTEGER,
    Gengo INTEGER,
    UseTest INTEGER,
    PRIMARY KEY (TeacherId, Nen, SubjectCd, TangenCd, RenNo)
);
-- 学期・教科ごとの採用（入力方法、満点、評価基準）
CREATE TABLE IF NOT EXISTS M_SAIYO (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    NyuryokuKbn INTEGER,
    Manten INTEGER,
    KanA INTEGER,
    KanB INTEGER,
    KanC INTEGER,
    TestCd INTEGER,
    HojoboGengo INTEGER,
    Omomi REAL,
    POmomiFlg INTEGER,
    POmomiRitsu REAL,
    PHanFlg INTEGER,
    VOmomiFlg INTEGER,
    VHanFlg INTEGER,
    IchiritsuFlg INTEGER,
    PRIMARY KEY (TeacherId, Nen, Gaki, SubjectCd)
);
-- 学期・教科・観点ごとの採用（評価基準の率、重み）
CREATE TABLE IF NOT EXISTS M_SAIYO_KANTEN (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TestKbn INTEGER NOT NULL,
    KantenCd INTEGER NOT NULL,
    RitsuA REAL,
    RitsuB REAL,
    TestOmomi REAL,
    HojoOmomi REAL,
    PRIMARY KEY (TeacherId, Nen, Gaki, SubjectCd, TestKbn, KantenCd)
);
-- ミニテストの単元
CREATE TABLE IF NOT EXISTS M_TANGEN_MINI (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER,
    MiniKbn INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    TangenNm TEXT,
    Sort INTEGER,
    Gengo INTEGER,
    PRIMARY KEY (TeacherId, Nen, MiniKbn, SubjectCd, TangenCd)
);
-- ミニテストの単元の観点と配点
CREATE TABLE IF NOT EXISTS M_KANTEN_MINI (
    TeacherId TEXT NOT NULL,
    MiniKbn INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    Nyujun INTEGER,
    KantenCd INTEGER NOT NULL,
    Haiten INTEGER,
    PRIMARY KEY (TeacherId, MiniKbn, TangenCd, KantenCd)
);
-- ミニテストの採用（成績への反映）
CREATE TABLE IF NOT EXISTS M_SAIYO_MINI (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    MiniKbn INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    SyuruiCd INTEGER,
    JunkyoCd TEXT,
    HaneiFlg INTEGER,
    HaneiRitsu REAL,
    PerA REAL,
    PerB REAL,
    PRIMARY KEY (TeacherId, Nen, Gaki, MiniKbn, SubjectCd)
);
-- 学年末に使う単元の選択
CREATE TABLE IF NOT EXISTS M_SENTAKU_TANGEN (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    SelectFlg INTEGER,
    PRIMARY KEY (TeacherId, Nen, SubjectCd, TangenCd)
);
-- 自作単元の小節（大節・中節・小節、観点、配点）
CREATE TABLE IF NOT EXISTS M_TANGEN_SYO (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    RenNo INTEGER NOT NULL,
    Daisetsu TEXT,
    Cyusetsu TEXT,
    Syosetsu TEXT,
    KantenCd INTEGER,
    Haiten INTEGER,
    PRIMARY KEY (TeacherId, Nen, Gaki, SubjectCd, TangenCd, RenNo)
);
-- 指導要録CSVの列の設定
CREATE TABLE IF NOT EXISTS M_SIDO_CSV (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    CsvId INTEGER NOT NULL,
    Retsu INTEGER,
    SeisikiNm TEXT,
    HenshuNm TEXT,
    CsvKakidasi INTEGER,
    HoryuFlg INTEGER,
    Nendo INTEGER,
    PRIMARY KEY (TeacherId, Nen, CsvId)
);
-- 指導要録の評定の設定（自動設定するか）
CREATE TABLE IF NOT EXISTS M_SIDO_HYOTEI (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    AutoFlg INTEGER,
    PRIMARY KEY (TeacherId, Nen, Gaki, SubjectCd)
);
-- 観点ごとの評価の文言
CREATE TABLE IF NOT EXISTS M_HYOKA (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    KantenCd INTEGER NOT NULL,
    HyokaKanten TEXT,
    PRIMARY KEY (TeacherId, Nen, SubjectCd, KantenCd)
);
-- 道徳の教材
CREATE TABLE IF NOT EXISTS M_DOTOKU_TANGEN (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    KyozaiCd INTEGER NOT NULL,
    KyozaiNm TEXT,
    NaiyoNm TEXT,
    ShitenNm TEXT,
    Nerai TEXT,
    JisakuFlg INTEGER,
    HoryuFlg INTEGER,
    PRIMARY KEY (TeacherId, Nen, Gaki, KyozaiCd)
);
-- 道徳の評価の観点
CREATE TABLE IF NOT EXISTS M_DOTOKU_KANTEN (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    RenNo INTEGER NOT NULL,
    KantenNm TEXT,
    PRIMARY KEY (TeacherId, Nen, RenNo)
);
-- 道徳のチェックポイント
CREATE TABLE IF NOT EXISTS M_DOTOKU_CHECKPOINT (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    RenNo INTEGER NOT NULL,
    KeitouNo INTEGER,
    CPNm TEXT,
    PRIMARY KEY (TeacherId, Nen, RenNo)
);
-- 道徳の教材・観点ごとのねらい
CREATE TABLE IF NOT EXISTS M_DOTOKU_KANTEN_NERAI (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    KyozaiCd TEXT NOT NULL,
    RenNo INTEGER NOT NULL,
    Nerai TEXT,
    PRIMARY KEY (TeacherId, Nen, KyozaiCd, RenNo)
);
-- 学力トレーニングの単元の入力状況
CREATE TABLE IF NOT EXISTS M_SYOSETSU_GAKUTORE (
    TeacherId TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd TEXT NOT NULL,
    Status INTEGER,
    PRIMARY KEY (TeacherId, Nen, SubjectCd, TangenCd)
);
-- 通知表の学習の様子の項目（SyoshikiMei = 書式名）
CREATE TABLE IF NOT EXISTS M_GAKUSYU_YOSU_SAVE (
    SyoshikiMei TEXT NOT NULL,
    Nen INTEGER NOT NULL,
    Gaki INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    KantenCd INTEGER NOT NULL,
    SubjectNm TEXT,
    SubjectNmRenkei TEXT,
    KantenNm TEXT,
    Komoku TEXT,
    KyokaSort INTEGER,
    KantenSort INTEGER,
    HyojiFlg INTEGER,
    KantenFlg INTEGER,
    PRIMARY KEY (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd)
);
-- 先生が選んだ通知表の書式（SyoshikiMei = レイアウト Xml の名前、DelFlg = 1 は書式なし）
CREATE TABLE IF NOT EXISTS M_SYOSIKI (
    TeacherId TEXT NOT NULL,
    SyoshikiMei TEXT,
    DelFlg INTEGER,
    PRIMARY KEY (TeacherId)
);
-- ==== END ComTeacher ====
-- ==== BEGIN ComClass ====
CREATE TABLE IF NOT EXISTS M_CLASS (
    ClassId TEXT,
    TeacherId TEXT,
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    ClassKbn INTEGER,
    ClassNo INTEGER,
    SubjectCd INTEGER,
    Biko TEXT,
    DelFlg INTEGER,
    PRIMARY KEY (ClassId)
);
CREATE TABLE IF NOT EXISTS D_JIDO_INFO (
    JidoId TEXT,
    Gaki INTEGER,
    Syoken TEXT,
    DotokuSyoken TEXT,
    Study TEXT,
    Life TEXT,
    Koudou1 TEXT,
    Koudou2 TEXT,
    Koudou3 TEXT,
    Koudou4 TEXT,
    Koudou5 TEXT,
    Koudou6 TEXT,
    Koudou7 TEXT,
    Koudou8 TEXT,
    Koudou9 TEXT,
    Koudou10 TEXT,
    Koudoubiko TEXT,
    Biko TEXT,
    Gkatsu TEXT,
    GkatsuM TEXT,
    Jkatsu TEXT,
    JkatsuM TEXT,
    Ckatsu TEXT,
    CkatsuM TEXT,
    Gyoji TEXT,
    GyojiM TEXT,
    GKatsudo TEXT,
    GKanten TEXT,
    GHyouka TEXT,
    GSyoken TEXT,
    SGnaiyo TEXT,
    SKanten TEXT,
    SHyouka TEXT,
    TSyoken TEXT,
    Jnichi INTEGER,
    TeiKib INTEGER,
    YouSyuseki INTEGER,
    Kesseki INTEGER,
    Syuseki INTEGER,
    PRIMARY KEY (JidoId, Gaki)
);
CREATE TABLE IF NOT EXISTS D_TOKUTEN (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    TangenCd TEXT,
    Status INTEGER,
    Nyujun INTEGER,
    KantenCd INTEGER,
    Tokuten INTEGER,
    Ketsu INTEGER,
    PRIMARY KEY (JidoId, Gaki, SubjectCd, TangenCd, Status, Nyujun, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_TOKUTEN_HOJO (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    TangenCd TEXT,
    RenNo INTEGER,
    KantenCd INTEGER,
    PKantenCd INTEGER,
    CKantenCd INTEGER,
    Tokuten INTEGER,
    Hyoka TEXT,
    PRIMARY KEY (JidoId, Gaki, SubjectCd, TangenCd, RenNo)
);
CREATE TABLE IF NOT EXISTS D_TOKUTEN_MINI (
    JidoId TEXT,
    Gaki INTEGER,
    MiniKbn INTEGER,
    SubjectCd INTEGER,
    TangenCd TEXT,
    KantenCd INTEGER,
    Tokuten INTEGER,
    Ketsu INTEGER,
    PRIMARY KEY (JidoId, Gaki, MiniKbn, SubjectCd, TangenCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_TOKUTEN_SYO (
    JidoId TEXT,
    TGKbn INTEGER,
    SubjectCd INTEGER,
    TangenCd TEXT,
    RenNo INTEGER,
    PKantenCd INTEGER,
    CKantenCd INTEGER,
    NyuJun INTEGER,
    Tokuten INTEGER,
    Ketsu INTEGER,
    Hyoka TEXT,
    PRIMARY KEY (JidoId, TGKbn, SubjectCd, TangenCd, RenNo)
);
CREATE TABLE IF NOT EXISTS D_AYUMI_JIDO (
    JidoId TEXT,
    Gaki INTEGER,
    Syoken TEXT,
    DotokuSyoken TEXT,
    GSyoken TEXT,
    KoryuSyoken TEXT,
    Sougou TEXT,
    SKanten TEXT,
    SHyouka TEXT,
    Language TEXT,
    LKanten TEXT,
    LHyouka TEXT,
    LSyoken TEXT,
    Yobi1 TEXT,
    Yobi2 TEXT,
    Yobi3 TEXT,
    Yobi4 TEXT,
    Yobi5 TEXT,
    Yobi6 TEXT,
    Yobi7 TEXT,
    Yobi8 TEXT,
    Yobi9 TEXT,
    Yobi10 TEXT,
    PRIMARY KEY (JidoId, Gaki)
);
CREATE TABLE IF NOT EXISTS D_AYUMI_HYOKA (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    Hyoka TEXT,
    KakuteiFlg INTEGER,
    PRIMARY KEY (JidoId, Gaki, SubjectCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_AYUMI_HYOTEI (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    Hyotei INTEGER,
    KakuteiFlg INTEGER,
    PRIMARY KEY (JidoId, Gaki, SubjectCd)
);
CREATE TABLE IF NOT EXISTS D_AYUMI_SEIKATSU (
    JidoId TEXT,
    Gaki INTEGER,
    RenNo INTEGER,
    Hyoka TEXT,
    PRIMARY KEY (JidoId, Gaki, RenNo)
);
CREATE TABLE IF NOT EXISTS D_AYUMI_TOKUGAKU (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    Komoku TEXT,
    Hyoka TEXT,
    PRIMARY KEY (JidoId, Gaki, SubjectCd)
);
CREATE TABLE IF NOT EXISTS D_SIDO_HYOKA (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    Hyoka TEXT,
    PRIMARY KEY (JidoId, Gaki, SubjectCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_SIDO_HYOTEI (
    JidoId TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    Hyotei INTEGER,
    PRIMARY KEY (JidoId, Gaki, SubjectCd)
);
CREATE TABLE IF NOT EXISTS D_SIDO_TOKUGAKU (
    JidoId TEXT,
    Hyoka TEXT,
    Hyoka1 TEXT,
    Hyoka2 TEXT,
    Hyoka3 TEXT,
    Hyoka4 TEXT,
    Hyoka5 TEXT,
    Hyoka6 TEXT,
    Hyoka7 TEXT,
    Hyoka8 TEXT,
    PRIMARY KEY (JidoId)
);
CREATE TABLE IF NOT EXISTS D_DOTOKU_HOJOBO (
    JidoId TEXT,
    Gaki INTEGER,
    KyozaiCd TEXT,
    RenNo INTEGER,
    CheckPoint TEXT,
    Jyugyobi TEXT,
    PRIMARY KEY (JidoId, Gaki, KyozaiCd, RenNo)
);
CREATE TABLE IF NOT EXISTS D_DOTOKU_MEMO (
    JidoId TEXT,
    KyozaiCd TEXT,
    Memo TEXT,
    Jyugyobi TEXT,
    PRIMARY KEY (JidoId, KyozaiCd)
);
CREATE TABLE IF NOT EXISTS D_GAKUTORE (
    JidoId TEXT,
    SubjectCd INTEGER,
    TangenCd TEXT,
    Status INTEGER,
    Syosetsu INTEGER,
    TokutenA INTEGER,
    TokutenB INTEGER,
    Goukei INTEGER,
    Totatsu INTEGER,
    Ketsu INTEGER,
    PRIMARY KEY (JidoId, SubjectCd, TangenCd, Status, Syosetsu)
);
CREATE TABLE IF NOT EXISTS D_CRT (
    JidoId TEXT,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    Tokuten INTEGER,
    Ketsu INTEGER,
    Hyoka TEXT,
    PRIMARY KEY (JidoId, SubjectCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_HOJO_MEMO (
    JidoId TEXT,
    SubjectCd INTEGER,
    TangenCd TEXT,
    Memo TEXT,
    PRIMARY KEY (JidoId, SubjectCd, TangenCd)
);
CREATE TABLE IF NOT EXISTS D_SYUSSEKI_M (
    JidoId TEXT,
    Gaki INTEGER,
    Month INTEGER,
    Jnichi INTEGER,
    Teishi INTEGER,
    Kibiki INTEGER,
    Byouki INTEGER,
    Jiko INTEGER,
    Chikoku INTEGER,
    Soutai INTEGER,
    PRIMARY KEY (JidoId, Gaki, Month)
);
CREATE TABLE IF NOT EXISTS D_SYUSSEKI_S (
    JidoId TEXT,
    Gaki INTEGER,
    Jnichi INTEGER,
    Teishi INTEGER,
    Kibiki INTEGER,
    Byouki INTEGER,
    Jiko INTEGER,
    Chikoku INTEGER,
    Soutai INTEGER,
    PRIMARY KEY (JidoId, Gaki)
);
CREATE TABLE IF NOT EXISTS M_ZASEKI (
    ClassId TEXT,
    TukueYoko INTEGER,
    TukueTate INTEGER,
    Haiti INTEGER,
    KyoTak INTEGER,
    KyotakuIti INTEGER,
    PRIMARY KEY (ClassId)
);
CREATE TABLE IF NOT EXISTS D_MIMAMORI (
    TokoNo INTEGER,
    JidoId TEXT,
    TeacherNm TEXT,
    Icon TEXT,
    Comment TEXT,
    TokoNen INTEGER,
    TokoTuki INTEGER,
    TokoHi INTEGER,
    TagFlag TEXT,
    ImagePath TEXT,
    PRIMARY KEY (TokoNo)
);
CREATE TABLE IF NOT EXISTS D_JIDO (
    JidoId TEXT,
    Nendo INTEGER,
    ClassId TEXT,
    Name TEXT,
    FName TEXT,
    Sex INTEGER,
    ManagementNo TEXT,
    Seinen INTEGER,
    Seituki INTEGER,
    Seihi INTEGER,
    TenFlg INTEGER,
    Tennen INTEGER,
    Tentuki INTEGER,
    Tenhi INTEGER,
    Hogo TEXT,
    Kankei TEXT,
    Yubin TEXT,
    Adre TEXT,
    Tel TEXT,
    Fax TEXT,
    Telkin1 TEXT,
    Telkin2 TEXT,
    Renraku TEXT,
    Renrakumo INTEGER,
    Family1 TEXT,
    FKankei1 TEXT,
    Family2 TEXT,
    FKankei2 TEXT,
    Family3 TEXT,
    FKankei3 TEXT,
    Family4 TEXT,
    FKankei4 TEXT,
    Family5 TEXT,
    FKankei5 TEXT,
    FMemo TEXT,
    ImagePass TEXT,
    TKanten TEXT,
    PRIMARY KEY (JidoId)
);
CREATE TABLE IF NOT EXISTS D_JIDO_CLASS (
    JidoId TEXT,
    ClassIdJido TEXT,
    MeiboNo INTEGER,
    SyusekiNo INTEGER,
    ZasekiIti INTEGER,
    PRIMARY KEY (JidoId, ClassIdJido)
);
-- ==== END ComClass ====
-- ==== BEGIN StarterData ====
-- 最初の学年度のひな形：先生ひとり（4年1組の担任）と児童５人。どれも画面から書き換える
INSERT INTO S_ADMIN (AdminPassword) VALUES ('admin');
INSERT INTO M_SENSEI (TeacherId, TeacherNm, TeacherKbn, Password, Gakisei, Gako, Tannin)
 VALUES ('T0001', '山田 花子', 1, '', 0, 'ひまわり小学校', '山田 花子');
INSERT INTO M_SYOSIKI (TeacherId, SyoshikiMei, DelFlg) VALUES ('T0001', '標準', 0);
INSERT INTO M_SENSEI_FNC (TeacherId, Nen, AHyoji, BHyoji, CHyoji, HojoHyokaFlg, Crt1Flg, Crt2Flg, Crt3Flg, Crt4Flg, Syuseki)
 VALUES ('T0001', 4, 'A', 'B', 'C', 0, 1, 1, 1, 1, 0);
INSERT INTO M_CLASS (ClassId, TeacherId, Nendo, Nen, Kumi, ClassKbn, ClassNo, SubjectCd, Biko)
 VALUES ('C2026040101', 'T0001', 2026, 4, '1', 1, 1, 0, '');
INSERT INTO D_JIDO (JidoId, Nendo, ClassId, Name, FName, Sex, TenFlg) VALUES
 ('J2026000001', 2026, 'C2026040101', '青木 一郎', 'あおき いちろう', 1, 0),
 ('J2026000002', 2026, 'C2026040101', '井上 さくら', 'いのうえ さくら', 2, 0),
 ('J2026000003', 2026, 'C2026040101', '上田 健太', 'うえだ けんた', 1, 0),
 ('J2026000004', 2026, 'C2026040101', '江藤 美咲', 'えとう みさき', 2, 0),
 ('J2026000005', 2026, 'C2026040101', '小野 翔', 'おの しょう', 1, 0);
INSERT INTO D_JIDO_CLASS (JidoId, ClassIdJido, MeiboNo, SyusekiNo, ZasekiIti)
 SELECT JidoId, ClassId, CAST(SUBSTR(JidoId, 6) AS INTEGER), CAST(SUBSTR(JidoId, 6) AS INTEGER), CAST(SUBSTR(JidoId, 6) AS INTEGER) FROM D_JIDO;
-- 先生の単元（算数 4年 1学期）と採用
INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES
 ('T0001',4,1,3,'4030101','大きな数',0,0,0,1,'',0,100,1),
 ('T0001',4,1,3,'4030102','折れ線グラフ',0,0,0,1,'',0,100,2);
INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES
 ('T0001',4,1,3,'4030101',1,11,50,50),('T0001',4,1,3,'4030101',2,12,50,50),
 ('T0001',4,1,3,'4030102',1,11,60,60),('T0001',4,1,3,'4030102',2,12,40,40);
INSERT INTO M_TANGEN_HOJO (TeacherId,Nen,SubjectCd,TangenCd,KantenCd,RenNo,Komoku,Sort,Gengo,UseTest) VALUES
 ('T0001',4,3,'4030101',13,1,'主体的に学習に取り組む態度',1,0,1);
INSERT INTO M_SAIYO VALUES ('T0001',4,1,3,0,10,10,6,3,0,0,1.0,0,0.0,0,0,0,0);
-- ==== END StarterData ====

-- @DB FIX
-- ==== BEGIN ComTangen ====
-- 固定カタログ（ComTangen の FX_* が読む。年度によらず同じ）。TangenCd は 学年+教科2桁+学期+連番2桁
CREATE TABLE FX_TANGEN (
    TangenCd  TEXT    NOT NULL PRIMARY KEY,
    Nen       INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    Gaki      INTEGER NOT NULL,
    TangenNm  TEXT    NOT NULL,
    TaidoFlg  INTEGER NOT NULL DEFAULT 1,   -- 1=態度の観点を持つ
    Nerai     TEXT    NOT NULL DEFAULT ''   -- 単元のねらい
);
INSERT INTO FX_TANGEN VALUES
 ('4010101',4,1,1,'白いぼうし',1,'登場人物の気持ちの変化を、場面の移り変わりと結び付けて読む。'),
 ('4010102',4,1,1,'漢字の広場１',0,'３年生で習った漢字を使って文を書く。'),
 ('4030101',4,3,1,'大きな数',1,'億・兆の単位を知り、大きな数の表し方や仕組みを理解する。'),
 ('4030102',4,3,1,'折れ線グラフ',1,'変わり方を折れ線グラフに表し、特徴を読み取る。');

-- 単元テストの小設問（SimenCd は採点用紙の紙面コード、SimenRenNo は紙面内の番号）
CREATE TABLE FX_SYOSETSUMON (
    TangenCd   TEXT    NOT NULL,
    RenNo      INTEGER NOT NULL,
    SimenCd    TEXT    NOT NULL DEFAULT '',
    SimenRenNo INTEGER NOT NULL DEFAULT 0,
    Daisetsu   TEXT    NOT NULL DEFAULT '',
    Cyusetsu   TEXT    NOT NULL DEFAULT '',
    Syosetsu   TEXT    NOT NULL DEFAULT '',
    KantenCd   INTEGER NOT NULL,
    PKantenCd  INTEGER NOT NULL DEFAULT 0,
    CKantenCd  INTEGER NOT NULL DEFAULT 0,
    Haiten     INTEGER NOT NULL,
    NyuJun     INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (TangenCd, RenNo)
);
INSERT INTO FX_SYOSETSUMON VALUES
 ('4010101',1,'K401A',1,'１','(1)','場面の様子',111,11,1,20,1),
 ('4010101',2,'K401A',2,'１','(2)','言葉の意味',112,11,2,20,2),
 ('4010101',3,'K401A',3,'２','(1)','登場人物の気持ち',123,12,3,30,3),
 ('4010101',4,'K401A',4,'２','(2)','考えを書く',122,12,2,30,4),
 ('4030101',1,'S401A',1,'１','(1)','大きな数の読み方',11,0,11,50,1),
 ('4030101',2,'S401A',2,'２','(1)','数の仕組みを説明する',12,0,12,50,2),
 ('4030102',1,'S402A',1,'１','(1)','グラフの読み取り',11,0,11,50,1),
 ('4030102',2,'S402A',2,'２','(1)','変わり方を説明する',12,0,12,50,2);

-- 学力トレーニング：学年・教科ごとの単元と小設問
CREATE TABLE FX_TANGEN_GAKUTORE (
    Nen       INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    TangenCd  TEXT    NOT NULL,
    TangenNm  TEXT    NOT NULL,
    PRIMARY KEY (Nen, SubjectCd)
);
INSERT INTO FX_TANGEN_GAKUTORE VALUES
 (4,1,'G4010','国語 学力トレーニング'), (4,2,'G4020','社会 学力トレーニング'),
 (4,3,'G4030','算数 学力トレーニング'), (4,4,'G4040','理科 学力トレーニング');
CREATE TABLE FX_SYOSETSUMON_GAKUTORE (
    TangenCd TEXT    NOT NULL,
    RenNo    INTEGER NOT NULL,
    Syosetsu TEXT    NOT NULL DEFAULT '',
    KantenCd INTEGER NOT NULL,
    Haiten   INTEGER NOT NULL,
    PRIMARY KEY (TangenCd, RenNo)
);
INSERT INTO FX_SYOSETSUMON_GAKUTORE
 SELECT TangenCd, 1, '知識・技能の問題', 11, 60 FROM FX_TANGEN_GAKUTORE
 UNION ALL SELECT TangenCd, 2, '思考・判断・表現の問題', 12, 40 FROM FX_TANGEN_GAKUTORE;

-- ミニテスト（SchoolKbn 1=小学校、SyuruiCd は S_MINI、JunkyoCd は S_JUNKYO。観点はレーダーチャートの 1～3、国語の言語は 5 漢字・6 言葉）
CREATE TABLE FX_MINI_TANGEN (
    SchoolKbn INTEGER NOT NULL,
    Nen       INTEGER NOT NULL,
    Gaki      INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    SyuruiCd  INTEGER NOT NULL,
    JunkyoCd  TEXT    NOT NULL,
    TangenCd  TEXT    NOT NULL PRIMARY KEY,
    TangenNm  TEXT    NOT NULL,
    MiniKbn   INTEGER NOT NULL DEFAULT 1
);
INSERT INTO FX_MINI_TANGEN VALUES
 (1,4,1,1,1,'01','M4010101','漢字ミニテスト１',1), (1,4,1,1,1,'01','M4010102','漢字ミニテスト２',1),
 (1,4,2,1,1,'01','M4010201','漢字ミニテスト３',1),
 (1,4,1,3,2,'01','M4030101','計算ミニテスト１',1), (1,4,2,3,2,'01','M4030201','計算ミニテスト２',1);
CREATE TABLE FX_MINI_KANTEN (
    TangenCd TEXT    NOT NULL,
    Nyujun   INTEGER NOT NULL,
    KantenCd INTEGER NOT NULL,
    Haiten   INTEGER NOT NULL,
    PRIMARY KEY (TangenCd, Nyujun)
);
INSERT INTO FX_MINI_KANTEN
 SELECT TangenCd, 1, 5, 10 FROM FX_MINI_TANGEN WHERE SyuruiCd = 1
 UNION ALL SELECT TangenCd, 2, 6, 10 FROM FX_MINI_TANGEN WHERE SyuruiCd = 1
 UNION ALL SELECT TangenCd, 1, 3, 20 FROM FX_MINI_TANGEN WHERE SyuruiCd = 2;

-- 評価規準の文（学年・教科・観点）
CREATE TABLE FX_HYOKA (
    Nen       INTEGER NOT NULL,
    SubjectCd INTEGER NOT NULL,
    KantenCd  INTEGER NOT NULL,
    KantenNm  TEXT    NOT NULL,
    PRIMARY KEY (Nen, SubjectCd, KantenCd)
);
INSERT INTO FX_HYOKA VALUES
 (4,1,11,'言葉の特徴や使い方、漢字について理解し使っている。'),
 (4,1,12,'話す・聞く、書く、読むことにおいて、考えを広げたりまとめたりしている。'),
 (4,1,13,'進んで言葉を使い、学習の見通しをもって取り組もうとしている。'),
 (4,3,11,'数量や図形についての基礎的な概念や性質を理解し、計算したり表したりしている。'),
 (4,3,12,'数学的な見方・考え方を働かせ、筋道を立てて考え表現している。'),
 (4,3,13,'数学的に表現・処理したことを振り返り、生活や学習に活用しようとしている。');

-- 道徳：内容項目の系統、系統ごとのグラフ色、チェックポイントの初期値、評価の観点
CREATE TABLE FX_DOTOKU_KEITOU (
    KeitouNo INTEGER NOT NULL PRIMARY KEY,
    KeitouNm TEXT    NOT NULL
);
INSERT INTO FX_DOTOKU_KEITOU VALUES
 (1,'Ａ 主として自分自身に関すること'), (2,'Ｂ 主として人との関わりに関すること'),
 (3,'Ｃ 主として集団や社会との関わりに関すること'), (4,'Ｄ 主として生命や自然、崇高なものとの関わりに関すること');
CREATE TABLE FX_DOTOKU_KEITOU_COLOR (
    KeitouNo INTEGER NOT NULL,
    SortNo   INTEGER NOT NULL,
    R INTEGER NOT NULL, G INTEGER NOT NULL, B INTEGER NOT NULL,
    PRIMARY KEY (KeitouNo, SortNo)
);
INSERT INTO FX_DOTOKU_KEITOU_COLOR VALUES
 (1,1,231,76,60), (1,2,241,148,138), (1,3,192,57,43),
 (2,1,52,152,219), (2,2,133,193,233), (2,3,41,128,185),
 (3,1,46,204,113), (3,2,130,224,170), (3,3,39,174,96),
 (4,1,241,196,15), (4,2,247,220,111), (4,3,212,172,13);
CREATE TABLE FX_DOTOKU_CHECKPOINT (
    RenNo    INTEGER NOT NULL PRIMARY KEY,
    CPNm     TEXT    NOT NULL,
    KeitouNo INTEGER NOT NULL
);
INSERT INTO FX_DOTOKU_CHECKPOINT VALUES
 (1,'自分のよさに気付く',1), (2,'相手の気持ちを考える',2), (3,'きまりを守る',3), (4,'命を大切にする',4);
CREATE TABLE FX_DOTOKU_KANTEN (
    KantenCd INTEGER NOT NULL PRIMARY KEY,
    KantenNm TEXT    NOT NULL
);
INSERT INTO FX_DOTOKU_KANTEN VALUES (1,'多面的・多角的な見方への発展'), (2,'道徳的価値の理解を自分自身との関わりの中で深める');
-- ==== END ComTangen ====

-- @DB TEMPLATE
-- ==== BEGIN ComZenkou ====
CREATE TABLE IF NOT EXISTS M_CLASS (
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    ClassId TEXT,
    GakiSei INTEGER,
    PRIMARY KEY (Nendo, Nen, Kumi)
);
CREATE TABLE IF NOT EXISTS D_JIDO (
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    MeiboNo INTEGER,
    ManagementNo TEXT,
    Name TEXT,
    FName TEXT,
    Sex INTEGER,
    Syuseki INTEGER,
    PRIMARY KEY (Nendo, Nen, ManagementNo)
);
CREATE TABLE IF NOT EXISTS D_MANAGEMENT (
    ManagementNo TEXT,
    Seinen INTEGER,
    Seituki INTEGER,
    Seihi INTEGER,
    Tennen INTEGER,
    Tentuki INTEGER,
    Tenhi INTEGER,
    Hogo TEXT,
    Kankei TEXT,
    Yubin TEXT,
    Adre TEXT,
    Tel TEXT,
    Fax TEXT,
    Telkin1 TEXT,
    Telkin2 TEXT,
    Renraku TEXT,
    Family1 TEXT,
    FKankei1 TEXT,
    Family2 TEXT,
    FKankei2 TEXT,
    Family3 TEXT,
    FKankei3 TEXT,
    Family4 TEXT,
    FKankei4 TEXT,
    Family5 TEXT,
    FKankei5 TEXT,
    FMemo TEXT,
    RenkeiNo TEXT,
    PRIMARY KEY (ManagementNo)
);
CREATE TABLE IF NOT EXISTS D_JIDO_SEISEKI (
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    MeiboNo INTEGER,
    ManagementNo TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    PKantenCd INTEGER,
    CKantenCd INTEGER,
    Tokuten INTEGER,
    Haiten INTEGER,
    Totatsu REAL,
    PRIMARY KEY (Nendo, ManagementNo, Gaki, SubjectCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_NEN_SEISEKI (
    Nendo INTEGER,
    Nen INTEGER,
    Gaki INTEGER,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    Totatsu REAL,
    Ninzu INTEGER,
    PRIMARY KEY (Nendo, Nen, Gaki, SubjectCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_CLASS_TANGEN (
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    TangenCd TEXT,
    TangenNm TEXT,
    Totatsu REAL,
    PRIMARY KEY (Nendo, Nen, Kumi, Gaki, SubjectCd, TangenCd)
);
CREATE TABLE IF NOT EXISTS D_CLASS_KANTEN (
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    Totatsu REAL,
    Ninzu INTEGER,
    PRIMARY KEY (Nendo, Nen, Kumi, Gaki, SubjectCd, KantenCd)
);
CREATE TABLE IF NOT EXISTS D_CLASS_SEISEKI (
    Nendo INTEGER,
    Nen INTEGER,
    Kumi TEXT,
    Gaki INTEGER,
    SubjectCd INTEGER,
    KantenCd INTEGER,
    CntA INTEGER,
    CntB INTEGER,
    CntC INTEGER,
    Totatsu REAL,
    PRIMARY KEY (Nendo, Nen, Kumi, Gaki, SubjectCd, KantenCd)
);
-- ==== END ComZenkou ====
