-- Documents of the other modules (stand-ins): purchase (AP), sales (AR) and inventory (IC).
-- Each module has a header table (var_id = document number) and a lines table <name>_det.
-- The Fixed Asset window's Transactions / Movement tabs read the asset's lines from them.

CREATE TABLE IF NOT EXISTS ame_ap_po (
  var_id     VARCHAR(50)  NOT NULL PRIMARY KEY,        -- document number
  dat_date   DATE         NOT NULL,
  var_status VARCHAR(20)  NOT NULL DEFAULT 'Unposted', -- 'Posted' / 'Unposted'
  var_desc   VARCHAR(255) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS ame_ap_po_det (
  int_line     INT         NOT NULL,                   -- line number within the document
  var_id       VARCHAR(50) NOT NULL,                   -- document number
  var_itemid   VARCHAR(50) NOT NULL,
  var_location VARCHAR(50) NOT NULL DEFAULT '',
  dou_qty      DOUBLE      NOT NULL DEFAULT 0,
  dou_amount   DOUBLE      NOT NULL DEFAULT 0,
  PRIMARY KEY (var_id, int_line),
  KEY (var_itemid)
);

-- The other 13 modules have the same two tables.
CREATE TABLE IF NOT EXISTS ame_ap_in     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ap_in_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ap_ret    LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ap_ret_det    LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ap_dn     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ap_dn_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ar_quo    LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ar_quo_det    LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ar_so     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ar_so_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ar_in     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ar_in_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ar_ret    LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ar_ret_det    LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ar_cn     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ar_cn_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ic_tf     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ic_tf_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ic_iu     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ic_iu_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ic_icuom  LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ic_icuom_det  LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ic_ip     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ic_ip_det     LIKE ame_ap_po_det;
CREATE TABLE IF NOT EXISTS ame_ic_ia     LIKE ame_ap_po;  CREATE TABLE IF NOT EXISTS ame_ic_ia_det     LIKE ame_ap_po_det;

-- Every document line of every module, with its module code and its effect on stock:
-- int_sign +1 = into stock, -1 = out of stock, 0 = no stock effect (orders, quotations).
-- IC-TF, IC-ICUOM, IC-IP and IC-IA lines carry their own sign in dou_qty (+ in, - out).
CREATE OR REPLACE VIEW ame_doc_line
  (var_module, int_sign, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount) AS
          SELECT 'AP-PO',     0, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ap_po    JOIN ame_ap_po_det    USING (var_id)
UNION ALL SELECT 'AP-IN',     1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ap_in    JOIN ame_ap_in_det    USING (var_id)
UNION ALL SELECT 'AP-RET',   -1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ap_ret   JOIN ame_ap_ret_det   USING (var_id)
UNION ALL SELECT 'AP-DN',    -1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ap_dn    JOIN ame_ap_dn_det    USING (var_id)
UNION ALL SELECT 'AR-QUO',    0, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ar_quo   JOIN ame_ar_quo_det   USING (var_id)
UNION ALL SELECT 'AR-SO',     0, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ar_so    JOIN ame_ar_so_det    USING (var_id)
UNION ALL SELECT 'AR-IN',    -1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ar_in    JOIN ame_ar_in_det    USING (var_id)
UNION ALL SELECT 'AR-RET',    1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ar_ret   JOIN ame_ar_ret_det   USING (var_id)
UNION ALL SELECT 'AR-CN',     1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ar_cn    JOIN ame_ar_cn_det    USING (var_id)
UNION ALL SELECT 'IC-TF',     1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ic_tf    JOIN ame_ic_tf_det    USING (var_id)
UNION ALL SELECT 'IC-IU',    -1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ic_iu    JOIN ame_ic_iu_det    USING (var_id)
UNION ALL SELECT 'IC-ICUOM',  1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ic_icuom JOIN ame_ic_icuom_det USING (var_id)
UNION ALL SELECT 'IC-IP',     1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ic_ip    JOIN ame_ic_ip_det    USING (var_id)
UNION ALL SELECT 'IC-IA',     1, var_id, int_line, dat_date, var_status, var_itemid, var_location, dou_qty, dou_amount FROM ame_ic_ia    JOIN ame_ic_ia_det    USING (var_id);

DELIMITER //

-- Transactions tab: the asset's document lines.
-- P2 status 'All' (or empty) = any status; P3 range 'All' (or empty) = any date, else P4..P5;
-- P6..P19 tick the modules AP-PO, AP-IN, AP-RET, AP-DN, AR-QUO, AR-SO, AR-IN, AR-RET, AR-CN,
-- IC-TF, IC-IU, IC-ICUOM, IC-IP, IC-IA; P20 user (unused).
DROP PROCEDURE IF EXISTS AME_PRO_LOAD_MT_ITE_TRAN //
CREATE PROCEDURE AME_PRO_LOAD_MT_ITE_TRAN(
  P1 VARCHAR(255), P2 VARCHAR(255), P3 VARCHAR(255), P4 DATE, P5 DATE,
  P6 BOOLEAN, P7 BOOLEAN, P8 BOOLEAN, P9 BOOLEAN, P10 BOOLEAN, P11 BOOLEAN, P12 BOOLEAN,
  P13 BOOLEAN, P14 BOOLEAN, P15 BOOLEAN, P16 BOOLEAN, P17 BOOLEAN, P18 BOOLEAN, P19 BOOLEAN,
  P20 VARCHAR(255))
BEGIN
  -- The ticked module codes as one comma list (CONCAT_WS skips the NULLs).
  DECLARE v_mods TEXT DEFAULT CONCAT_WS(',',
    IF(P6,  'AP-PO',  NULL), IF(P7,  'AP-IN',  NULL), IF(P8,  'AP-RET', NULL), IF(P9,  'AP-DN', NULL),
    IF(P10, 'AR-QUO', NULL), IF(P11, 'AR-SO',  NULL), IF(P12, 'AR-IN',  NULL), IF(P13, 'AR-RET', NULL),
    IF(P14, 'AR-CN',  NULL), IF(P15, 'IC-TF',  NULL), IF(P16, 'IC-IU',  NULL), IF(P17, 'IC-ICUOM', NULL),
    IF(P18, 'IC-IP',  NULL), IF(P19, 'IC-IA',  NULL));

  SELECT var_module AS `Module`, var_id AS `Entry No`, int_line AS `E_N_O`, dat_date AS `Date`,
         var_status AS `Status`, var_location AS `Location`, dou_qty AS `Quantity`, dou_amount AS `Amount`
    FROM ame_doc_line
   WHERE var_itemid = P1
     AND FIND_IN_SET(var_module, v_mods) > 0
     AND (IFNULL(P2, '') IN ('', 'All') OR var_status = P2)
     AND (IFNULL(P3, '') IN ('', 'All') OR dat_date BETWEEN P4 AND P5)
   ORDER BY dat_date, var_module, var_id, int_line;
END //

-- Movement tab: the asset's stock-moving lines, quantity and amount signed (+ in, - out).
-- P2 location '' = all; P3 range 'All' (or empty) = any date, else P4..P5;
-- P6 ticked module codes joined by "','" (e.g. AP-IN','IC-TF); P7 user (unused).
DROP PROCEDURE IF EXISTS AME_PRO_LOAD_MT_ITE_MOVE //
CREATE PROCEDURE AME_PRO_LOAD_MT_ITE_MOVE(
  P1 VARCHAR(255), P2 VARCHAR(255), P3 VARCHAR(255), P4 DATE, P5 DATE, P6 TEXT, P7 VARCHAR(255))
BEGIN
  SELECT var_module AS `Module`, var_id AS `Entry No`, int_line AS `E_N_O`, dat_date AS `Date`,
         var_status AS `Status`, var_location AS `Location`,
         int_sign * dou_qty AS `Quantity`, int_sign * dou_amount AS `Amount`
    FROM ame_doc_line
   WHERE var_itemid = P1
     AND int_sign <> 0
     AND FIND_IN_SET(var_module, REPLACE(IFNULL(P6, ''), ''',''', ',')) > 0
     AND (IFNULL(P2, '') = '' OR var_location = P2)
     AND (IFNULL(P3, '') IN ('', 'All') OR dat_date BETWEEN P4 AND P5)
   ORDER BY dat_date, var_module, var_id, int_line;
END //

DELIMITER ;
