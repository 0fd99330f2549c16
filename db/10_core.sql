-- Core schema: system settings, master data and the item tables the Fixed Asset windows use.
-- Not here (owned elsewhere): ame_mt_ite_fa, ame_mt_ite_fa_sd, ame_gl_je* (30_fa.sql), documents (20_docs.sql).

-- ---------------------------------------------------------------- system
CREATE TABLE ame_sys_config (
  var_id   VARCHAR(50) NOT NULL PRIMARY KEY,
  var_name VARCHAR(255)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Combo lists (POST_ST, DATE_RANGE, FA_METHOD_DEPRECIATION); column order matters (r(1) = var_name).
CREATE TABLE ame_sys_type (
  var_id   VARCHAR(50)  NOT NULL,
  var_name VARCHAR(100) NOT NULL,
  int_sort INT DEFAULT 0,
  PRIMARY KEY (var_id, var_name)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- '*' in var_form or var_permission grants all.
CREATE TABLE ame_sys_user_right (
  var_userid     VARCHAR(50) NOT NULL,
  var_form       VARCHAR(50) NOT NULL,
  var_permission VARCHAR(50) NOT NULL,
  PRIMARY KEY (var_userid, var_form, var_permission)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_sys_log (
  int_id     BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  var_userid VARCHAR(50),
  var_module VARCHAR(50),
  var_action VARCHAR(50),
  var_desc   TEXT,
  dat_log    DATETIME DEFAULT CURRENT_TIMESTAMP
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Grid layouts (rows FA-LIS / FA-SCH are added by 30_fa.sql).
CREATE TABLE ame_sys_grid (
  var_id     VARCHAR(50) NOT NULL,
  int_col    INT NOT NULL,
  var_header VARCHAR(100),
  var_type   VARCHAR(50),
  int_width  INT,
  PRIMARY KEY (var_id, int_col)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Number prefixes: var_id = "Module Id", var_type = "Type" (e.g. MT-ITE),
-- var_format = "Format" (e.g. MT_ITE-#####, the #s become the zero-padded number), int_next = next number.
CREATE TABLE ame_sys_prefix (
  var_id     VARCHAR(50) NOT NULL PRIMARY KEY,
  var_type   VARCHAR(50) NOT NULL,
  var_format VARCHAR(100) NOT NULL,
  int_next   INT NOT NULL DEFAULT 1
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- A user's default prefix per type.
CREATE TABLE ame_sys_prefix_user (
  var_userid   VARCHAR(50) NOT NULL,
  var_type     VARCHAR(50) NOT NULL,
  var_prefixid VARCHAR(50) NOT NULL,
  PRIMARY KEY (var_userid, var_type)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Decimal places (row 'DEC_FUN').
CREATE TABLE ame_sys_dec (
  var_id    VARCHAR(50) NOT NULL PRIMARY KEY,
  int_qty   INT NOT NULL DEFAULT 2,
  int_price INT NOT NULL DEFAULT 2,
  int_per   INT NOT NULL DEFAULT 2,
  int_amt   INT NOT NULL DEFAULT 2
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Option fields: definitions per form (int_form = FIELD_FORM value) and values per form and record.
CREATE TABLE ame_sys_opt_field (
  var_id      VARCHAR(50) NOT NULL PRIMARY KEY,
  int_form    INT NOT NULL DEFAULT 0,
  var_label   VARCHAR(100),
  tin_require TINYINT DEFAULT 0,
  int_sort    INT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_sys_opt_value (
  int_form    INT NOT NULL,
  var_recid   VARCHAR(50) NOT NULL,
  var_fieldid VARCHAR(50) NOT NULL,
  var_value   TEXT,
  PRIMARY KEY (int_form, var_recid, var_fieldid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- master data
-- General setup: Type (e.g. IC) -> default code (an account code for IC).
CREATE TABLE ame_mt_gen_set (
  var_type  VARCHAR(50) NOT NULL PRIMARY KEY,
  var_value VARCHAR(50)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_acc (
  var_id       VARCHAR(50) NOT NULL PRIMARY KEY,
  var_name     VARCHAR(255),
  tin_inactive TINYINT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_uom (
  var_id       VARCHAR(50) NOT NULL PRIMARY KEY,
  var_name     VARCHAR(255),
  tin_inactive TINYINT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_ven (
  var_id       VARCHAR(50) NOT NULL PRIMARY KEY,
  var_name     VARCHAR(255),
  tin_inactive TINYINT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_loc (
  var_id       VARCHAR(50) NOT NULL PRIMARY KEY,
  var_name     VARCHAR(255),
  tin_inactive TINYINT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_cur (
  var_id       VARCHAR(50) NOT NULL PRIMARY KEY,
  var_name     VARCHAR(255),
  tin_default  TINYINT DEFAULT 0,
  tin_inactive TINYINT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Account links, added by position: (type, group or item id, 'NA', account).
CREATE TABLE ame_mt_acc_set (
  var_type       VARCHAR(50) NOT NULL,
  var_groupid    VARCHAR(50) NOT NULL,
  var_subgroupid VARCHAR(50) NOT NULL,
  var_accid      VARCHAR(50) NOT NULL,
  PRIMARY KEY (var_type, var_groupid, var_subgroupid, var_accid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- items
CREATE TABLE ame_mt_ite_gro (
  var_id       VARCHAR(50) NOT NULL PRIMARY KEY,
  var_type     VARCHAR(50),
  var_name     VARCHAR(255),
  int_sort     INT DEFAULT 0,
  var_desc     TEXT,
  tin_inactive TINYINT DEFAULT 0,
  tin_pos      TINYINT DEFAULT 0,
  var_img      VARCHAR(255),
  var_prefix   VARCHAR(50),
  tin_addon    TINYINT DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Browse set of the Asset Group window (first column var_id).
CREATE VIEW ame_mt_ite_gro_fa AS
  SELECT var_id, var_type, var_name, int_sort, var_desc, tin_inactive, tin_pos, var_img, var_prefix, tin_addon
  FROM ame_mt_ite_gro
  WHERE var_type = 'Fixed Asset';

CREATE TABLE ame_mt_ite (
  var_id         VARCHAR(50) NOT NULL PRIMARY KEY,
  var_type       VARCHAR(50),
  var_name       VARCHAR(255),
  var_name_other VARCHAR(255),
  var_groupid    VARCHAR(50),
  var_uomid      VARCHAR(50),
  var_venid      VARCHAR(50),
  var_itemcode   VARCHAR(100),
  var_barcode    VARCHAR(100),
  var_desc       TEXT,
  var_desc_pur   TEXT,
  var_desc_sal   TEXT,
  dou_order_pt   DOUBLE DEFAULT 0,
  dou_order_qty  DOUBLE DEFAULT 0,
  tin_inactive   TINYINT DEFAULT 0,
  tin_vat        TINYINT DEFAULT 0,
  tin_wht        TINYINT DEFAULT 0,
  tin_sct        TINYINT DEFAULT 0,
  var_img        VARCHAR(255),
  var_prefix     VARCHAR(50),
  var_create     VARCHAR(50),
  dat_create     DATETIME,
  var_modify     VARCHAR(50),
  dat_modify     DATETIME,
  KEY (var_groupid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Units of an item, added by position: (item, unit, 0, 1, 1, 1, 1).
CREATE TABLE ame_mt_ite_uom (
  var_id    VARCHAR(50) NOT NULL,
  var_uomid VARCHAR(50) NOT NULL,
  dou_level DOUBLE DEFAULT 0,
  dou_conv  DOUBLE DEFAULT 1,
  dou_qty   DOUBLE DEFAULT 1,
  dou_pur   DOUBLE DEFAULT 1,
  dou_sal   DOUBLE DEFAULT 1,
  PRIMARY KEY (var_id, var_uomid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_ite_ass (
  var_id    VARCHAR(50) NOT NULL,
  var_assid VARCHAR(50) NOT NULL,
  dou_qty   DOUBLE DEFAULT 0,
  PRIMARY KEY (var_id, var_assid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_ite_pri (
  var_id      VARCHAR(50) NOT NULL,
  var_priceid VARCHAR(50) NOT NULL,
  dou_price   DOUBLE DEFAULT 0,
  PRIMARY KEY (var_id, var_priceid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_ite_pri_his (
  var_id      VARCHAR(50) NOT NULL,
  dat_change  DATETIME NOT NULL,
  dou_price   DOUBLE DEFAULT 0,
  PRIMARY KEY (var_id, dat_change)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE ame_mt_ite_gro_addon (
  var_id      VARCHAR(50) NOT NULL,
  var_addonid VARCHAR(50) NOT NULL,
  dou_price   DOUBLE DEFAULT 0,
  PRIMARY KEY (var_id, var_addonid)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
