-- welrono database: tables, views and seed rows.
-- Build: sqlite3 welrono.db < schema.sql
-- GUIDs are lowercase dashed text in uniqueidentifier columns (connection uses BinaryGUID=False).
-- Flags are bit (0/1), money and quantities real, timestamps 'yyyy-MM-dd HH:mm:ss' text.
-- Periods: sys_con.d_jxcdate ('yyyyMM') is the open period; closed periods are in main_jxc and
-- their balances in the *_history tables (written by CwNext.Post).
PRAGMA foreign_keys=OFF;
BEGIN TRANSACTION;


-- ===== system and rights =====
CREATE TABLE sys_con(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_start datetime,
  d_tel text,
  d_fax text,
  d_email text,
  d_address text,
  d_memautoup bit DEFAULT 0,
  d_memautodown bit DEFAULT 0,
  d_inputdepart bit DEFAULT 0,
  d_inputjbr bit DEFAULT 0,
  d_jxclength integer DEFAULT 1,
  d_jxcdate text,
  d_jxcyear integer,
  d_jxcmonth integer,
  d_jxcbegin datetime,
  d_jxcend datetime,
  d_dateformat text DEFAULT 'yyyy-MM-dd',
  d_timeformat text DEFAULT 'HH:mm:ss',
  d_numformat text DEFAULT '0.00',
  d_buyprice text DEFAULT 'd_buyprice',
  d_saleprice text DEFAULT 'd_saleprice',
  d_xjaccount uniqueidentifier,
  d_zd1 text,
  d_zd2 text
);
CREATE TABLE r_usr(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text NOT NULL UNIQUE,
  d_name text,
  d_psw text,
  d_enable bit DEFAULT 1
);
CREATE TABLE r_grp(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_enable bit DEFAULT 1
);
CREATE TABLE r_grpusr(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_grpid uniqueidentifier,
  d_usrid uniqueidentifier
);
CREATE TABLE r_mdl(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_enable bit DEFAULT 1,
  d_sort integer DEFAULT 0
);
CREATE TABLE r_win(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_mdlid uniqueidentifier,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0
);
CREATE TABLE r_op(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0
);
CREATE TABLE r_winop(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_winid uniqueidentifier,
  d_opid uniqueidentifier
);
CREATE TABLE r_grpright(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_grpid uniqueidentifier,
  d_mdlid uniqueidentifier,
  d_win text,
  d_op text
);
CREATE TABLE r_usrright(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_usrid uniqueidentifier,
  d_mdlid uniqueidentifier,
  d_win text,
  d_op text
);
CREATE TABLE r_display(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_mdlid uniqueidentifier,
  d_table text,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0,
  d_width integer DEFAULT 80,
  d_type integer DEFAULT 0,
  d_display bit DEFAULT 1,
  d_edit bit DEFAULT 0,
  d_immobility bit DEFAULT 0,
  d_lockwidth bit DEFAULT 0,
  d_lockdisplay bit DEFAULT 0,
  d_lockedit bit DEFAULT 0
);
CREATE TABLE main_pos(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no integer,
  d_machine text,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_ordertype(
  d_id uniqueidentifier NOT NULL PRIMARY KEY,
  d_name text,
  d_nohead text,
  d_table text
);
CREATE TABLE mast_rdlc(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no uniqueidentifier,
  d_name text,
  d_path text,
  d_page text,
  d_sort integer DEFAULT 0,
  d_default integer DEFAULT 0
);
CREATE TABLE mast_rdlcpaper(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_sort integer DEFAULT 0,
  d_recordcount integer DEFAULT 0
);
CREATE TABLE order_file(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_orderno text,
  d_ordertype text,
  d_name text,
  d_extend text,
  d_file blob,
  d_md5 text,
  d_rem text,
  d_date datetime
);
CREATE TABLE main_jxc(
  d_no text NOT NULL PRIMARY KEY,
  d_start datetime,
  d_end datetime
);
CREATE TABLE sale_ban(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_posid integer,
  d_usrid uniqueidentifier,
  d_start datetime,
  d_end datetime
);
CREATE TABLE sale_ban_history(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_posid integer,
  d_usrid uniqueidentifier,
  d_start datetime,
  d_end datetime
);
CREATE TABLE sys_search(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_view text,
  d_no text,
  d_name text,
  d_type integer DEFAULT 0,
  d_sort integer DEFAULT 0,
  d_operator text,
  d_value text,
  d_text text
);

-- ===== base data =====
CREATE TABLE main_company(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_type integer DEFAULT 0,
  d_class uniqueidentifier,
  d_area uniqueidentifier,
  d_jbr uniqueidentifier,
  d_linkman text,
  d_address text,
  d_tel text,
  d_fax text,
  d_email text,
  d_foot text,
  d_rem text,
  d_enable bit DEFAULT 1,
  d_input uniqueidentifier,
  d_inputtime datetime,
  d_edit uniqueidentifier,
  d_edittime datetime
);
CREATE TABLE main_company_class(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text UNIQUE,
  d_parid text DEFAULT '',
  d_name text,
  d_allname text,
  d_deep integer DEFAULT 1,
  d_sort integer DEFAULT 0,
  d_type integer DEFAULT 0
);
CREATE TABLE main_ywarea(
  d_uid text NOT NULL,
  d_cid text NOT NULL,
  PRIMARY KEY(d_uid,d_cid)
);
CREATE TABLE main_pro(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text UNIQUE,
  d_name text,
  d_barcode text,
  d_otherno text,
  d_spec text,
  d_unit text,
  d_fzunit text,
  d_fzrate real DEFAULT 0,
  d_class uniqueidentifier,
  d_provider uniqueidentifier,
  d_brand text,
  d_cj text,
  d_cd text,
  d_cost real DEFAULT 0,
  d_buyprice real DEFAULT 0,
  d_saleprice real DEFAULT 0,
  d_memberprice real DEFAULT 0,
  d_lastbuy datetime,
  d_lastsale datetime,
  d_rem text,
  d_enable bit DEFAULT 1,
  d_input uniqueidentifier,
  d_inputtime datetime,
  d_edit uniqueidentifier,
  d_edittime datetime
);
CREATE TABLE main_pro_class(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text UNIQUE,
  d_parid text DEFAULT '',
  d_name text,
  d_allname text,
  d_deep integer DEFAULT 1,
  d_sort integer DEFAULT 0
);
CREATE TABLE main_pro_brand(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_name text,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_depart(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_jbr(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_store(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_count_item(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_count(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_sort integer DEFAULT 0,
  d_wastion bit DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_jf_rule(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no uniqueidentifier,
  d_je real DEFAULT 0,
  d_jf real DEFAULT 0,
  d_alway bit DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_vip_class(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_name text,
  d_score real DEFAULT 0,
  d_price text,
  d_discount real DEFAULT 1,
  d_isjf bit DEFAULT 1,
  d_sort integer DEFAULT 0,
  d_enable bit DEFAULT 1
);
CREATE TABLE main_member(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no integer UNIQUE,
  d_parid uniqueidentifier,
  d_name text,
  d_sex integer DEFAULT 1,
  d_tel text,
  d_address text,
  d_class uniqueidentifier,
  d_jf real DEFAULT 0,
  d_startdate datetime,
  d_enddate datetime,
  d_enable bit DEFAULT 1,
  d_brithdaytype integer NOT NULL DEFAULT 0,
  d_brithyear integer,
  d_brithmonth integer NOT NULL DEFAULT 1,
  d_brithdday integer NOT NULL DEFAULT 1,
  d_brithday datetime,
  d_brithlastsave datetime
);

-- ===== purchase and stock =====
CREATE TABLE store_in_main(
  p_no text NOT NULL PRIMARY KEY,
  p_type uniqueidentifier,
  p_jxcdate text,
  p_item integer,
  p_date datetime,
  p_depart uniqueidentifier,
  p_jbr uniqueidentifier,
  p_provider uniqueidentifier,
  p_rem text,
  p_qty real DEFAULT 0,
  p_sum real DEFAULT 0,
  p_post bit DEFAULT 0,
  p_input uniqueidentifier,
  p_inputtime datetime DEFAULT (datetime('now','localtime')),
  p_edit uniqueidentifier,
  p_edittime datetime
);
CREATE TABLE store_in_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_item1 integer,
  d_store uniqueidentifier,
  d_pro uniqueidentifier,
  d_unit text,
  d_fzunit text,
  d_fzrate real,
  d_fzqty real,
  d_qty real,
  d_price real,
  d_discount real,
  d_sum real
);
CREATE TABLE store_main(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_store uniqueidentifier,
  d_no uniqueidentifier,
  d_jxcdate text,
  d_qc real DEFAULT 0,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_lastbuy datetime,
  d_lastsale datetime,
  d_lastsave datetime,
  UNIQUE(d_store,d_no)
);
CREATE TABLE store_main_history(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_store uniqueidentifier,
  d_no uniqueidentifier,
  d_jxcdate text,
  d_qc real DEFAULT 0,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_lastbuy datetime,
  d_lastsale datetime,
  d_lastsave datetime
);
CREATE TABLE store_main_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_jxcdate text,
  d_store uniqueidentifier,
  d_pro uniqueidentifier,
  d_no text,
  d_type uniqueidentifier,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_price real DEFAULT 0,
  d_lastsave datetime DEFAULT (datetime('now','localtime'))
);
CREATE TABLE store_pandian(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_jxcdate text,
  d_store uniqueidentifier,
  d_pro uniqueidentifier,
  d_qm real DEFAULT 0,
  d_qty real DEFAULT 0,
  d_cost real DEFAULT 0,
  d_input uniqueidentifier,
  d_inputtime datetime DEFAULT (datetime('now','localtime'))
);
CREATE TABLE store_pandian_history(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_jxcdate text,
  d_store uniqueidentifier,
  d_pro uniqueidentifier,
  d_qm real DEFAULT 0,
  d_qty real DEFAULT 0,
  d_cost real DEFAULT 0,
  d_input uniqueidentifier,
  d_inputtime datetime DEFAULT (datetime('now','localtime'))
);
CREATE TABLE store_in_main_post(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text
);
CREATE TABLE store_lock_main(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text
);
CREATE TABLE store_lock_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text
);
CREATE TABLE rep_in_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text
);

-- ===== sales =====
CREATE TABLE sale_main_temp(
  p_no text NOT NULL,
  p_posid integer NOT NULL,
  p_date datetime,
  p_item integer,
  p_type uniqueidentifier,
  p_post bit DEFAULT 0,
  p_input uniqueidentifier,
  p_jbr uniqueidentifier,
  p_member uniqueidentifier,
  p_memberdiscount real DEFAULT 1,
  p_memberprice text,
  p_memberjf real DEFAULT 0,
  p_jf real DEFAULT 0,
  p_qty real DEFAULT 0,
  p_sum real DEFAULT 0,
  p_edit uniqueidentifier,
  p_edittime datetime,
  p_jxcdate text,
  PRIMARY KEY(p_no,p_posid)
);
CREATE TABLE sale_main(
  p_no text NOT NULL,
  p_posid integer NOT NULL,
  p_date datetime,
  p_item integer,
  p_type uniqueidentifier,
  p_post bit DEFAULT 0,
  p_input uniqueidentifier,
  p_jbr uniqueidentifier,
  p_member uniqueidentifier,
  p_memberdiscount real DEFAULT 1,
  p_memberprice text,
  p_memberjf real DEFAULT 0,
  p_jf real DEFAULT 0,
  p_qty real DEFAULT 0,
  p_sum real DEFAULT 0,
  p_edit uniqueidentifier,
  p_edittime datetime,
  p_jxcdate text,
  p_ban text,
  PRIMARY KEY(p_no,p_posid)
);
CREATE TABLE sale_docu_temp(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_posid integer,
  d_no text,
  d_item integer,
  d_date datetime,
  d_store uniqueidentifier,
  d_pro uniqueidentifier,
  d_prono text,
  d_proname text,
  d_barcode text,
  d_qty real,
  d_unit text,
  d_fzunit text,
  d_fzrate real,
  d_discount real,
  d_price real,
  d_je real,
  d_discountje real,
  d_jf real,
  d_cx integer DEFAULT 0,
  d_admin text,
  d_input uniqueidentifier,
  d_edit uniqueidentifier,
  d_edittime datetime
);
CREATE TABLE sale_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_posid integer,
  d_no text,
  d_item integer,
  d_date datetime,
  d_store uniqueidentifier,
  d_pro uniqueidentifier,
  d_prono text,
  d_proname text,
  d_barcode text,
  d_qty real,
  d_unit text,
  d_fzunit text,
  d_fzrate real,
  d_discount real,
  d_price real,
  d_je real,
  d_discountje real,
  d_jf real,
  d_cx integer DEFAULT 0,
  d_admin text,
  d_input uniqueidentifier,
  d_edit uniqueidentifier,
  d_edittime datetime
);
CREATE TABLE sale_pay(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_posid integer,
  d_account uniqueidentifier,
  d_sum real DEFAULT 0,
  d_date datetime,
  d_input uniqueidentifier
);
CREATE TABLE sale_pay_temp(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_posid integer,
  d_account uniqueidentifier,
  d_sum real DEFAULT 0,
  d_date datetime,
  d_input uniqueidentifier
);
CREATE TABLE sale_main_post(
  d_no text NOT NULL,
  d_posid integer NOT NULL,
  d_ss real DEFAULT 0,
  d_ye real DEFAULT 0,
  d_edittime datetime,
  PRIMARY KEY(d_no,d_posid)
);
CREATE TABLE sale_cx_price(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text
);
CREATE TABLE sale_cx_zs(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text
);
CREATE TABLE rep_sale_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_ban text,
  d_no text,
  d_date datetime,
  d_posid integer,
  d_jbr uniqueidentifier,
  d_memberno integer,
  d_membername text,
  d_membertel text,
  d_pro uniqueidentifier,
  d_prono text,
  d_proname text,
  d_barcode text,
  d_qty real,
  d_price real,
  d_je real,
  d_discountje real,
  d_jf real,
  d_cx integer DEFAULT 0,
  d_cbdj2 real,
  d_lr real,
  d_recbdj integer DEFAULT 0,
  d_edit uniqueidentifier
);

-- ===== finance =====
CREATE TABLE fina_main(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_account uniqueidentifier,
  d_jxcdate text,
  d_qc real DEFAULT 0,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_lastsave datetime,
  UNIQUE(d_account)
);
CREATE TABLE fin_main_history(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_account uniqueidentifier,
  d_jxcdate text,
  d_qc real DEFAULT 0,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_lastsave datetime
);
CREATE TABLE fina_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_account uniqueidentifier,
  d_jxcdate text,
  d_no text,
  d_type uniqueidentifier,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_rem text,
  d_lastsave datetime DEFAULT (datetime('now','localtime'))
);
CREATE TABLE fina_yf_main(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_provider uniqueidentifier,
  d_jxcdate text,
  d_qc real DEFAULT 0,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_lastsave datetime,
  UNIQUE(d_provider)
);
CREATE TABLE fina_yf_main_history(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_provider uniqueidentifier,
  d_jxcdate text,
  d_qc real DEFAULT 0,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_qm real DEFAULT 0,
  d_lastsave datetime
);
CREATE TABLE fina_yf_main_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_provider uniqueidentifier,
  d_jxcdate text,
  d_no text,
  d_type uniqueidentifier,
  d_in real DEFAULT 0,
  d_out real DEFAULT 0,
  d_lastsave datetime DEFAULT (datetime('now','localtime'))
);
CREATE TABLE fina_fk_main(
  p_no text NOT NULL PRIMARY KEY,
  p_type uniqueidentifier,
  p_jxcdate text,
  p_item integer,
  p_date datetime,
  p_provider uniqueidentifier,
  p_account uniqueidentifier,
  p_depart uniqueidentifier,
  p_jbr uniqueidentifier,
  p_sum real DEFAULT 0,
  p_rem text,
  p_post bit DEFAULT 0,
  p_input uniqueidentifier,
  p_inputtime datetime DEFAULT (datetime('now','localtime')),
  p_edit uniqueidentifier,
  p_edittime datetime
);
CREATE TABLE fina_fk_docu(
  d_id uniqueidentifier NOT NULL DEFAULT (lower(hex(randomblob(4)))||'-'||lower(hex(randomblob(2)))||'-4'||substr(lower(hex(randomblob(2))),2)||'-'||substr('89ab',1+(abs(random())%4),1)||substr(lower(hex(randomblob(2))),2)||'-'||lower(hex(randomblob(6)))) PRIMARY KEY,
  d_no text,
  d_item integer,
  d_order text,
  d_sum real DEFAULT 0,
  d_rem text
);
CREATE TABLE fina_order_main(
  p_no text NOT NULL,
  p_type uniqueidentifier,
  p_jxcdate text,
  p_item integer,
  p_date datetime,
  p_provider uniqueidentifier,
  p_account uniqueidentifier,
  p_depart uniqueidentifier,
  p_jbr uniqueidentifier,
  p_sum real DEFAULT 0,
  p_rem text,
  p_post bit DEFAULT 0,
  p_input uniqueidentifier,
  p_inputtime datetime DEFAULT (datetime('now','localtime')),
  p_edit uniqueidentifier,
  p_edittime datetime,
  p_countitem uniqueidentifier,
  PRIMARY KEY(p_no,p_type)
);

CREATE INDEX ix_store_in_docu_no ON store_in_docu(d_no);
CREATE INDEX ix_store_main_docu ON store_main_docu(d_store,d_pro,d_jxcdate);
CREATE INDEX ix_store_main_docu_no ON store_main_docu(d_no);
CREATE INDEX ix_fina_docu ON fina_docu(d_account,d_jxcdate);
CREATE INDEX ix_fina_yf_main_docu ON fina_yf_main_docu(d_provider,d_jxcdate);
CREATE INDEX ix_sale_docu_no ON sale_docu(d_no,d_posid);
CREATE INDEX ix_sale_docu_temp_no ON sale_docu_temp(d_no,d_posid);
CREATE INDEX ix_fina_fk_docu_no ON fina_fk_docu(d_no);

-- ===== views =====
CREATE VIEW v_usr_display AS
select * from r_display;
CREATE VIEW v_main_company_type AS
select 0 as d_no,'供应商' as d_name union all select 1,'客户' union all select 2,'销售点';
CREATE VIEW v_main_company_class AS
select d_id,d_no,d_parid,d_name,d_allname,d_deep,d_sort from main_company_class;
CREATE VIEW v_main_company_area AS
select d_id,d_no,d_parid,d_name,d_allname,d_deep,d_sort from main_company_class where d_type=2;
CREATE VIEW v_main_company AS
select a.*,c.d_allname as d_classname,r.d_allname as d_areaname,j.d_name as d_jbrname,
t.d_name as d_typename,u1.d_name as d_inputname,u2.d_name as d_editname
from main_company a
left join main_company_class c on c.d_id=a.d_class
left join main_company_class r on r.d_id=a.d_area
left join main_jbr j on j.d_id=a.d_jbr
left join v_main_company_type t on t.d_no=a.d_type
left join r_usr u1 on u1.d_id=a.d_input
left join r_usr u2 on u2.d_id=a.d_edit;
CREATE VIEW v_main_provider AS
select a.d_id,a.d_no,a.d_name,a.d_linkman,a.d_tel,a.d_jbr,j.d_name as d_jbrname,a.d_enable
from main_company a left join main_jbr j on j.d_id=a.d_jbr where a.d_type=0;
CREATE VIEW v_main_jbr AS
select d_id,d_no,d_name,d_sort from main_jbr where d_enable=1;
CREATE VIEW v_search_base_jbr AS
select d_id,d_no,d_name,d_sort from main_jbr where d_enable=1;
CREATE VIEW v_search_base_dep AS
select d_id,d_no,d_name,d_sort from main_depart where d_enable=1;
CREATE VIEW v_main_store AS
select d_id,d_no,d_name,d_sort,d_enable from main_store;
CREATE VIEW v_main_count AS
select d_id,d_no,d_name,d_sort,d_wastion from main_count where d_enable=1;
CREATE VIEW v_main_pro AS
select a.*,c.d_allname as d_classname,ifnull(b.d_name,a.d_brand) as d_brandname,
p.d_no as d_providerno,p.d_name as d_providername
from main_pro a
left join main_pro_class c on c.d_id=a.d_class
left join main_pro_brand b on b.d_id=a.d_brand
left join main_company p on p.d_id=a.d_provider;
CREATE VIEW v_lcb_pro AS
select d_id,d_no,d_name,d_barcode from main_pro;
CREATE VIEW v_lcb_proclass AS
select d_id,d_no,d_allname,d_sort from main_pro_class;
CREATE VIEW v_lcb_vipclass AS
select d_id,d_name,d_sort from main_vip_class where d_enable=1;
CREATE VIEW v_main_vipprice AS
select 'd_buyprice' as d_no,'进价' as d_name union all select 'd_saleprice','零售价' union all select 'd_memberprice','会员价';
CREATE VIEW v_main_sex AS
select 1 as d_no,'男' as d_name,1 as d_sort union all select 0,'女',2;
CREATE VIEW v_main_enable AS
select -1 as d_no,'全部' as d_name union all select 1,'有效' union all select 0,'无效';
CREATE VIEW v_main_js AS
select 1 as d_no,'未结算' as d_name union all select 2,'部分结算' union all select 3,'已结算';
CREATE VIEW v_main_vip AS
select a.*,c.d_name as d_classname from main_member a
left join main_vip_class c on c.d_id=a.d_class where a.d_parid is null;
CREATE VIEW v_main_vip_family AS
select a.*,c.d_name as d_classname from main_member a
left join main_vip_class c on c.d_id=a.d_class where a.d_parid is not null;
CREATE VIEW v_main_vip_all AS
select m.d_id,m.d_no,m.d_name,m.d_tel,m.d_jf,m.d_class,c.d_name as d_classname,c.d_price,c.d_discount,
c.d_isjf,m.d_startdate,m.d_enddate,m.d_enable
from main_member m left join main_vip_class c on c.d_id=m.d_class;
CREATE VIEW v_buy_in_main AS
select a.*,d.d_name as p_departname,j.d_name as p_jbrname,c.d_name as p_providername,
u1.d_name as p_inputname,u2.d_name as p_editname
from store_in_main a
left join main_depart d on d.d_id=a.p_depart
left join main_jbr j on j.d_id=a.p_jbr
left join main_company c on c.d_id=a.p_provider
left join r_usr u1 on u1.d_id=a.p_input
left join r_usr u2 on u2.d_id=a.p_edit
where a.p_type='3765427a-6a46-4a31-b2ae-878481937526';
CREATE VIEW v_buy_back_main AS
select a.*,d.d_name as p_departname,j.d_name as p_jbrname,c.d_name as p_providername,
u1.d_name as p_inputname,u2.d_name as p_editname
from store_in_main a
left join main_depart d on d.d_id=a.p_depart
left join main_jbr j on j.d_id=a.p_jbr
left join main_company c on c.d_id=a.p_provider
left join r_usr u1 on u1.d_id=a.p_input
left join r_usr u2 on u2.d_id=a.p_edit
where a.p_type='76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd';
CREATE VIEW v_buy_in_docu AS
select a.*,s.d_no as d_storeno,s.d_name as d_storename,p.d_no as d_prono,p.d_name as d_proname,
p.d_barcode,p.d_spec
from store_in_docu a
left join main_store s on s.d_id=a.d_store
left join main_pro p on p.d_id=a.d_pro;
CREATE VIEW v_sale_out_main_temp AS
select a.*,m.d_no as p_memberno,m.d_name as p_membername,j.d_name as p_jbrname,j.d_no as p_jbrno,
u.d_name as p_inputname
from sale_main_temp a
left join main_member m on m.d_id=a.p_member
left join main_jbr j on j.d_id=a.p_jbr
left join r_usr u on u.d_id=a.p_input;
CREATE VIEW v_sale_out_main AS
select a.*,m.d_no as p_memberno,m.d_name as p_membername,j.d_name as p_jbrname,j.d_no as p_jbrno,
u.d_name as p_inputname
from sale_main a
left join main_member m on m.d_id=a.p_member
left join main_jbr j on j.d_id=a.p_jbr
left join r_usr u on u.d_id=a.p_input;
CREATE VIEW v_sale_out_docu_temp AS
select a.*,p.d_spec,ifnull(b.d_name,p.d_brand) as d_brandname,c.d_allname as d_classname,
p.d_buyprice,p.d_saleprice,p.d_memberprice
from sale_docu_temp a
left join main_pro p on p.d_id=a.d_pro
left join main_pro_brand b on b.d_id=p.d_brand
left join main_pro_class c on c.d_id=p.d_class;
CREATE VIEW v_sale_out_docu AS
select a.*,p.d_spec,ifnull(b.d_name,p.d_brand) as d_brandname,c.d_allname as d_classname,
p.d_buyprice,p.d_saleprice,p.d_memberprice
from sale_docu a
left join main_pro p on p.d_id=a.d_pro
left join main_pro_brand b on b.d_id=p.d_brand
left join main_pro_class c on c.d_id=p.d_class;
CREATE VIEW v_sale_print_field1 AS
select 'p_no' as d_no,'单号' as d_name,1 as d_enable,1 as d_sort
union all select 'p_date','日期',1,2
union all select 'p_posid','机号',1,3
union all select 'p_ban','班次',1,4
union all select 'p_inputname','收银员',1,5
union all select 'p_jbrname','促销员',1,6
union all select 'p_memberno','会员号',1,7
union all select 'p_membername','会员名',1,8
union all select 'p_memberjf','会员积分',1,9
union all select 'p_jf','本次积分',1,10
union all select 'p_qty','数量',1,11
union all select 'p_sum','金额',1,12
union all select 'p_payitem','付款方式',1,13
union all select 'p_printtime','打印时间',1,14
union all select 'p_ss','实收',1,15
union all select 'p_zl','找零',1,16;
CREATE VIEW v_sale_print_field2 AS
select 'd_prono' as d_no,'货号' as d_name,1 as d_enable,1 as d_sort
union all select 'd_proname','品名',1,2
union all select 'd_barcode','条码',1,3
union all select 'd_unit','单位',1,4
union all select 'd_qty','数量',1,5
union all select 'd_price','单价',1,6
union all select 'd_discount','折扣',1,7
union all select 'd_je','金额',1,8
union all select 'd_discountje','优惠',1,9;
CREATE VIEW v_rep_sale_docu AS
select a.*,j.d_name as d_jbrname,u.d_name as d_editname
from rep_sale_docu a
left join main_jbr j on j.d_id=a.d_jbr
left join r_usr u on u.d_id=a.d_edit;
CREATE VIEW v_store_main AS
select a.d_id,a.d_jxcdate,a.d_store,s.d_name as d_storename,a.d_no,p.d_no as d_prono,p.d_name as d_proname,
p.d_barcode,p.d_spec,p.d_unit,a.d_qc,a.d_in,a.d_out,a.d_qm,a.d_lastbuy,a.d_lastsale,a.d_lastsave
from (select d_id,d_jxcdate,d_store,d_no,d_qc,d_in,d_out,d_qm,d_lastbuy,d_lastsale,d_lastsave from store_main
union all select d_id,d_jxcdate,d_store,d_no,d_qc,d_in,d_out,d_qm,d_lastbuy,d_lastsale,d_lastsave from store_main_history) a
left join main_store s on s.d_id=a.d_store
left join main_pro p on p.d_id=a.d_no;
CREATE VIEW v_store_main_docu AS
select a.d_id,a.d_jxcdate,a.d_store,s.d_name as d_storename,a.d_pro,p.d_no as d_prono,p.d_name as d_proname,
a.d_no,a.d_type,t.d_name as d_typename,a.d_in,a.d_out,a.d_qm,a.d_price,a.d_lastsave
from store_main_docu a
left join main_store s on s.d_id=a.d_store
left join main_pro p on p.d_id=a.d_pro
left join main_ordertype t on t.d_id=a.d_type;
CREATE VIEW v_store_pandian AS
select a.d_id,a.d_jxcdate,a.d_store,s.d_name as d_storename,a.d_pro,p.d_no as d_prono,p.d_name as d_proname,
a.d_qm,a.d_qty,a.d_qty-a.d_qm as d_diff,a.d_cost,a.d_input,u.d_name as d_inputname,a.d_inputtime
from (select d_id,d_jxcdate,d_store,d_pro,d_qm,d_qty,d_cost,d_input,d_inputtime from store_pandian
union all select d_id,d_jxcdate,d_store,d_pro,d_qm,d_qty,d_cost,d_input,d_inputtime from store_pandian_history) a
left join main_store s on s.d_id=a.d_store
left join main_pro p on p.d_id=a.d_pro
left join r_usr u on u.d_id=a.d_input;
CREATE VIEW v_cw_account_main AS
select a.d_account as d_no,c.d_name,c.d_sort,a.d_jxcdate,a.d_qc,a.d_in,a.d_out,a.d_qm,a.d_lastsave
from (select d_account,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave from fina_main
union all select d_account,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave from fin_main_history) a
left join main_count c on c.d_id=a.d_account;
CREATE VIEW v_cw_account_docu AS
select a.d_id,a.d_account,c.d_name as d_accountname,a.d_jxcdate,a.d_no,a.d_type,t.d_name as d_typename,
a.d_in,a.d_out,a.d_rem,a.d_lastsave
from fina_docu a
left join main_count c on c.d_id=a.d_account
left join main_ordertype t on t.d_id=a.d_type;
CREATE VIEW v_cw_yf_main AS
select a.d_provider as d_id,c.d_no,c.d_name,a.d_jxcdate,a.d_qc,a.d_in,a.d_out,a.d_qm,a.d_lastsave
from (select d_provider,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave from fina_yf_main
union all select d_provider,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave from fina_yf_main_history) a
left join main_company c on c.d_id=a.d_provider;
CREATE VIEW v_cw_yf_docu AS
select a.d_id,a.d_provider,c.d_name as d_providername,a.d_jxcdate,a.d_no,a.d_type,t.d_name as d_typename,
a.d_in,a.d_out,a.d_lastsave
from fina_yf_main_docu a
left join main_company c on c.d_id=a.d_provider
left join main_ordertype t on t.d_id=a.d_type;
CREATE VIEW v_cw_buy_main AS
select a.*,c.d_name as p_providername,n.d_name as p_accountname,d.d_name as p_departname,j.d_name as p_jbrname,
u1.d_name as p_inputname,u2.d_name as p_editname
from fina_fk_main a
left join main_company c on c.d_id=a.p_provider
left join main_count n on n.d_id=a.p_account
left join main_depart d on d.d_id=a.p_depart
left join main_jbr j on j.d_id=a.p_jbr
left join r_usr u1 on u1.d_id=a.p_input
left join r_usr u2 on u2.d_id=a.p_edit
where a.p_type='4b9f1d23-8c7c-44fb-ad8d-61c6e9865ac4';
CREATE VIEW v_cw_out_main AS
select a.*,c.d_name as p_providername,n.d_name as p_accountname,d.d_name as p_departname,j.d_name as p_jbrname,
u1.d_name as p_inputname,u2.d_name as p_editname,i.d_name as p_countitemname
from fina_order_main a
left join main_company c on c.d_id=a.p_provider
left join main_count n on n.d_id=a.p_account
left join main_depart d on d.d_id=a.p_depart
left join main_jbr j on j.d_id=a.p_jbr
left join r_usr u1 on u1.d_id=a.p_input
left join r_usr u2 on u2.d_id=a.p_edit
left join main_count_item i on i.d_id=a.p_countitem
where a.p_type='a15d8790-6643-4d86-bad6-d746d9cadb08';
CREATE VIEW v_cw_in_main AS
select a.*,c.d_name as p_providername,n.d_name as p_accountname,d.d_name as p_departname,j.d_name as p_jbrname,
u1.d_name as p_inputname,u2.d_name as p_editname,i.d_name as p_countitemname
from fina_order_main a
left join main_company c on c.d_id=a.p_provider
left join main_count n on n.d_id=a.p_account
left join main_depart d on d.d_id=a.p_depart
left join main_jbr j on j.d_id=a.p_jbr
left join r_usr u1 on u1.d_id=a.p_input
left join r_usr u2 on u2.d_id=a.p_edit
left join main_count_item i on i.d_id=a.p_countitem
where a.p_type='e2b4c6d8-1f3a-4b5c-9d7e-0a1b2c3d4e5f';
CREATE VIEW v_cw_buy_select AS
select a.p_no as d_no,a.p_date as d_date,a.p_type as d_type,t.d_name as d_typename,
a.p_provider as d_provider,c.d_name as d_providername,a.p_depart as d_depart,d.d_name as d_departname,
a.p_jbr as d_jbr,j.d_name as d_jbrname,a.d_sum,ifnull(f.d_yf,0) as d_yf,a.d_sum-ifnull(f.d_yf,0) as d_ye,
case when ifnull(f.d_yf,0)=0 then 1 when abs(ifnull(f.d_yf,0))<abs(a.d_sum) then 2 else 3 end as d_js,a.p_rem as d_rem
from (select *,case when p_type='76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd' then -p_sum else p_sum end as d_sum from store_in_main) a
left join main_ordertype t on t.d_id=a.p_type
left join main_company c on c.d_id=a.p_provider
left join main_depart d on d.d_id=a.p_depart
left join main_jbr j on j.d_id=a.p_jbr
left join (select k.d_order,sum(k.d_sum) as d_yf from fina_fk_docu k inner join fina_fk_main m on m.p_no=k.d_no
 where m.p_post=1 group by k.d_order) f on f.d_order=a.p_no
where a.p_post=1 and a.p_type in('3765427a-6a46-4a31-b2ae-878481937526','76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd');
CREATE VIEW v_cw_buy_docu AS
select a.*,b.p_date as d_orderdate,b.p_type as d_ordertype,t.d_name as d_ordertypename,
case when b.p_type='76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd' then -b.p_sum else b.p_sum end as d_ordersum
from fina_fk_docu a
left join store_in_main b on b.p_no=a.d_order
left join main_ordertype t on t.d_id=b.p_type;
CREATE VIEW v_sale_paylist AS
select a.*,c.d_name as d_accountname,u.d_name as d_inputname,m.p_date,m.p_sum,
v.d_no as d_memberno,v.d_name as d_membername
from sale_pay a
left join main_count c on c.d_id=a.d_account
left join r_usr u on u.d_id=a.d_input
left join sale_main m on m.p_no=a.d_no and m.p_posid=a.d_posid
left join main_member v on v.d_id=m.p_member;
CREATE VIEW V_Search_Buy_In AS
select d_no,d_name,d_type,d_sort,d_operator,d_value,d_text from sys_search where d_view='V_Search_Buy_In';
CREATE VIEW V_Search_Cw_Buy AS
select d_no,d_name,d_type,d_sort,d_operator,d_value,d_text from sys_search where d_view='V_Search_Cw_Buy';
CREATE VIEW V_Search_Cw_Order AS
select d_no,d_name,d_type,d_sort,d_operator,d_value,d_text from sys_search where d_view='V_Search_Cw_Order';

-- ===== seed rows =====
INSERT INTO main_count(d_id,d_no,d_name,d_sort,d_wastion,d_enable) VALUES('c0a80001-0000-4000-8000-000000000002','01','现金',1,1,1);
INSERT INTO main_store(d_id,d_no,d_name,d_sort,d_enable) VALUES('c0a80001-0000-4000-8000-000000000003','01','默认仓库',1,1);
INSERT INTO sys_con(d_id,d_no,d_name,d_start,d_memautoup,d_memautodown,d_inputdepart,d_inputjbr,d_jxclength,d_jxcdate,d_jxcyear,d_jxcmonth,d_jxcbegin,d_jxcend,d_dateformat,d_timeformat,d_numformat,d_buyprice,d_saleprice,d_xjaccount,d_zd1,d_zd2) VALUES('c0a80001-0000-4000-8000-000000000000','0001','welrono',datetime('now','localtime'),0,0,0,0,1,strftime('%Y%m','now','localtime'),cast(strftime('%Y','now','localtime') as integer),cast(strftime('%m','now','localtime') as integer),datetime('now','localtime','start of month'),datetime('now','localtime','start of month','+1 month','-1 day'),'yyyy-MM-dd','HH:mm:ss','0.00','d_buyprice','d_saleprice','c0a80001-0000-4000-8000-000000000002',NULL,'1.0.0.0');
INSERT INTO r_usr(d_id,d_no,d_name,d_psw,d_enable) VALUES('59873f12-57ab-4947-ba93-bb45c81b9bb4','admin','系统管理员','21232f297a57a5a743894a0e4a801fc3',1);
INSERT INTO r_grp(d_id,d_no,d_name,d_enable) VALUES('c0a80001-0000-4000-8000-000000000001','01','系统管理员组',1);
INSERT INTO r_grpusr(d_grpid,d_usrid) VALUES('c0a80001-0000-4000-8000-000000000001','59873f12-57ab-4947-ba93-bb45c81b9bb4');
INSERT INTO r_mdl(d_id,d_no,d_name,d_enable,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','01','基础资料',1,1);
INSERT INTO r_mdl(d_id,d_no,d_name,d_enable,d_sort) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','02','采购',1,2);
INSERT INTO r_mdl(d_id,d_no,d_name,d_enable,d_sort) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','03','销售',1,3);
INSERT INTO r_mdl(d_id,d_no,d_name,d_enable,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','04','财务',1,4);
INSERT INTO r_mdl(d_id,d_no,d_name,d_enable,d_sort) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','05','库存',1,5);
INSERT INTO r_mdl(d_id,d_no,d_name,d_enable,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','06','系统',1,6);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('look','查看',1);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('add','添加',2);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('edit','修改',3);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('del','删除',4);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('save','保存',5);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('cancel','取消',6);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('reload','刷新',7);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('ok','确定',8);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('dataout','导出',9);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('format','格式',10);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('upfile','附件',11);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('check','审核',12);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('recheck','反审',13);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('docu','明细',14);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('selorder','选单',15);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('search','查找',16);
INSERT INTO r_op(d_no,d_name,d_sort) VALUES('batch','批量',17);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_company','供应商资料',1);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_company_class','供应商类别',2);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_product','商品资料',3);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_product_class2','商品类别',4);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_product_brand','品牌设置',5);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_depart','部门设置',6);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_fin_xj','账户设置',7);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_jbr','促销员',8);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_jf_rule','积分规则',9);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_vip','会员资料',10);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_vip_class','会员类别',11);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_vip_num','会员号设置',12);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_xj_item','收支项目',13);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_store','仓库设置',14);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('a688a553-6380-49f0-85f1-f92a11375743','main_pos','收银机设置',15);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','buy_in_main','进货',1);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','buy_back_main','采购退货',2);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','sale_out','销售',1);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','sale_rep_docu','销售明细查询',2);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','sale_paylist','销售收款查询',3);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','cw_buy_main','采购付款',1);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','cw_in_main','账户收入单',2);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','cw_out_main','账户支出单',3);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','cw_account_main','账户资金汇总',4);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','cw_yf_main','应付统计',5);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','cw_next','系统转结',6);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','store_kc_main','库存',1);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','store_kc_pandian','仓库盘点',2);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_grp','用户组管理',1);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_grpright','用户组权限',2);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_grpusr','用户分组',3);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_mdl','功能模块设置',4);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_op','操作设置',5);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_usr','用户管理',6);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_usrright','用户权限',7);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_win','窗体设置',8);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_winop','窗口操作设置',9);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_config','系统参数',10);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_areaqx','数据分区设置',11);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_config_printstr','小票格式设置',12);
INSERT INTO r_win(d_mdlid,d_no,d_name,d_sort) VALUES('79071848-6642-49c0-b2d5-798b06d3989a','sys_dbmanage','数据维护',13);
INSERT INTO r_winop(d_winid,d_opid) SELECT w.d_id,o.d_id FROM r_win w,r_op o ORDER BY w.d_mdlid,w.d_sort,o.d_sort;
INSERT INTO r_grpright(d_grpid,d_mdlid,d_win,d_op) SELECT 'c0a80001-0000-4000-8000-000000000001',w.d_mdlid,w.d_no,o.d_no FROM r_win w,r_op o ORDER BY w.d_mdlid,w.d_sort,o.d_sort;
INSERT INTO main_ordertype(d_id,d_name,d_nohead,d_table) VALUES('3765427a-6a46-4a31-b2ae-878481937526','进货单','JH','store_in_main');
INSERT INTO main_ordertype(d_id,d_name,d_nohead,d_table) VALUES('76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd','退货单','TH','store_in_main');
INSERT INTO main_ordertype(d_id,d_name,d_nohead,d_table) VALUES('06f19341-0375-47d5-8a9b-1c862994b553','销售单','XS','sale_main');
INSERT INTO main_ordertype(d_id,d_name,d_nohead,d_table) VALUES('4b9f1d23-8c7c-44fb-ad8d-61c6e9865ac4','付款单','FK','fina_fk_main');
INSERT INTO main_ordertype(d_id,d_name,d_nohead,d_table) VALUES('a15d8790-6643-4d86-bad6-d746d9cadb08','支出单','ZC','fina_order_main');
INSERT INTO main_ordertype(d_id,d_name,d_nohead,d_table) VALUES('e2b4c6d8-1f3a-4b5c-9d7e-0a1b2c3d4e5f','收入单','SR','fina_order_main');
INSERT INTO mast_rdlcpaper(d_id,d_no,d_sort,d_recordcount) VALUES('c0a80001-0000-4000-8000-000000000004','A4',1,30);
INSERT INTO mast_rdlc(d_no,d_name,d_path,d_page,d_sort,d_default) VALUES('3765427a-6a46-4a31-b2ae-878481937526','进货单(默认)','rdlc\buy_docu.rdlc','c0a80001-0000-4000-8000-000000000004',1,1);
INSERT INTO mast_rdlc(d_no,d_name,d_path,d_page,d_sort,d_default) VALUES('76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd','退货单(默认)','rdlc\buy_docu.rdlc','c0a80001-0000-4000-8000-000000000004',1,1);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','date(p_date,''localtime'')','开单日期',2,1);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_no','单号',0,2);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_providername','供应商',0,3);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_departname','部门',0,4);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_jbrname','经办人',0,5);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_sum','金额',1,6);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_post','已审核',3,7);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Buy_In','p_rem','备注',0,8);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','date(p_date,''localtime'')','开单日期',2,1);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_no','单号',0,2);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_providername','供应商',0,3);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_accountname','付款账户',0,4);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_jbrname','经办人',0,5);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_sum','金额',1,6);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_post','已审核',3,7);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Buy','p_rem','备注',0,8);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','date(p_date,''localtime'')','开单日期',2,1);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_no','单号',0,2);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_accountname','账户',0,3);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_countitemname','收支项目',0,4);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_jbrname','经办人',0,5);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_sum','金额',1,6);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_post','已审核',3,7);
INSERT INTO sys_search(d_view,d_no,d_name,d_type,d_sort) VALUES('V_Search_Cw_Order','p_rem','备注',0,8);

INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_no','编号',1,80,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_name','名称',2,160,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_typename','类别',3,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_classname','分类',4,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_areaname','区域',5,80,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_jbrname','经办人',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_linkman','联系人',7,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_tel','电话',8,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_fax','传真',9,100,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_email','邮箱',10,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_address','地址',11,160,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_foot','开户行',12,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_enable','有效',13,40,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_rem','备注',14,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_inputname','录入人',15,70,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_inputtime','录入时间',16,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_editname','修改人',17,70,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_company','d_edittime','修改时间',18,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_no','货号',1,80,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_name','名称',2,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_barcode','条码',3,110,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_spec','规格',4,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_unit','单位',5,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_classname','类别',6,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_brandname','品牌',7,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_buyprice','进价',8,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_saleprice','零售价',9,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_memberprice','会员价',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_cost','成本',11,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_providername','供应商',12,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_fzunit','辅助单位',13,60,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_fzrate','换算率',14,60,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_otherno','其它编号',15,80,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_cj','厂家',16,100,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_cd','产地',17,80,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_lastbuy','最近进货',18,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_lastsale','最近销售',19,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_enable','有效',20,40,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','V_main_pro','d_rem','备注',21,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_no','会员号',1,70,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_name','姓名',2,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_classname','类别',3,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_sex','性别',4,40,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_tel','电话',5,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_jf','积分',6,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_startdate','开卡日期',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_enddate','有效期至',8,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_brithday','生日',9,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_address','地址',10,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('a688a553-6380-49f0-85f1-f92a11375743','v_main_vip','d_enable','有效',11,40,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_no','单号',1,130,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_date','开单日期',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_providername','供应商',3,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_departname','部门',4,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_jbrname','经办人',5,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_qty','数量',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_sum','金额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_post','已审核',8,50,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_rem','备注',9,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_inputname','录入人',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_inputtime','录入时间',11,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_editname','修改人',12,70,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_main','p_edittime','修改时间',13,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_item1','序号',1,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_storename','仓库',2,100,4,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_proname','商品名称',3,150,4,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_prono','货号',4,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_barcode','条码',5,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_spec','规格',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_unit','单位',7,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_qty','数量',8,60,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_fzunit','辅助单位',9,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_fzrate','换算率',10,60,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_fzqty','辅助数量',11,60,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_price','单价',12,70,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_discount','折扣',13,50,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_in_docu','d_sum','金额',14,80,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_no','单号',1,130,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_date','开单日期',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_providername','供应商',3,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_departname','部门',4,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_jbrname','经办人',5,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_qty','数量',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_sum','金额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_post','已审核',8,50,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_rem','备注',9,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_inputname','录入人',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_inputtime','录入时间',11,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_editname','修改人',12,70,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_main','p_edittime','修改时间',13,120,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_item1','序号',1,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_storename','仓库',2,100,4,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_proname','商品名称',3,150,4,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_prono','货号',4,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_barcode','条码',5,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_spec','规格',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_unit','单位',7,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_qty','数量',8,60,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_fzunit','辅助单位',9,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_fzrate','换算率',10,60,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_fzqty','辅助数量',11,60,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_price','单价',12,70,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_discount','折扣',13,50,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('b8e31440-7342-4d84-8fc2-191901f01da3','v_buy_back_docu','d_sum','金额',14,80,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_item','序号',1,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_prono','货号',2,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_proname','品名',3,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_barcode','条码',4,110,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_spec','规格',5,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_unit','单位',6,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_qty','数量',7,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_sprice','原价',8,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_price','单价',9,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_discount','折扣',10,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_je','金额',11,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_discountje','优惠',12,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_jf','积分',13,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','v_sale_out','d_kc','库存',14,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_ban','班次',1,110,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_no','小票号',2,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_date','日期',3,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_posid','机号',4,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_jbrname','促销员',5,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_memberno','会员号',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_membername','会员名',7,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_membertel','会员电话',8,90,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_prono','货号',9,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_proname','品名',10,140,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_barcode','条码',11,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_qty','数量',12,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_price','单价',13,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_je','金额',14,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_discountje','优惠',15,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_jf','积分',16,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_cx','促销',17,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_cbdj2','成本',18,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_lr','利润',19,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_recbdj','成本错误',20,60,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Rep_Sale_docu','d_editname','收银员',21,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getordermain','p_no','单号',1,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getordermain','p_date','日期',2,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getordermain','p_membername','会员',3,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getordermain','p_jbrname','促销员',4,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getordermain','p_qty','数量',5,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getordermain','p_sum','金额',6,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','p_no','单号',1,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','p_date','日期',2,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','p_membername','会员',3,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','p_sum','金额',4,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','d_ss','已付',5,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','p_payye','挂账金额',6,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_getpay','d_edittime','最后付款',7,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_no','小票号',1,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_posid','机号',2,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_date','收款时间',3,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_accountname','收款账户',4,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_sum','收款金额',5,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','p_sum','单据金额',6,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_membername','会员',7,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','V_Sale_Paylist','d_inputname','收银员',8,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_no','货号',1,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_name','名称',2,160,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_barcode','条码',3,110,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_spec','规格',4,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_unit','单位',5,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_saleprice','零售价',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_memberprice','会员价',7,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_brandname','品牌',8,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('9fb7e23d-63fe-48df-8944-98a937e104ae','saleop_pro','d_classname','类别',9,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_storename','仓库',1,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_prono','货号',2,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_proname','名称',3,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_barcode','条码',4,110,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_spec','规格',5,70,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_unit','单位',6,50,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_qc','期初',7,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_in','入库',8,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_out','出库',9,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_qm','结存',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_lastbuy','最近进货',11,130,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_lastsale','最近销售',12,130,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main','d_lastsave','最后变动',13,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_no','单据号',1,140,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_typename','类型',2,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_lastsave','时间',3,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_in','入库',4,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_out','出库',5,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_qm','结存',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_store_main_docu','d_price','单价',7,70,0,0,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_inputtime','盘点时间',1,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_storename','仓库',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_prono','货号',3,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_proname','名称',4,140,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_qm','账面数量',5,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_qty','实盘数量',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_diff','盈亏数量',7,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_cost','平均成本',8,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('34b761f5-d5d1-4eff-8d60-3b2c6f77af13','V_Store_pandian','d_inputname','盘点人',9,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_main','d_name','账户',1,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_main','d_qc','期初金额',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_main','d_in','收入',3,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_main','d_out','支出',4,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_main','d_qm','期末金额',5,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_main','d_lastsave','最后变动',6,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_accountname','账户',1,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_no','单据号',2,140,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_typename','类型',3,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_lastsave','时间',4,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_in','收入',5,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_out','支出',6,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_qm','余额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_account_docu','d_rem','备注',8,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_no','单号',1,130,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_date','开单日期',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_providername','供应商',3,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_accountname','付款账户',4,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_departname','部门',5,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_jbrname','经办人',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_sum','金额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_post','已审核',8,50,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_rem','备注',9,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_inputname','录入人',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_main','p_inputtime','录入时间',11,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_no','单号',1,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_typename','类型',2,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_date','开单日期',3,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_providername','供应商',4,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_departname','部门',5,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_jbrname','经办人',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_sum','金额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_yf','已付',8,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_ye','未付',9,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_select','d_rem','备注',10,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_no','单号',1,130,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_date','开单日期',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_accountname','账户',3,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_countitemname','收支项目',4,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_departname','部门',5,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_jbrname','经办人',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_sum','金额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_post','已审核',8,50,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_rem','备注',9,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_inputname','录入人',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_out_main','p_inputtime','录入时间',11,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_no','单号',1,130,0,1,0,1,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_date','开单日期',2,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_accountname','账户',3,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_countitemname','收支项目',4,100,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_departname','部门',5,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_jbrname','经办人',6,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_sum','金额',7,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_post','已审核',8,50,1,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_rem','备注',9,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_inputname','录入人',10,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_in_main','p_inputtime','录入时间',11,120,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_item','序号',1,40,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_order','单据号',2,140,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_ordertypename','类型',3,60,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_orderdate','开单日期',4,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_ordersum','单据金额',5,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_sum','付款金额',6,90,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_buy_docu','d_rem','备注',7,150,0,1,1,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_no','编号',1,80,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_name','供应商',2,150,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_qc','期初应付',3,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_in','本期增加',4,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_out','本期减少',5,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_qm','期末应付',6,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_main','d_lastsave','最后变动',7,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_providername','供应商',1,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_no','单据号',2,140,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_typename','类型',3,70,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_lastsave','时间',4,130,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_in','增加',5,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_out','减少',6,90,0,1,0,0,0,0,0);
INSERT INTO r_display(d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_type,d_display,d_edit,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit) VALUES('005b8d7a-b8a5-4fc6-b782-8003e0de33b6','V_cw_yf_docu','d_qm','余额',7,90,0,1,0,0,0,0,0);

COMMIT;
