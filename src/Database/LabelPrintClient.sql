-- Schema and rows of the start menu's SQLite database. The start lays the database file from
-- this script when the file does not exist yet.
CREATE TABLE T070GrpLinMst (login_group_id TEXT PRIMARY KEY, login_group_nm TEXT);
CREATE TABLE T070UsrLinMst (login_group_id TEXT, login_user_id TEXT, login_user_name TEXT, WebSyuka_kokyaku_key_cd TEXT,
  PRIMARY KEY (login_group_id, login_user_id));
CREATE TABLE T070MemberDic (com_member_id TEXT PRIMARY KEY, com_pc_id TEXT, env_kbn TEXT, upd_ymd TEXT);
CREATE TABLE T070MemberLinDic (com_member_id TEXT, com_pc_id TEXT, login_user_id TEXT, PRIMARY KEY (com_member_id, com_pc_id, login_user_id));
CREATE TABLE T070MemberFarDic (com_member_id TEXT, com_pc_id TEXT, login_user_id TEXT, opt_fix_dat_kbn TEXT,
  PRIMARY KEY (com_member_id, com_pc_id, login_user_id));
CREATE TABLE T070MemberBchShpLnkageDic (com_member_id TEXT PRIMARY KEY);
CREATE TABLE T070MemberHndlngPlcLnkageDic (com_member_id TEXT PRIMARY KEY);
CREATE TABLE T070MstBkupRestore (com_member_id TEXT PRIMARY KEY, startup_backup_kbn TEXT, exit_backup_kbn TEXT, backup_path TEXT);
CREATE TABLE T070CliMst (kokyaku_key_cd TEXT, del_flg TEXT, kokyaku1_nm TEXT, kokyaku2_nm TEXT, kokyakukana1_kn TEXT, kokyakukana2_kn TEXT,
  kokyaku_tel TEXT, kokyaku_intel TEXT, mail1_adr TEXT, kokyaku_zip TEXT, kokyaku_adr1 TEXT, kokyaku_adr2 TEXT, kokyaku_adr3 TEXT,
  PRIMARY KEY (kokyaku_key_cd, del_flg));
CREATE TABLE T070CodMst (code_kbn TEXT, code TEXT, code_nm TEXT, PRIMARY KEY (code_kbn, code));
CREATE TABLE T070MenuSetting (menu_id TEXT, menu_level INTEGER, object_kbn TEXT, menu_kbn TEXT, button_panel_nm TEXT, sort INTEGER,
  button_nm TEXT, button_nm2 TEXT, button_enable TEXT, icon_nm TEXT, pg_kbn TEXT, pg_id TEXT, assembly_nm TEXT, parameter TEXT,
  nagvate_menu_id TEXT, method_nm TEXT);
CREATE TABLE T070SysControl (houji_days INTEGER);
CREATE TABLE T070SigStgMst (constant_cd TEXT, constant_kbn TEXT, CONSTANT01 TEXT, PRIMARY KEY (constant_cd, constant_kbn));
CREATE TABLE T070VerInf (ver_kbn TEXT PRIMARY KEY, table_name_jp TEXT, update_ver TEXT, new_ver TEXT, before_check_date TEXT);
CREATE TABLE T070DpcPlnTrxHer_1 (com_member_id TEXT, login_group_id TEXT, login_user_id TEXT, kanri_no TEXT, saki_com_member_id TEXT,
  syuka_renkei_kbn TEXT, yubin_sbt TEXT, PRIMARY KEY (com_member_id, login_group_id, kanri_no));
CREATE TABLE T070DpcPlnTrxHer_2 (com_member_id TEXT, login_group_id TEXT, kanri_no TEXT, otodoke_nm TEXT, PRIMARY KEY (com_member_id, login_group_id, kanri_no));
CREATE TABLE T070DpcPlnTrxHer_3 (com_member_id TEXT, login_group_id TEXT, kanri_no TEXT, okuriprint_ymd TEXT, yoyakumake_ymd TEXT,
  khikiukemake_ymd TEXT, saki_renkeijushin_ymd TEXT, saki_renkeisoshin_ymd TEXT, PRIMARY KEY (com_member_id, login_group_id, kanri_no));
CREATE TABLE T070DpcPlnTrxBDw (com_member_id TEXT, login_group_id TEXT, kanri_no TEXT, meisai_no INTEGER, hinmei TEXT);

INSERT INTO T070GrpLinMst VALUES ('G01', '本社出荷グループ');
INSERT INTO T070UsrLinMst VALUES ('G01', 'U001', '山田 太郎', 'K001'), ('G01', 'U002', '佐藤 花子', 'K002'), ('G01', 'U003', '鈴木 一郎', '');
-- M00000001 (env_kbn 0) is this PC's member; M00000002 (env_kbn 1) is the one it had before.
INSERT INTO T070MemberDic VALUES ('M00000001', 'PC01', '0', '2026-12-01 09:00:00'), ('M00000002', 'PC01', '1', '2026-06-01 09:00:00');
INSERT INTO T070MemberLinDic VALUES ('M00000001', 'PC01', 'U001'), ('M00000001', 'PC01', 'U002'), ('M00000002', 'PC01', 'U001');
INSERT INTO T070MemberFarDic VALUES ('M00000001', 'PC01', 'U001', '1');
INSERT INTO T070MemberBchShpLnkageDic VALUES ('M00000001'), ('M00000002');
INSERT INTO T070MemberHndlngPlcLnkageDic VALUES ('M00000001');
INSERT INTO T070MstBkupRestore VALUES ('M00000001', '0', '1', 'Backup'), ('M00000002', '0', '0', 'Backup');
INSERT INTO T070CliMst VALUES
('K001', '0', '株式会社ラベル印字サービス東日本物流センター', '第一営業部配送管理課出荷担当チーム課長代理山田太郎様宛（直通）', 'ｶﾌﾞｼｷｶﾞｲｼｬﾗﾍﾞﾙｲﾝｼﾞｻｰﾋﾞｽ', 'ﾋｶﾞｼﾆﾎﾝﾌﾞﾂﾘｭｳｾﾝﾀｰ',
 '03-1234-5678', '123', 'info@example.jp', '100-0001', '東京都千代田区千代田', '1-1-1', 'ラベル印字ビルディング東館5階受付センター内物流部出荷管理課（北側通用口）'),
('K002', '0', '佐藤商店', '', 'ｻﾄｳｼｮｳﾃﾝ', '', '0661234567', '', 'sato@example.jp', '530-0001', '大阪府大阪市北区梅田', '2-3-4', '');
INSERT INTO T070CodMst VALUES
('都道府県区分','01','北海道'),
('都道府県区分','02','青森県'),
('都道府県区分','03','岩手県'),
('都道府県区分','04','宮城県'),
('都道府県区分','05','秋田県'),
('都道府県区分','06','山形県'),
('都道府県区分','07','福島県'),
('都道府県区分','08','茨城県'),
('都道府県区分','09','栃木県'),
('都道府県区分','10','群馬県'),
('都道府県区分','11','埼玉県'),
('都道府県区分','12','千葉県'),
('都道府県区分','13','東京都'),
('都道府県区分','14','神奈川県'),
('都道府県区分','15','新潟県'),
('都道府県区分','16','富山県'),
('都道府県区分','17','石川県'),
('都道府県区分','18','福井県'),
('都道府県区分','19','山梨県'),
('都道府県区分','20','長野県'),
('都道府県区分','21','岐阜県'),
('都道府県区分','22','静岡県'),
('都道府県区分','23','愛知県'),
('都道府県区分','24','三重県'),
('都道府県区分','25','滋賀県'),
('都道府県区分','26','京都府'),
('都道府県区分','27','大阪府'),
('都道府県区分','28','兵庫県'),
('都道府県区分','29','奈良県'),
('都道府県区分','30','和歌山県'),
('都道府県区分','31','鳥取県'),
('都道府県区分','32','島根県'),
('都道府県区分','33','岡山県'),
('都道府県区分','34','広島県'),
('都道府県区分','35','山口県'),
('都道府県区分','36','徳島県'),
('都道府県区分','37','香川県'),
('都道府県区分','38','愛媛県'),
('都道府県区分','39','高知県'),
('都道府県区分','40','福岡県'),
('都道府県区分','41','佐賀県'),
('都道府県区分','42','長崎県'),
('都道府県区分','43','熊本県'),
('都道府県区分','44','大分県'),
('都道府県区分','45','宮崎県'),
('都道府県区分','46','鹿児島県'),
('都道府県区分','47','沖縄県');
INSERT INTO T070MenuSetting VALUES
('TOP',0,'0','','grp1',0,'出荷先発行','','True','出荷先発行','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','5','',''),
('TOP',0,'0','','grp1',1,'R-PS連携','','True','支店連携','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','6','',''),
('TOP',0,'0','','grp1',2,'バージョン@1情報','','True','Version','M','','','','','ShowVersion'),
('TOP',0,'0','','grp1',3,'終了','','True','_Exit','M','','','','','Close'),
('TOP',0,'0','','grp2',0,'送り状発行','','True','Invoice','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','0','',''),
('TOP',0,'0','','grp2',1,'設定メニュー','','True','送り状設定','N','','','','SUB1',''),
('TOP',0,'0','','grp2',2,'WEB顧客@1登録','','True','web','M','','','','','Web'),
('TOP',0,'0','','grp2',3,'ユーザー@1再読込','','True','更新','M','','','','','ReloadUsers'),
('TOP',0,'0','','grp3',0,'システム@1情報出力','','True','Export','M','','','','','OutputInfo'),
('SUB1',1,'0','','grp2',0,'送り状発行@1(モード1)','','True','InvoiceEdit','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','1','',''),
('SUB1',1,'0','','grp2',1,'ユーザー@1再読込','','True','更新','M','','','','','ReloadUsers'),
('SUB1',1,'0','','grp3',3,'戻る','','True','戻る','B','','','','TOP',''),
('TOP',0,'1','F',NULL,0,'送り状発行','Ctrl+P','True','Invoice','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','0','',''),
('TOP',0,'1','F',NULL,1,'終了','Ctrl+Q','True','_Exit','M','','','','','Close'),
('TOP',0,'1','E',NULL,0,'出荷先発行','Ctrl+S','True','出荷先発行','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','5','',''),
('TOP',0,'1','E',NULL,1,'R-PS連携','Ctrl+R','True','支店連携','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01','6','',''),
('TOP',0,'1','E',NULL,2,'設定メニュー','Ctrl+M','True','送り状設定','N','','','','SUB1',''),
('TOP',0,'1','V',NULL,0,'ユーザー再読込','F5','True','更新','M','','','','','ReloadUsers'),
('TOP',0,'1','V',NULL,1,'WEB顧客登録','Ctrl+W','True','web','M','','','','','Web'),
('TOP',0,'1','H',NULL,0,'バージョン情報','F1','True','Version','M','','','','','ShowVersion'),
('TOP',0,'1','H',NULL,1,'システム情報出力','Ctrl+I','True','Export','M','','','','','OutputInfo');
INSERT INTO T070SysControl VALUES (30);
INSERT INTO T070SigStgMst VALUES ('82', '0', 'http://localhost:18080/userpage'), ('83', '0', 'http://localhost:18080/terms');
INSERT INTO T070VerInf VALUES ('01', '郵便番号マスタ', '2026.11', NULL, NULL), ('02', '運賃マスタ', '2026.10', NULL, NULL),
('06', 'ソフトウェア', '1.0.0', NULL, NULL), ('AC', '前回バージョンチェック日', NULL, NULL, '20261201093000');
-- Delivery history of U001: K0001 printed long ago (deleted on exit), K0002 printed yesterday (kept).
INSERT INTO T070DpcPlnTrxHer_1 VALUES ('M00000001', 'G01', 'U001', 'K0001', NULL, '0', '1'), ('M00000001', 'G01', 'U001', 'K0002', NULL, '0', '1');
INSERT INTO T070DpcPlnTrxHer_2 VALUES ('M00000001', 'G01', 'K0001', '田中 様'), ('M00000001', 'G01', 'K0002', '高橋 様');
INSERT INTO T070DpcPlnTrxHer_3 VALUES
('M00000001', 'G01', 'K0001', datetime('now', 'localtime', '-90 days'), datetime('now', 'localtime', '-90 days'), NULL, NULL, NULL),
('M00000001', 'G01', 'K0002', datetime('now', 'localtime', '-1 days'), datetime('now', 'localtime', '-1 days'), NULL, NULL, NULL);
INSERT INTO T070DpcPlnTrxBDw VALUES ('M00000001', 'G01', 'K0001', 1, '書籍'), ('M00000001', 'G01', 'K0002', 1, '衣類');
