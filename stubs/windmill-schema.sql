-- Stand-in for the Windmill scoring database (a host program's Access .mdb): the tables and columns
-- that SmartOrderPC and SlingShot use, in the column order their positional reads need (予備 columns
-- keep the positions). Make a Windmill file: sqlite3 Sample.mdb < stubs/windmill-schema.sql

-- 36 columns: SlingShot takes 36 or more as the second (English) format
CREATE TABLE 大会名 (
  大会名 TEXT, 兼大会名 TEXT, 大会名英語表記 TEXT, 会場 TEXT, 会場所在地 TEXT, 会場所在地英語表記 TEXT, タイブレーク INT, 試合形式 TEXT, 予備１ TEXT,
  予備２ TEXT, 予備３ TEXT, 予備４ TEXT, 予備５ TEXT, 予備６ TEXT, 予備７ TEXT, 予備８ TEXT, 予備９ TEXT, 予備１０ TEXT, 予備１１ TEXT,
  予備１２ TEXT, 予備１３ TEXT, 予備１４ TEXT, 予備１５ TEXT, 予備１６ TEXT, 予備１７ TEXT, 予備１８ TEXT, 予備１９ TEXT, 予備２０ TEXT, 予備２１ TEXT,
  予備２２ TEXT, 予備２３ TEXT, 予備２４ TEXT, 予備２５ TEXT, 予備２６ TEXT, 予備２７ TEXT, 予備２８ TEXT
);

-- 情報ＩＤ 2: bench size in 試合番号; 情報ＩＤ 61: SlingShot's saved game information
CREATE TABLE ＭＴ１ (
  情報ＩＤ INT, 試合番号 INT, 第　日 TEXT, 戦評１ TEXT, 戦評２ TEXT, 戦評３ TEXT, 第　回戦 TEXT, 風力 TEXT, 球場名 TEXT, 球審 TEXT, 一塁 TEXT,
  二塁 TEXT, 三塁 TEXT, 勝投手 TEXT, 負投手 TEXT, 記録 TEXT, 天候 TEXT, コールド TEXT, 先合計 INT
);

CREATE TABLE チーム (
  チーム番号 INT, チーム名 TEXT, チーム名英語表記 TEXT, 都道府県 TEXT
);

CREATE TABLE 選手 (
  ＩＤ INT, チーム番号 INT, 背番号 TEXT, 選手名 TEXT, 仮名 TEXT, FirstName TEXT, LastName TEXT, 通算成績番号 TEXT
);

-- 区分 1 umpire, 2 recorder, 3 announcer
CREATE TABLE 審判記録員 (
  区分 INT, 表示順 INT, 審判・記録員名 TEXT, 審判記録員英語表記 TEXT, 仮名 TEXT
);

-- 区分 '0' 第　回戦 names, '1' 第　試合 names
CREATE TABLE Ｔｎ回戦 (
  区分 TEXT, 表示順 INT, ｎ回戦 TEXT
);

CREATE TABLE 会場 (
  表示順 INT, 会場名 TEXT, 会場名英語表記 TEXT
);

-- SlingShot reads columns 2-6, 14-18 by position, and 145-146 when there are more than 144
CREATE TABLE 試合情報 (
  試合番号 INT, 試合日 DATETIME, 第　回戦 TEXT, 第　日 TEXT, 球場名 TEXT, 試合タイブレーカー INT, 風力 TEXT, 開始時間 DATETIME, 終了時間 DATETIME,
  中断時間 DATETIME, 試合時間 DATETIME, 天候 TEXT, コールド TEXT, 記録 TEXT, 先攻チーム番号 INT, 後攻チーム番号 INT, 先合計 INT, 後合計 INT,
  後合計表示 TEXT, 先攻勝ち INT, 後攻勝ち INT, 球審 TEXT, 一塁 TEXT, 二塁 TEXT, 三塁 TEXT, 副審１ TEXT, 副審２ TEXT, 勝投手 TEXT, 負投手 TEXT,
  先１回 INT, 先２回 INT, 先３回 INT, 先４回 INT, 先５回 INT, 先６回 INT, 先７回 INT, 先８回 INT, 先９回 INT, 先１０回 INT, 先１１回 INT,
  先１２回 INT, 先１３回 INT, 先１４回 INT, 先１５回 INT, 後１回 INT, 後２回 INT, 後３回 INT, 後４回 INT, 後５回 INT, 後６回 INT, 後７回 INT,
  後８回 INT, 後９回 INT, 後１０回 INT, 後１１回 INT, 後１２回 INT, 後１３回 INT, 後１４回 INT, 後１５回 INT, 先安打 INT, 後安打 INT, 先失策 INT,
  後失策 INT, 予備１ TEXT, 予備２ TEXT, 予備３ TEXT, 予備４ TEXT, 予備５ TEXT, 予備６ TEXT, 予備７ TEXT, 予備８ TEXT, 予備９ TEXT, 予備１０ TEXT,
  予備１１ TEXT, 予備１２ TEXT, 予備１３ TEXT, 予備１４ TEXT, 予備１５ TEXT, 予備１６ TEXT, 予備１７ TEXT, 予備１８ TEXT, 予備１９ TEXT, 予備２０ TEXT,
  予備２１ TEXT, 予備２２ TEXT, 予備２３ TEXT, 予備２４ TEXT, 予備２５ TEXT, 予備２６ TEXT, 予備２７ TEXT, 予備２８ TEXT, 予備２９ TEXT, 予備３０ TEXT,
  予備３１ TEXT, 予備３２ TEXT, 予備３３ TEXT, 予備３４ TEXT, 予備３５ TEXT, 予備３６ TEXT, 予備３７ TEXT, 予備３８ TEXT, 予備３９ TEXT, 予備４０ TEXT,
  予備４１ TEXT, 予備４２ TEXT, 予備４３ TEXT, 予備４４ TEXT, 予備４５ TEXT, 予備４６ TEXT, 予備４７ TEXT, 予備４８ TEXT, 予備４９ TEXT, 予備５０ TEXT,
  予備５１ TEXT, 予備５２ TEXT, 予備５３ TEXT, 予備５４ TEXT, 予備５５ TEXT, 予備５６ TEXT, 予備５７ TEXT, 予備５８ TEXT, 予備５９ TEXT, 予備６０ TEXT,
  予備６１ TEXT, 予備６２ TEXT, 予備６３ TEXT, 予備６４ TEXT, 予備６５ TEXT, 予備６６ TEXT, 予備６７ TEXT, 予備６８ TEXT, 予備６９ TEXT, 予備７０ TEXT,
  予備７１ TEXT, 予備７２ TEXT, 予備７３ TEXT, 予備７４ TEXT, 予備７５ TEXT, 予備７６ TEXT, 予備７７ TEXT, 予備７８ TEXT, 予備７９ TEXT, 予備８０ TEXT,
  予備８１ TEXT, 予備８２ TEXT, 先攻チーム名 TEXT, 後攻チーム名 TEXT
);

-- SlingShot reads team t's numbers at columns t*100+47.. and positions at t*100+77.. by position
CREATE TABLE Ｔ打順表 (
  試合番号 INT, 日付 DATETIME, 先攻チーム番号 INT, 後攻チーム番号 INT, 球場名 TEXT, 球審 TEXT, 球審仮名 TEXT, 一塁 TEXT, 一塁仮名 TEXT, 二塁 TEXT,
  二塁仮名 TEXT, 三塁 TEXT, 三塁仮名 TEXT, 記録 TEXT, 記録仮名 TEXT, 放送員 TEXT, 放送員仮名 TEXT, 先氏名１ TEXT, 先氏名２ TEXT, 先氏名３ TEXT,
  先氏名４ TEXT, 先氏名５ TEXT, 先氏名６ TEXT, 先氏名７ TEXT, 先氏名８ TEXT, 先氏名９ TEXT, 先氏名１０ TEXT, 先氏名１１ TEXT, 先氏名１２ TEXT,
  先氏名１３ TEXT, 先氏名１４ TEXT, 先氏名１５ TEXT, 先氏名１６ TEXT, 先氏名１７ TEXT, 先氏名１８ TEXT, 先氏名１９ TEXT, 先氏名２０ TEXT, 先氏名２１ TEXT,
  先氏名２２ TEXT, 先氏名２３ TEXT, 先氏名２４ TEXT, 先氏名２５ TEXT, 先氏名２６ TEXT, 先氏名２７ TEXT, 先氏名２８ TEXT, 先氏名２９ TEXT, 先氏名３０ TEXT,
  先背番号１ TEXT, 先背番号２ TEXT, 先背番号３ TEXT, 先背番号４ TEXT, 先背番号５ TEXT, 先背番号６ TEXT, 先背番号７ TEXT, 先背番号８ TEXT, 先背番号９ TEXT,
  先背番号１０ TEXT, 先背番号１１ TEXT, 先背番号１２ TEXT, 先背番号１３ TEXT, 先背番号１４ TEXT, 先背番号１５ TEXT, 先背番号１６ TEXT, 先背番号１７ TEXT,
  先背番号１８ TEXT, 先背番号１９ TEXT, 先背番号２０ TEXT, 先背番号２１ TEXT, 先背番号２２ TEXT, 先背番号２３ TEXT, 先背番号２４ TEXT, 先背番号２５ TEXT,
  先背番号２６ TEXT, 先背番号２７ TEXT, 先背番号２８ TEXT, 先背番号２９ TEXT, 先背番号３０ TEXT, 先位置１ TEXT, 先位置２ TEXT, 先位置３ TEXT, 先位置４ TEXT,
  先位置５ TEXT, 先位置６ TEXT, 先位置７ TEXT, 先位置８ TEXT, 先位置９ TEXT, 先位置１０ TEXT, 先位置１１ TEXT, 先位置１２ TEXT, 先位置１３ TEXT,
  先位置１４ TEXT, 先位置１５ TEXT, 先位置１６ TEXT, 先位置１７ TEXT, 先位置１８ TEXT, 先位置１９ TEXT, 先位置２０ TEXT, 先位置２１ TEXT, 先位置２２ TEXT,
  先位置２３ TEXT, 先位置２４ TEXT, 先位置２５ TEXT, 先位置２６ TEXT, 先位置２７ TEXT, 先位置２８ TEXT, 先位置２９ TEXT, 先位置３０ TEXT, 副審１ TEXT,
  副審１仮名 TEXT, 副審２ TEXT, 副審２仮名 TEXT, 予備１ TEXT, 予備２ TEXT, 予備３ TEXT, 予備４ TEXT, 予備５ TEXT, 予備６ TEXT, 後氏名１ TEXT,
  後氏名２ TEXT, 後氏名３ TEXT, 後氏名４ TEXT, 後氏名５ TEXT, 後氏名６ TEXT, 後氏名７ TEXT, 後氏名８ TEXT, 後氏名９ TEXT, 後氏名１０ TEXT,
  後氏名１１ TEXT, 後氏名１２ TEXT, 後氏名１３ TEXT, 後氏名１４ TEXT, 後氏名１５ TEXT, 後氏名１６ TEXT, 後氏名１７ TEXT, 後氏名１８ TEXT, 後氏名１９ TEXT,
  後氏名２０ TEXT, 後氏名２１ TEXT, 後氏名２２ TEXT, 後氏名２３ TEXT, 後氏名２４ TEXT, 後氏名２５ TEXT, 後氏名２６ TEXT, 後氏名２７ TEXT, 後氏名２８ TEXT,
  後氏名２９ TEXT, 後氏名３０ TEXT, 後背番号１ TEXT, 後背番号２ TEXT, 後背番号３ TEXT, 後背番号４ TEXT, 後背番号５ TEXT, 後背番号６ TEXT, 後背番号７ TEXT,
  後背番号８ TEXT, 後背番号９ TEXT, 後背番号１０ TEXT, 後背番号１１ TEXT, 後背番号１２ TEXT, 後背番号１３ TEXT, 後背番号１４ TEXT, 後背番号１５ TEXT,
  後背番号１６ TEXT, 後背番号１７ TEXT, 後背番号１８ TEXT, 後背番号１９ TEXT, 後背番号２０ TEXT, 後背番号２１ TEXT, 後背番号２２ TEXT, 後背番号２３ TEXT,
  後背番号２４ TEXT, 後背番号２５ TEXT, 後背番号２６ TEXT, 後背番号２７ TEXT, 後背番号２８ TEXT, 後背番号２９ TEXT, 後背番号３０ TEXT, 後位置１ TEXT,
  後位置２ TEXT, 後位置３ TEXT, 後位置４ TEXT, 後位置５ TEXT, 後位置６ TEXT, 後位置７ TEXT, 後位置８ TEXT, 後位置９ TEXT, 後位置１０ TEXT,
  後位置１１ TEXT, 後位置１２ TEXT, 後位置１３ TEXT, 後位置１４ TEXT, 後位置１５ TEXT, 後位置１６ TEXT, 後位置１７ TEXT, 後位置１８ TEXT, 後位置１９ TEXT,
  後位置２０ TEXT, 後位置２１ TEXT, 後位置２２ TEXT, 後位置２３ TEXT, 後位置２４ TEXT, 後位置２５ TEXT, 後位置２６ TEXT, 後位置２７ TEXT, 後位置２８ TEXT,
  後位置２９ TEXT, 後位置３０ TEXT, 先仮名１ TEXT, 先仮名２ TEXT, 先仮名３ TEXT, 先仮名４ TEXT, 先仮名５ TEXT, 先仮名６ TEXT, 先仮名７ TEXT,
  先仮名８ TEXT, 先仮名９ TEXT, 先仮名１０ TEXT, 先仮名１１ TEXT, 先仮名１２ TEXT, 先仮名１３ TEXT, 先仮名１４ TEXT, 先仮名１５ TEXT, 先仮名１６ TEXT,
  先仮名１７ TEXT, 先仮名１８ TEXT, 先仮名１９ TEXT, 先仮名２０ TEXT, 先仮名２１ TEXT, 先仮名２２ TEXT, 先仮名２３ TEXT, 先仮名２４ TEXT, 先仮名２５ TEXT,
  先仮名２６ TEXT, 先仮名２７ TEXT, 先仮名２８ TEXT, 先仮名２９ TEXT, 先仮名３０ TEXT, 後仮名１ TEXT, 後仮名２ TEXT, 後仮名３ TEXT, 後仮名４ TEXT,
  後仮名５ TEXT, 後仮名６ TEXT, 後仮名７ TEXT, 後仮名８ TEXT, 後仮名９ TEXT, 後仮名１０ TEXT, 後仮名１１ TEXT, 後仮名１２ TEXT, 後仮名１３ TEXT,
  後仮名１４ TEXT, 後仮名１５ TEXT, 後仮名１６ TEXT, 後仮名１７ TEXT, 後仮名１８ TEXT, 後仮名１９ TEXT, 後仮名２０ TEXT, 後仮名２１ TEXT, 後仮名２２ TEXT,
  後仮名２３ TEXT, 後仮名２４ TEXT, 後仮名２５ TEXT, 後仮名２６ TEXT, 後仮名２７ TEXT, 後仮名２８ TEXT, 後仮名２９ TEXT, 後仮名３０ TEXT
);

CREATE TABLE Ｔ打順表_SUB (
  試合番号 INT, 日付 DATETIME, 先ＩＤ１ INT, 先ＩＤ２ INT, 先ＩＤ３ INT, 先ＩＤ４ INT, 先ＩＤ５ INT, 先ＩＤ６ INT, 先ＩＤ７ INT, 先ＩＤ８ INT,
  先ＩＤ９ INT, 先ＩＤ１０ INT, 先ＩＤ１１ INT, 先ＩＤ１２ INT, 先ＩＤ１３ INT, 先ＩＤ１４ INT, 先ＩＤ１５ INT, 先ＩＤ１６ INT, 先ＩＤ１７ INT, 先ＩＤ１８ INT,
  先ＩＤ１９ INT, 先ＩＤ２０ INT, 先ＩＤ２１ INT, 先ＩＤ２２ INT, 先ＩＤ２３ INT, 先ＩＤ２４ INT, 先ＩＤ２５ INT, 先ＩＤ２６ INT, 先ＩＤ２７ INT, 先ＩＤ２８ INT,
  先ＩＤ２９ INT, 先ＩＤ３０ INT, 先通算成績番号１ TEXT, 先通算成績番号２ TEXT, 先通算成績番号３ TEXT, 先通算成績番号４ TEXT, 先通算成績番号５ TEXT,
  先通算成績番号６ TEXT, 先通算成績番号７ TEXT, 先通算成績番号８ TEXT, 先通算成績番号９ TEXT, 先通算成績番号１０ TEXT, 先通算成績番号１１ TEXT, 先通算成績番号１２ TEXT,
  先通算成績番号１３ TEXT, 先通算成績番号１４ TEXT, 先通算成績番号１５ TEXT, 先通算成績番号１６ TEXT, 先通算成績番号１７ TEXT, 先通算成績番号１８ TEXT,
  先通算成績番号１９ TEXT, 先通算成績番号２０ TEXT, 先通算成績番号２１ TEXT, 先通算成績番号２２ TEXT, 先通算成績番号２３ TEXT, 先通算成績番号２４ TEXT,
  先通算成績番号２５ TEXT, 先通算成績番号２６ TEXT, 先通算成績番号２７ TEXT, 先通算成績番号２８ TEXT, 先通算成績番号２９ TEXT, 先通算成績番号３０ TEXT, 後ＩＤ１ INT,
  後ＩＤ２ INT, 後ＩＤ３ INT, 後ＩＤ４ INT, 後ＩＤ５ INT, 後ＩＤ６ INT, 後ＩＤ７ INT, 後ＩＤ８ INT, 後ＩＤ９ INT, 後ＩＤ１０ INT, 後ＩＤ１１ INT,
  後ＩＤ１２ INT, 後ＩＤ１３ INT, 後ＩＤ１４ INT, 後ＩＤ１５ INT, 後ＩＤ１６ INT, 後ＩＤ１７ INT, 後ＩＤ１８ INT, 後ＩＤ１９ INT, 後ＩＤ２０ INT, 後ＩＤ２１ INT,
  後ＩＤ２２ INT, 後ＩＤ２３ INT, 後ＩＤ２４ INT, 後ＩＤ２５ INT, 後ＩＤ２６ INT, 後ＩＤ２７ INT, 後ＩＤ２８ INT, 後ＩＤ２９ INT, 後ＩＤ３０ INT,
  後通算成績番号１ TEXT, 後通算成績番号２ TEXT, 後通算成績番号３ TEXT, 後通算成績番号４ TEXT, 後通算成績番号５ TEXT, 後通算成績番号６ TEXT, 後通算成績番号７ TEXT,
  後通算成績番号８ TEXT, 後通算成績番号９ TEXT, 後通算成績番号１０ TEXT, 後通算成績番号１１ TEXT, 後通算成績番号１２ TEXT, 後通算成績番号１３ TEXT, 後通算成績番号１４ TEXT,
  後通算成績番号１５ TEXT, 後通算成績番号１６ TEXT, 後通算成績番号１７ TEXT, 後通算成績番号１８ TEXT, 後通算成績番号１９ TEXT, 後通算成績番号２０ TEXT,
  後通算成績番号２１ TEXT, 後通算成績番号２２ TEXT, 後通算成績番号２３ TEXT, 後通算成績番号２４ TEXT, 後通算成績番号２５ TEXT, 後通算成績番号２６ TEXT,
  後通算成績番号２７ TEXT, 後通算成績番号２８ TEXT, 後通算成績番号２９ TEXT, 後通算成績番号３０ TEXT
);

-- 区分 1 batting, 2 fielding
CREATE TABLE 選手成績 (
  背番号 TEXT, 選手名 TEXT, 補殺 INT, 刺殺 INT, 打席数 INT, 打数 INT, 安打 INT, 得点 INT, 打点 INT, 犠牲打バント INT, 犠牲打フライ INT, 四球 INT,
  死球 INT, 三振 INT, 本塁打 INT, 失策 INT, 残塁 INT, 打撃妨 INT, 盗塁 INT, 三塁打 INT, 二塁打 INT, 区分 INT, チーム番号 INT, 試合番号 INT,
  試合日 DATETIME, チーム名 TEXT, 大会名 TEXT, 通算成績取込み済 TEXT, 出場試合 INT
);

-- 27 columns: 特記事項 is read only when there are 27 or more
CREATE TABLE 速報 (
  試合番号 INT, 試合日 DATETIME, 戦評タイトル TEXT, 戦評内容 TEXT, 予備１ TEXT, 予備２ TEXT, 予備３ TEXT, 予備４ TEXT, 予備５ TEXT, 予備６ TEXT,
  予備７ TEXT, 予備８ TEXT, 予備９ TEXT, 予備１０ TEXT, 予備１１ TEXT, 予備１２ TEXT, 予備１３ TEXT, 予備１４ TEXT, 予備１５ TEXT, 予備１６ TEXT,
  予備１７ TEXT, 予備１８ TEXT, 予備１９ TEXT, 予備２０ TEXT, 予備２１ TEXT, 予備２２ TEXT, 特記事項 TEXT
);
