-- The account-set database (*.PIS): the tables and columns the program reads and writes.
-- Make a ready account set with: sqlite3 demo.PIS < src/schema.sql
-- Folders, templates and their details are joined with cascading update and delete, so renaming
-- or deleting a folder or a template carries on to the rows under it.
CREATE TABLE 票据种类表 (票据种类 TEXT(255) PRIMARY KEY);
CREATE TABLE 票据模板表 (
  票据种类 TEXT(255) REFERENCES 票据种类表 (票据种类) ON UPDATE CASCADE ON DELETE CASCADE,
  票据模板名称 TEXT(255) PRIMARY KEY, 背景图片 OLEObject, 页宽 DOUBLE, 页高 DOUBLE, 顶边距 DOUBLE,
  左边距 DOUBLE, 正向 BIT DEFAULT 0, 冻结列 INTEGER, 行高 DOUBLE, 模板公式 MEMO);
CREATE TABLE 模板明细表 (
  票据模板名称 TEXT(255) REFERENCES 票据模板表 (票据模板名称) ON UPDATE CASCADE ON DELETE CASCADE,
  控件名称 TEXT(255), M控件类型 TEXT(255), M加锁 BIT DEFAULT 0, M宽度 DOUBLE, M高度 DOUBLE, M顶边距 DOUBLE,
  M左边距 DOUBLE, M字体 TEXT(255), M预置数据 MEMO, MC1 TEXT(255), MC2 TEXT(255), MC3 TEXT(255),
  MC4 TEXT(255), MC5 TEXT(255), MC6 TEXT(255), MT1 TEXT(255), MT2 TEXT(255), MT3 TEXT(255),
  MT4 TEXT(255), MT5 TEXT(255), MT6 TEXT(255), p是否打印 BIT DEFAULT 0, p宽度 DOUBLE, p高度 DOUBLE,
  p顶边距 DOUBLE, p左边距 DOUBLE, p字符间隔 DOUBLE, p字体 TEXT(255), p自动换行 BIT DEFAULT 0,
  p缩小字体填充 BIT DEFAULT 0, 关联表名 TEXT(255), 关联列名 TEXT(255), TAB INTEGER, 默认分组 TEXT(255),
  分组 TEXT(255), 查询表列宽 DOUBLE, 查询表位置 INTEGER);
CREATE TABLE 票据账户 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 票据账户名称 TEXT(255), 票据模板名称 TEXT(255));
CREATE TABLE 资料总表 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 表名 TEXT(255), 列名 TEXT(255), 显示 TEXT(255),
  数据类型 TEXT(255), 排序 INTEGER);
CREATE TABLE 页面设置 (所属窗体 TEXT(255), 横向 BIT DEFAULT 0, 打印机 TEXT(255), 上 DOUBLE, 下 DOUBLE, 左 DOUBLE, 右 DOUBLE,
  页宽 DOUBLE, 页高 DOUBLE, 纸张 TEXT(255));
CREATE TABLE 账套设置 (单位名称 TEXT(255), 启用期间 TEXT(255), 当前期间 TEXT(255), 备份路径 TEXT(255),
  最后备份日期 DATETIME, 备份周期 INTEGER, 结账前备份 BIT DEFAULT 0);
CREATE TABLE 出纳凭证 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 所属窗体 TEXT(255), 账户代码 TEXT(255),
  会计期间 DOUBLE, 日期 DATETIME, 结算方式 TEXT(255), 结算号 TEXT(255), 摘要 TEXT(255), 借方金额 DOUBLE,
  贷方金额 DOUBLE, 过账 TEXT(255));
CREATE TABLE 账户管理 (账户类别 TEXT(255), 账户名称 TEXT(255), 开户银行 TEXT(255), 银行账号 TEXT(255),
  账户代码 TEXT(255), 币别 TEXT(255), 日记账启用期初余额 DOUBLE, 日记账调整后余额 DOUBLE,
  对账单启用期初余额 DOUBLE, 对账单调整后余额 DOUBLE, 启用 BIT DEFAULT 0);
CREATE TABLE 打印方案表 (打印机名称 TEXT(255), 顶边距 DOUBLE, 左边距 DOUBLE, 正向 BIT DEFAULT 0);
-- 禁用功能: the functions barred to that user, separated by commas.
CREATE TABLE 系统登录表 (用户名称 TEXT(255) PRIMARY KEY, 用户密码 TEXT(255), 禁用功能 MEMO);
CREATE TABLE 多票联查 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 票据模板名称 TEXT(255), 票据号码 TEXT(255));
CREATE TABLE 关联方案 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT(255));
CREATE TABLE 过滤方案 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT(255));
CREATE TABLE 排序 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT(255));
CREATE TABLE 识别方案 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT(255));
CREATE TABLE 识别关系 (ID INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT(255));
INSERT INTO 系统登录表 (用户名称, 用户密码) VALUES ('系统管理员', '');
INSERT INTO 账套设置 VALUES ('示例单位', '2009年01月', '2009年01月', '', NULL, 0, 0);
INSERT INTO 票据种类表 VALUES ('常用票据');
