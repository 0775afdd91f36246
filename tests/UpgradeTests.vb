''' <summary>
''' Builds a zipped backup in the old format with SQLite, runs the upgrade menu command on it, and
''' checks the new account set both directly and by logging into it. OldBackup writes the old tables
''' with Sql, zips the database file and deletes the unzipped copy, so the upgrade can only read it
''' from the archive. The two answers give the backup path first and the new account set's path
''' second.
''' </summary>
Public Class UpgradeTests
    ''' <summary>Text as the 2008 database keeps it in its OLE object columns: UTF-16 bytes, as an SQL literal.</summary>
    Private Shared Function Utf16(ByVal text As String) As String
        ' Encoding.Unicode gives little-endian UTF-16, and BitConverter's hex with the hyphens
        ' removed becomes a blob literal; for example, "A" becomes X'4100'.
        Return "X'" & BitConverter.ToString(System.Text.Encoding.Unicode.GetBytes(text)).Replace("-", "") & "'"
    End Function

    ''' <summary>A 2008 backup: a zip whose one entry is the old database.</summary>
    Private Shared Function OldBackup() As String
        ' The database goes into its own subfolder so that the folder can be deleted once the file
        ' is zipped.
        Dim old As String = Path.Combine(Dir, "old", "2008.MDB")
        Directory.CreateDirectory(Path.GetDirectoryName(old))
        Sql(old, "CREATE TABLE 资料表 (表名 TEXT, 列名 OLEObject, 列宽 TEXT, 数据 OLEObject);" &
            "INSERT INTO 资料表 VALUES ('客户'," & Utf16("名称" & vbTab & "电话") & ",'100'," & Utf16("甲" & vbTab & "1" & vbLf & "乙'" & vbTab & "2") & ");" &
            "CREATE TABLE 票据种类表 (票据种类 TEXT);INSERT INTO 票据种类表 VALUES ('发票');" &
            "CREATE TABLE 票据模板表 (票据种类 TEXT, 票据模板名称 TEXT, 背景图片 OLEObject, 页宽 DOUBLE, 页高 DOUBLE, 顶边距 DOUBLE, 左边距 DOUBLE, 横向 BIT, 模板公式 MEMO);" &
            "INSERT INTO 票据模板表(票据种类,票据模板名称,横向) VALUES ('发票','支票',-1);" &
            "CREATE TABLE 模板明细表 (票据模板名称 TEXT, 控件名称 TEXT, M控件类型 TEXT, M加锁 BIT, M宽度 DOUBLE, M高度 DOUBLE, M顶边距 DOUBLE, M左边距 DOUBLE, M字体 TEXT, M预置数据 MEMO," &
            " MC1 TEXT, MC2 TEXT, MC3 TEXT, MC4 TEXT, MC5 TEXT, MC6 TEXT, MT1 TEXT, MT2 TEXT, MT3 TEXT, MT4 TEXT, MT5 TEXT, MT6 TEXT, p是否打印 BIT, p宽度 DOUBLE, p高度 DOUBLE, p顶边距 DOUBLE, p左边距 DOUBLE," &
            " p字符间隔 DOUBLE, p字体 TEXT, p自动换行 BIT, p缩小字体填充 BIT, 关联表名称 TEXT, 关联表字段 TEXT, TAB TEXT, 默认分组 TEXT, 分组 TEXT, 查询表列宽 TEXT, 查询表位置 INTEGER," &
            " 查询表数据 OLEObject, 套打表数据 OLEObject, 套打表位置 INTEGER);" &
            "INSERT INTO 模板明细表(票据模板名称,控件名称,M控件类型,MT1,MT3,查询表位置,查询表数据,套打表位置,套打表数据) VALUES " &
            "('支票','直线1','直线',NULL,NULL,-1," & Utf16("") & ",3," & Utf16("") & ")," &
            "('支票','备注','标签','文本',NULL,-2," & Utf16("") & ",4," & Utf16("") & ")," &
            "('支票','金额.','金额明细','数字','5',1," & Utf16("12.5" & vbTab & " ") & ",2," & Utf16("7") & ")," &
            "('支票','照片','图片',NULL,NULL,0," & Utf16(" " & vbTab & " ") & ",0," & Utf16(" ") & ")," &
            "('支票','日期','日期','2007年1月1日',NULL,2," & Utf16("2009-03-15" & vbTab & "2009-03-16") & ",1," & Utf16("2009-03-17") & ");" &
            "CREATE TABLE 打印方案表 (打印机名称 TEXT, 顶边距 DOUBLE, 左边距 DOUBLE, 横向 BIT);" &
            "CREATE TABLE 系统登录表 (用户名称 TEXT, 用户密码 TEXT);INSERT INTO 系统登录表 VALUES ('系统管理员','1');" &
            "CREATE TABLE 账套信息表 (单位名称 TEXT, 启用期间 TEXT, 当前期间 TEXT, 备份路径 TEXT, 最后备份日期 DATETIME, 备份周期 INTEGER);" &
            "INSERT INTO 账套信息表 VALUES ('旧单位','2009年01月','2009年02月','',NULL,0);" &
            "CREATE TABLE 账户管理 (ID INTEGER, 账户类别 TEXT, 账户名称 TEXT, 开户银行 TEXT, 银行账号 TEXT, 币种 TEXT, 日记账期初余额 DOUBLE, 对账单期初余额 DOUBLE, 状态 BIT);" &
            "INSERT INTO 账户管理 VALUES (3,'银行','工行','工商银行','001','人民币',100,90,-1);" &
            "CREATE TABLE 出纳账簿 (所属窗体 TEXT, 账户名称 TEXT, 日期 DATETIME, 结算方式 TEXT, 结算号 TEXT, 摘要 TEXT, 借方金额 DOUBLE, 贷方金额 DOUBLE);" &
            "INSERT INTO 出纳账簿 VALUES ('银行日记账','工行','2009-03-15','支票','1','收款',50,0),('银行日记账','无此账户','2009-03-16','','','',1,0)")
        Dim aib As String = Path.Combine(Dir, "2008.AIB")
        Using zip As Compression.ZipArchive = New Compression.ZipArchive(File.Create(aib), Compression.ZipArchiveMode.Create)
            Using source As Stream = File.OpenRead(old), target As Stream = zip.CreateEntry("2008.MDB").Open()
                source.CopyTo(target)
            End Using
        End Using
        Directory.Delete(Path.GetDirectoryName(old), True)
        Return aib
    End Function

    <Fact>
    Public Sub A2008BackupBecomesAnAccountSetThatLogsIn()
        ' The current account set holds a template and query table of its own, and the check on
        ' the upgraded file shows that neither is carried into it.
        StartAndLogin("INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES ('常用票据','旧模板');CREATE TABLE [票据查询_旧模板] (ID INTEGER PRIMARY KEY AUTOINCREMENT)")
        Dim aib As String = OldBackup()
        Dim upgraded As String = Path.Combine(Dir, "新账套.PIS")
        Answering(Sub() ClickItem(Forms.FrmMain.C1MainMenu1.Items, "升级2008账套"), aib, upgraded)
        Assert.Empty(Messages)
        ' NewAccountSet made Dir the current directory, so Login.ini there must now hold the new
        ' account set's path, which the login form then offers.
        Assert.Equal(upgraded, File.ReadAllText("Login.ini"))
        Assert.Equal(0L, Sql(upgraded, "SELECT COUNT(*) FROM sqlite_master WHERE name='票据查询_旧模板'"))
        ' Data rows split at line breaks and cells at tabs, and the quote in 乙' survives the SQL.
        Assert.Equal("甲|1|乙'|2", Sql(upgraded, "SELECT group_concat(名称 || '|' || 电话, '|') FROM [资料表_客户]"))
        ' 资料总表 lists the columns in 排序 order, with ID placed before the two header names.
        Assert.Equal("ID,名称,电话", Sql(upgraded, "SELECT group_concat(列名) FROM (SELECT 列名 FROM 资料总表 WHERE 表名='客户' ORDER BY 排序)"))
        Assert.Equal("2010年1月1日", Sql(upgraded, "SELECT MT1 FROM 模板明细表 WHERE 控件名称='日期'"))
        Assert.Equal("百", Sql(upgraded, "SELECT MT3 FROM 模板明细表 WHERE 控件名称='金额.'"))
        ' Each query data blob holds two tab-separated values, which gives two records; the label
        ' 备注 receives no data.
        Assert.Equal(2L, Sql(upgraded, "SELECT COUNT(*) FROM [票据查询_支票] WHERE 日期 IS NOT NULL AND 备注 IS NULL"))
        ' Each batch blob holds one value, which gives one record; the blank picture value becomes
        ' NULL.
        Assert.Equal(1L, Sql(upgraded, "SELECT COUNT(*) FROM [批量套打_支票] WHERE 照片 IS NULL AND 金额=7 AND 日期 LIKE '2009-03-17%' AND 备注 IS NULL"))
        Assert.Equal("缩放", Sql(upgraded, "SELECT MT2 FROM 模板明细表 WHERE 控件名称='照片'"))
        ' The ledger row for 工行 becomes a voucher under that account's ID, 3.
        Assert.Equal(1L, Sql(upgraded, "SELECT COUNT(*) FROM 出纳凭证 WHERE 账户代码=3 AND 借方金额=50"))
        ' The adjusted journal balance must equal the opening journal balance of 100, not the
        ' statement's 90.
        Assert.Equal(100.0, Sql(upgraded, "SELECT 日记账调整后余额 FROM 账户管理"))

        Answering(Sub() ClickItem(Forms.FrmMain.C1MainMenu1.Items, "打开账套"))
        Assert.Equal(upgraded, Forms.FrmLogin.C1DropDownControl1.Value)
        Forms.FrmLogin.TextBox1.Text = "1"
        Answering(Sub() Forms.FrmLogin.BtnOK.PerformClick())
        Assert.Equal("旧单位", Forms.FrmMdi.单位名称.Text)
        Assert.Equal("2009年02月", Forms.FrmMdi.当前期间.Text)
        Assert.Equal(0, Forms.FrmMain.C1DockingTab1.FindPage("发票"))
        Assert.Equal("支票", Forms.FrmMain.MyFlex.Item(0, 0))
        ' ClickStart(False) runs a cashier step, and its effect is checked as the current period
        ' moving on by one month.
        CashierTests.ClickStart(False)
        Assert.Equal("2009年03月", Sql(upgraded, "SELECT 当前期间 FROM 账套设置"))
    End Sub
End Class
