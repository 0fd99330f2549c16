-- Settings rows the windows read when they open. No master data except what a setting points at.

INSERT INTO ame_sys_type (var_id, var_name, int_sort) VALUES
  ('POST_ST', 'All', 1), ('POST_ST', 'Posted', 2), ('POST_ST', 'Unposted', 3),
  ('DATE_RANGE', 'All', 1), ('DATE_RANGE', 'This Month', 2), ('DATE_RANGE', 'Today', 3),
  ('DATE_RANGE', 'This Year', 4), ('DATE_RANGE', 'Custom', 5),
  ('FA_METHOD_DEPRECIATION', 'Straight Line', 1), ('FA_METHOD_DEPRECIATION', 'Declining Balance', 2),
  ('FA_METHOD_DEPRECIATION', 'Sum of Years Digits', 3);

-- Number prefix for assets: IDs MT_ITE-00001, MT_ITE-00002, ...
INSERT INTO ame_sys_prefix (var_id, var_type, var_format, int_next) VALUES ('MT_ITE', 'MT-ITE', 'MT_ITE-#####', 1);

INSERT INTO ame_sys_dec (var_id, int_qty, int_price, int_per, int_amt) VALUES ('DEC_FUN', 2, 2, 2, 2);

-- Base currency.
INSERT INTO ame_mt_cur (var_id, var_name, tin_default, tin_inactive) VALUES ('USD', 'US Dollar', 1, 0);

-- Picture and attachment folder (created by the README's commands).
INSERT INTO ame_sys_config (var_id, var_name) VALUES ('IMG_PATH', '/tmp/fa_img');

-- General setup: default asset (IC) account; the account row itself is master data (tests insert 1500).
INSERT INTO ame_mt_gen_set (var_type, var_value) VALUES ('IC', '1500');

-- Rights: the start's user may do everything.
INSERT INTO ame_sys_user_right (var_userid, var_form, var_permission) VALUES ('ADMIN', '*', '*');
