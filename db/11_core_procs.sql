-- Core procedures and functions. Callers pass positional IN parameters P1..Pn.
DELIMITER //

-- P1 'DEC_FUN': table 0 = decimals (int_qty, int_price, int_per, int_amt); table 1 = base currency (var_id).
CREATE OR REPLACE PROCEDURE AME_PRO_LOAD_CUR_RATE_DEC(IN P1 VARCHAR(50), IN P2 VARCHAR(50))
BEGIN
  SELECT int_qty, int_price, int_per, int_amt FROM ame_sys_dec WHERE var_id = P1;
  SELECT var_id, var_name FROM ame_mt_cur WHERE tin_default = 1 ORDER BY var_id LIMIT 1;
END//

CREATE OR REPLACE PROCEDURE AME_PRO_SYS_PREFIX_CUSTOM()
BEGIN
  SELECT var_id AS `Module Id`, var_type AS `Type`, var_format AS `Format`, int_next AS `Next Number`
  FROM ame_sys_prefix ORDER BY var_type, var_id;
END//

-- Next ID of prefix P1 (type P2): the run of '#' in the format becomes the zero-padded number.
-- P3 = 0 only peeks; P3 = 1 takes the number (the counter moves on).
CREATE OR REPLACE FUNCTION AME_FUN_PREFIX_CUSTOM(P1 VARCHAR(50), P2 VARCHAR(50), P3 INT) RETURNS VARCHAR(255)
MODIFIES SQL DATA
BEGIN
  DECLARE v_format VARCHAR(100);
  DECLARE v_next INT;
  DECLARE v_len INT;
  IF P3 = 1 THEN
    UPDATE ame_sys_prefix SET int_next = int_next + 1 WHERE var_id = P1 AND var_type = P2;
    SET v_next = (SELECT int_next - 1 FROM ame_sys_prefix WHERE var_id = P1 AND var_type = P2);
  ELSE
    SET v_next = (SELECT int_next FROM ame_sys_prefix WHERE var_id = P1 AND var_type = P2);
  END IF;
  SET v_format = (SELECT var_format FROM ame_sys_prefix WHERE var_id = P1 AND var_type = P2);
  IF v_format IS NULL THEN
    RETURN NULL;
  END IF;
  SET v_len = LENGTH(v_format) - LENGTH(REPLACE(v_format, '#', ''));
  IF v_len = 0 THEN
    RETURN CONCAT(v_format, v_next);
  END IF;
  RETURN REPLACE(v_format, REPEAT('#', v_len), IF(LENGTH(v_next) > v_len, v_next, LPAD(v_next, v_len, '0')));
END//

-- The user's default prefix (Module Id) of type P2, else the first prefix of that type.
CREATE OR REPLACE FUNCTION AME_FUN_PREFIX_CUSTOM_DEF(P1 VARCHAR(50), P2 VARCHAR(50)) RETURNS VARCHAR(50)
READS SQL DATA
BEGIN
  RETURN COALESCE(
    (SELECT T2.var_id FROM ame_sys_prefix_user T1 JOIN ame_sys_prefix T2 ON T2.var_id = T1.var_prefixid
      WHERE T1.var_userid = P1 AND T1.var_type = P2 AND T2.var_type = P2 LIMIT 1),
    (SELECT var_id FROM ame_sys_prefix WHERE var_type = P2 ORDER BY var_id LIMIT 1));
END//

-- General setup rows: Type, code (column 1), name (column 2).
CREATE OR REPLACE PROCEDURE AME_PRO_LOAD_MT_GEN_SET()
BEGIN
  SELECT T1.var_type AS `Type`, COALESCE(T1.var_value, '') AS `Code`, COALESCE(T2.var_name, '') AS `Name`
  FROM ame_mt_gen_set T1 LEFT JOIN ame_mt_acc T2 ON T2.var_id = T1.var_value
  ORDER BY T1.var_type;
END//

-- Stock of item P1 per location (table 5 of AME_PRO_LOAD_MT_ITE): the posted lines of the modules
-- that move stock (view ame_doc_line, db/20_docs.sql), in as +, out as -.
CREATE OR REPLACE PROCEDURE AME_PRO_LOAD_MT_ITE_STOCK(IN P1 VARCHAR(50))
BEGIN
  SELECT var_location, SUM(int_sign * dou_qty) AS dou_qty_oh, SUM(int_sign * dou_amount) AS dou_balance
  FROM ame_doc_line
  WHERE var_itemid = P1 AND int_sign <> 0 AND var_status = 'Posted'
  GROUP BY var_location ORDER BY var_location;
END//

-- Item P1 (user P2): 0 item row; 1 dat_created, dat_lastupd; 2 its account links (var_type, var_accid,
-- var_name); 3 its unit rows; 4 its price rows; 5 stock per location.
CREATE OR REPLACE PROCEDURE AME_PRO_LOAD_MT_ITE(IN P1 VARCHAR(50), IN P2 VARCHAR(50))
BEGIN
  SELECT * FROM ame_mt_ite WHERE var_id = P1;
  SELECT CAST(COALESCE(dat_create, NOW()) AS DATETIME) AS dat_created,
         CAST(COALESCE(dat_modify, dat_create, NOW()) AS DATETIME) AS dat_lastupd
  FROM ame_mt_ite WHERE var_id = P1;
  SELECT T1.var_type, T1.var_accid, COALESCE(T2.var_name, '') AS var_name
  FROM ame_mt_acc_set T1 LEFT JOIN ame_mt_acc T2 ON T2.var_id = T1.var_accid
  WHERE T1.var_groupid = P1 AND T1.var_type IN ('IC', 'FA_ACCU_DEPRE', 'FA_DEPRE_EXP');
  SELECT * FROM ame_mt_ite_uom WHERE var_id = P1;
  SELECT * FROM ame_mt_ite_pri WHERE var_id = P1;
  CALL AME_PRO_LOAD_MT_ITE_STOCK(P1);
END//

-- Look-up lists: P1 text (matches code or name), P2 'TRUE' = active only; column 0 code, column 1 name.
CREATE OR REPLACE PROCEDURE AME_PRO_DIALOG_MT_ITE_FA(IN P1 VARCHAR(255), IN P2 VARCHAR(10))
BEGIN
  SELECT var_id AS `Item ID`, COALESCE(var_name, '') AS `Item Name`, COALESCE(var_uomid, '') AS `Uom Id`
  FROM ame_mt_ite
  WHERE var_type = 'Fixed Asset'
    AND (UPPER(P2) <> 'TRUE' OR COALESCE(tin_inactive, 0) = 0)
    AND (var_id LIKE CONCAT('%', COALESCE(P1, ''), '%') OR var_name LIKE CONCAT('%', COALESCE(P1, ''), '%'))
  ORDER BY var_id;
END//

CREATE OR REPLACE PROCEDURE AME_PRO_DIALOG_MT_ITE_GRO_FA(IN P1 VARCHAR(255), IN P2 VARCHAR(10))
BEGIN
  SELECT var_id AS `Group ID`, COALESCE(var_name, '') AS `Group Name`, COALESCE(var_prefix, '') AS `Prefix Number`
  FROM ame_mt_ite_gro
  WHERE var_type = 'Fixed Asset'
    AND (UPPER(P2) <> 'TRUE' OR COALESCE(tin_inactive, 0) = 0)
    AND (var_id LIKE CONCAT('%', COALESCE(P1, ''), '%') OR var_name LIKE CONCAT('%', COALESCE(P1, ''), '%'))
  ORDER BY var_id;
END//

CREATE OR REPLACE PROCEDURE AME_PRO_DIALOG_MT_UOM(IN P1 VARCHAR(255), IN P2 VARCHAR(10))
BEGIN
  SELECT var_id AS `UOM ID`, COALESCE(var_name, '') AS `UOM Name`
  FROM ame_mt_uom
  WHERE (UPPER(P2) <> 'TRUE' OR COALESCE(tin_inactive, 0) = 0)
    AND (var_id LIKE CONCAT('%', COALESCE(P1, ''), '%') OR var_name LIKE CONCAT('%', COALESCE(P1, ''), '%'))
  ORDER BY var_id;
END//

CREATE OR REPLACE PROCEDURE AME_PRO_DIALOG_MT_VEN(IN P1 VARCHAR(255), IN P2 VARCHAR(10))
BEGIN
  SELECT var_id AS `Vendor ID`, COALESCE(var_name, '') AS `Vendor Name`
  FROM ame_mt_ven
  WHERE (UPPER(P2) <> 'TRUE' OR COALESCE(tin_inactive, 0) = 0)
    AND (var_id LIKE CONCAT('%', COALESCE(P1, ''), '%') OR var_name LIKE CONCAT('%', COALESCE(P1, ''), '%'))
  ORDER BY var_id;
END//

CREATE OR REPLACE PROCEDURE AME_PRO_DIALOG_MT_ACC(IN P1 VARCHAR(255), IN P2 VARCHAR(10))
BEGIN
  SELECT var_id AS `Account ID`, COALESCE(var_name, '') AS `Account Name`
  FROM ame_mt_acc
  WHERE (UPPER(P2) <> 'TRUE' OR COALESCE(tin_inactive, 0) = 0)
    AND (var_id LIKE CONCAT('%', COALESCE(P1, ''), '%') OR var_name LIKE CONCAT('%', COALESCE(P1, ''), '%'))
  ORDER BY var_id;
END//

CREATE OR REPLACE PROCEDURE AME_PRO_DIALOG_MT_LOC(IN P1 VARCHAR(255), IN P2 VARCHAR(10))
BEGIN
  SELECT var_id AS `Location ID`, COALESCE(var_name, '') AS `Location Name`
  FROM ame_mt_loc
  WHERE (UPPER(P2) <> 'TRUE' OR COALESCE(tin_inactive, 0) = 0)
    AND (var_id LIKE CONCAT('%', COALESCE(P1, ''), '%') OR var_name LIKE CONCAT('%', COALESCE(P1, ''), '%'))
  ORDER BY var_id;
END//

DELIMITER ;
