-- Depreciation: asset settings, monthly schedule, journal entries, grid layouts and procedures.
-- Needs db/10_core.sql (ame_mt_ite, ame_mt_ite_gro, ame_mt_acc, ame_mt_acc_set, ame_sys_type, ame_sys_grid,
-- ame_sys_dec); the FA_METHOD_DEPRECIATION rows are in 90_settings.sql.
-- Rows of ame_mt_ite_fa_sd and ame_gl_je_det are added by position (A_MDA/A_DTS): keep the column order.

CREATE TABLE IF NOT EXISTS ame_mt_ite_fa (
  var_id      VARCHAR(50)  NOT NULL PRIMARY KEY,
  var_location VARCHAR(50) NULL DEFAULT '',
  var_po      VARCHAR(50)  NULL DEFAULT '',
  var_serial  VARCHAR(100) NULL DEFAULT '',
  dat_expiry  DATE         NULL,
  tin_used    TINYINT(1)   NOT NULL DEFAULT 0,
  var_meth    VARCHAR(50)  NULL DEFAULT '',
  dat_beg     DATE         NULL,          -- last day of the first depreciation month
  dat_pur     DATE         NULL,
  int_periody INT          NOT NULL DEFAULT 0,
  int_periodm INT          NOT NULL DEFAULT 0,
  dou_cost    DOUBLE       NOT NULL DEFAULT 0,
  dou_salvage DOUBLE       NOT NULL DEFAULT 0,
  tin_ob      TINYINT(1)   NOT NULL DEFAULT 0,
  dat_ob      DATE         NULL,          -- last day of the opening-balance month (tin_ob = 1)
  int_jid     INT          NOT NULL DEFAULT 0, -- opening-balance journal entry, 0 = none
  -- The asset's row goes and is renamed with its item, so the browse set (INDEX_NUM over this
  -- table) always holds exactly the fixed assets.
  FOREIGN KEY (var_id) REFERENCES ame_mt_ite (var_id) ON DELETE CASCADE ON UPDATE CASCADE
);

-- One row per month of the recovery period (rebuilt by FA_ITE_SET.MyGenerateSchedule).
CREATE TABLE IF NOT EXISTS ame_mt_ite_fa_sd (
  var_id     VARCHAR(50) NOT NULL,
  dat_month  DATE        NOT NULL,        -- month end
  dou_depre  DOUBLE      NOT NULL DEFAULT 0,
  dou_accum  DOUBLE      NOT NULL DEFAULT 0,
  dou_book   DOUBLE      NOT NULL DEFAULT 0,
  tin_posted TINYINT(1)  NOT NULL DEFAULT 0,
  int_jid    INT         NOT NULL DEFAULT 0, -- entry that posted the month
  PRIMARY KEY (var_id, dat_month)
);

CREATE TABLE IF NOT EXISTS ame_gl_je (
  int_jid    INT          NOT NULL PRIMARY KEY,
  dat_date   DATE         NULL,
  var_desc   VARCHAR(255) NULL DEFAULT '',
  var_status VARCHAR(20)  NOT NULL DEFAULT 'Unposted',   -- 'Posted' / 'Unposted'
  var_create VARCHAR(50)  NULL,
  dat_create DATETIME     NULL,
  var_modify VARCHAR(50)  NULL,
  dat_modify DATETIME     NULL
);

CREATE TABLE IF NOT EXISTS ame_gl_je_det (
  int_jid     INT          NOT NULL,
  int_line    INT          NOT NULL,
  var_accid   VARCHAR(50)  NULL DEFAULT '',
  var_modid   VARCHAR(50)  NULL DEFAULT '',   -- FA_DEPRE_EXP / FA_ACCU_DEPRE for depreciation lines
  var_itemid  VARCHAR(50)  NULL DEFAULT '',
  var_doctype VARCHAR(20)  NULL DEFAULT '',   -- '' = period posting, 'OB' = opening balance
  var_desc    VARCHAR(255) NULL DEFAULT '',
  dou_debit   DOUBLE       NOT NULL DEFAULT 0,
  dou_credit  DOUBLE       NOT NULL DEFAULT 0,
  PRIMARY KEY (int_jid, int_line),
  KEY ix_ame_gl_je_det_item (var_itemid)
);

-- Grid layouts of FA_ITE_LIS (GridProperty: columns named var_header in int_col order; var_type T text, D date, N number).
DELETE FROM ame_sys_grid WHERE var_id IN ('FA-LIS', 'FA-SCH');
INSERT INTO ame_sys_grid (var_id, int_col, var_header, var_type, int_width) VALUES
 ('FA-LIS', 0, 'Asset ID', 'T', 100),
 ('FA-LIS', 1, 'Asset Name', 'T', 200),
 ('FA-LIS', 2, 'Item Group ID', 'T', 100),
 ('FA-LIS', 3, 'Location', 'T', 100),
 ('FA-LIS', 4, 'Depreciation Method', 'T', 130),
 ('FA-LIS', 5, 'Recovery Period (YY/MM)', 'T', 90),
 ('FA-LIS', 6, 'Depreciation Start Date', 'D', 110),
 ('FA-LIS', 7, 'Last Posting Date', 'D', 110),
 ('FA-LIS', 8, 'Purchase Date', 'D', 110),
 ('FA-LIS', 9, 'Cost', 'N', 110),
 ('FA-LIS', 10, 'Salvage Value', 'N', 110),
 ('FA-LIS', 11, 'Accumulated Depreciation', 'N', 130),
 ('FA-LIS', 12, 'Book Value', 'N', 110),
 ('FA-SCH', 0, 'No.', 'T', 50),
 ('FA-SCH', 1, 'Month Ending', 'D', 110),
 ('FA-SCH', 2, 'Depreciation Expense', 'N', 130),
 ('FA-SCH', 3, 'Accumulated Depreciation', 'N', 130),
 ('FA-SCH', 4, 'Book Value', 'N', 130),
 ('FA-SCH', 5, 'Status', 'T', 80),
 ('FA-SCH', 6, 'Entry No', 'T', 80);

DELIMITER $$

-- Setup Depreciation: 0 methods, 1 decimals (int_amt), 2 the asset's settings (one row per asset).
DROP PROCEDURE IF EXISTS AME_PRO_LOAD_MT_ITE_FA $$
CREATE PROCEDURE AME_PRO_LOAD_MT_ITE_FA(IN P1 VARCHAR(255))
BEGIN
  SELECT var_id, var_name FROM ame_sys_type WHERE var_id = 'FA_METHOD_DEPRECIATION' ORDER BY int_sort;
  SELECT int_amt FROM ame_sys_dec WHERE var_id = 'DEC_FUN';
  SELECT T1.var_id,
         COALESCE(T2.var_meth, '') AS var_meth,
         COALESCE(T2.dat_beg, CURDATE()) AS dat_beg,
         COALESCE(T2.dat_pur, CURDATE()) AS dat_pur,
         COALESCE(T2.int_periody, 0) AS int_periody,
         COALESCE(T2.int_periodm, 0) AS int_periodm,
         COALESCE(T2.dou_cost, 0) AS dou_cost,
         COALESCE(T2.dou_salvage, 0) AS dou_salvage,
         COALESCE(T2.dou_cost, 0) - COALESCE(T2.dou_salvage, 0) AS dou_depre,
         COALESCE(T2.tin_ob, 0) AS tin_ob,
         COALESCE(T2.dat_ob, CURDATE()) AS dat_ob,
         COALESCE(T2.int_jid, 0) AS int_jid
    FROM ame_mt_ite T1 LEFT JOIN ame_mt_ite_fa T2 ON T1.var_id = T2.var_id
   WHERE T1.var_id = P1;
END $$

-- P1 'FA'; P2 'LIST' | 'SCHEDULE' (P3 asset) | 'JE_HIS' (P3 asset) | 'JE' (P3 last day of the period).
DROP PROCEDURE IF EXISTS AME_PRO_LOAD_DETAIL $$
CREATE PROCEDURE AME_PRO_LOAD_DETAIL(IN P1 VARCHAR(255), IN P2 VARCHAR(255), IN P3 VARCHAR(255))
BEGIN
  IF P1 = 'FA' AND P2 = 'LIST' THEN
    -- Columns in the order of grid FA-LIS; accumulated = posted months only.
    SELECT T1.var_id AS 'Asset ID',
           COALESCE(T1.var_name, '') AS 'Asset Name',
           COALESCE(T1.var_groupid, '') AS 'Item Group ID',
           COALESCE(T2.var_location, '') AS 'Location',
           COALESCE(T2.var_meth, '') AS 'Depreciation Method',
           CONCAT(LPAD(COALESCE(T2.int_periody, 0), 2, '0'), '/', LPAD(COALESCE(T2.int_periodm, 0), 2, '0')) AS 'Recovery Period (YY/MM)',
           T2.dat_beg AS 'Depreciation Start Date',
           S.dat_last AS 'Last Posting Date',
           T2.dat_pur AS 'Purchase Date',
           COALESCE(T2.dou_cost, 0) AS 'Cost',
           COALESCE(T2.dou_salvage, 0) AS 'Salvage Value',
           COALESCE(S.dou_accum, 0) AS 'Accumulated Depreciation',
           COALESCE(T2.dou_cost, 0) - COALESCE(S.dou_accum, 0) AS 'Book Value'
      FROM ame_mt_ite T1
      LEFT JOIN ame_mt_ite_fa T2 ON T1.var_id = T2.var_id
      LEFT JOIN (SELECT var_id, MAX(dat_month) AS dat_last, SUM(dou_depre) AS dou_accum
                   FROM ame_mt_ite_fa_sd WHERE tin_posted = 1 GROUP BY var_id) S ON S.var_id = T1.var_id
     WHERE T1.var_type = 'Fixed Asset'
     ORDER BY T1.var_id;

  ELSEIF P1 = 'FA' AND P2 IN ('SCHEDULE', 'JE_HIS') THEN
    IF P2 = 'SCHEDULE' THEN
      -- Columns in the order of grid FA-SCH.
      SELECT CAST(ROW_NUMBER() OVER (ORDER BY dat_month) AS INT) AS 'No.',
             dat_month AS 'Month Ending',
             dou_depre AS 'Depreciation Expense',
             dou_accum AS 'Accumulated Depreciation',
             dou_book AS 'Book Value',
             IF(tin_posted = 1, 'Posted', '') AS 'Status',
             IF(tin_posted = 1, int_jid, NULL) AS 'Entry No'
        FROM ame_mt_ite_fa_sd WHERE var_id = P3 ORDER BY dat_month;
    ELSE
      -- Posted journal lines of the asset; the entry key stays the first column (FA_ITE_HIS opens it).
      SELECT T1.int_jid AS 'Entry No',
             T1.dat_date AS 'Date',
             T2.int_line AS 'Line',
             COALESCE(T2.var_accid, '') AS 'Account ID',
             COALESCE(T3.var_name, '') AS 'Account Name',
             COALESCE(T2.var_desc, '') AS 'Description',
             COALESCE(T2.var_doctype, '') AS 'Doc Type',
             T2.dou_debit AS 'Debit',
             T2.dou_credit AS 'Credit'
        FROM ame_gl_je T1
        JOIN ame_gl_je_det T2 ON T1.int_jid = T2.int_jid
        LEFT JOIN ame_mt_acc T3 ON T3.var_id = T2.var_accid
       WHERE T2.var_itemid = P3 AND T1.var_status = 'Posted'
       ORDER BY T1.dat_date, T1.int_jid, T2.int_line;
    END IF;
    -- Header row (labels of FA_ITE_LIS / FA_ITE_HIS).
    SELECT CONCAT(T1.var_id, ' - ', COALESCE(T1.var_name, '')) AS var_id,
           COALESCE(DATE_FORMAT(T2.dat_beg, '%d-%b-%Y'), '') AS dat_beg,
           COALESCE(T2.dou_cost, 0) AS dou_cost,
           COALESCE(T2.var_meth, '') AS var_meth,
           CONCAT(LPAD(COALESCE(T2.int_periody, 0), 2, '0'), '/', LPAD(COALESCE(T2.int_periodm, 0), 2, '0')) AS var_life
      FROM ame_mt_ite T1 JOIN ame_mt_ite_fa T2 ON T1.var_id = T2.var_id
     WHERE T1.var_id = P3;

  ELSEIF P1 = 'FA' AND P2 = 'JE' THEN
    -- Unposted schedule months of the period, one row per asset, with its two accounts.
    DROP TEMPORARY TABLE IF EXISTS tmp_fa_je;
    CREATE TEMPORARY TABLE tmp_fa_je AS
    SELECT S.var_id, COALESCE(T1.var_name, '') AS var_name,
           COALESCE(T1.var_groupid, '') AS var_groupid, COALESCE(G.var_name, '') AS var_groupname,
           S.dou_depre,
           COALESCE((SELECT A.var_accid FROM ame_mt_acc_set A WHERE A.var_type = 'FA_DEPRE_EXP'
                      AND A.var_groupid = S.var_id ORDER BY A.var_subgroupid LIMIT 1), '') AS var_exp,
           COALESCE((SELECT A.var_accid FROM ame_mt_acc_set A WHERE A.var_type = 'FA_ACCU_DEPRE'
                      AND A.var_groupid = S.var_id ORDER BY A.var_subgroupid LIMIT 1), '') AS var_accu,
           CONCAT('Depreciation ', DATE_FORMAT(S.dat_month, '%b-%Y'), ' - ', S.var_id) AS var_desc
      FROM ame_mt_ite_fa_sd S
      JOIN ame_mt_ite T1 ON T1.var_id = S.var_id
      LEFT JOIN ame_mt_ite_gro G ON G.var_id = T1.var_groupid
     WHERE S.tin_posted = 0
       AND S.dat_month BETWEEN DATE_FORMAT(DATE(P3), '%Y-%m-01') AND LAST_DAY(DATE(P3));

    SELECT 0 AS 'Select', var_groupid AS 'Item Group ID', MAX(var_groupname) AS 'Item Group Name',
           SUM(dou_depre) AS 'Depreciation Expense'
      FROM tmp_fa_je GROUP BY var_groupid ORDER BY var_groupid;

    SELECT 0 AS 'Select', var_groupid AS 'Item Group ID', var_id AS 'Asset ID', var_name AS 'Asset Name',
           dou_depre AS 'Depreciation Expense'
      FROM tmp_fa_je ORDER BY var_groupid, var_id;

    -- Lines: N = 1 debit (expense), N = 2 credit (accumulated depreciation).
    SELECT L.var_accid AS 'Account ID', COALESCE(MAX(C.var_name), '') AS 'Account Name',
           SUM(L.dou_debit) AS 'Debit', SUM(L.dou_credit) AS 'Credit'
      FROM (SELECT N.n, IF(N.n = 1, T.var_exp, T.var_accu) AS var_accid,
                   IF(N.n = 1, T.dou_depre, 0) AS dou_debit, IF(N.n = 2, T.dou_depre, 0) AS dou_credit
              FROM tmp_fa_je T CROSS JOIN (SELECT 1 AS n UNION ALL SELECT 2) N) L
      LEFT JOIN ame_mt_acc C ON C.var_id = L.var_accid
     GROUP BY L.n, L.var_accid ORDER BY L.n, L.var_accid;

    SELECT T.var_id AS 'Asset ID', IF(N.n = 1, 'FA_DEPRE_EXP', 'FA_ACCU_DEPRE') AS 'Type',
           IF(N.n = 1, T.var_exp, T.var_accu) AS 'Account ID', COALESCE(C.var_name, '') AS 'Account Name',
           T.var_desc AS 'Description',
           IF(N.n = 1, T.dou_depre, 0) AS 'Debit', IF(N.n = 2, T.dou_depre, 0) AS 'Credit'
      FROM tmp_fa_je T CROSS JOIN (SELECT 1 AS n UNION ALL SELECT 2) N
      LEFT JOIN ame_mt_acc C ON C.var_id = IF(N.n = 1, T.var_exp, T.var_accu)
     ORDER BY T.var_groupid, T.var_id, N.n;

    DROP TEMPORARY TABLE IF EXISTS tmp_fa_je;
  END IF;
END $$

-- P3 1 posts entry P1 (user P2), 0 unposts it.
DROP PROCEDURE IF EXISTS AME_PRO_POST_GL_JE_2 $$
CREATE PROCEDURE AME_PRO_POST_GL_JE_2(IN P1 INT, IN P2 VARCHAR(255), IN P3 INT)
BEGIN
  UPDATE ame_gl_je SET var_status = IF(P3 = 1, 'Posted', 'Unposted'), var_modify = P2, dat_modify = NOW()
   WHERE int_jid = P1;
END $$

DELIMITER ;
