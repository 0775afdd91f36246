''' <summary>
''' Drives the folder and template commands of the main window's topic bar against an account set
''' seeded with Setup, then reads the database back through Db or Sql. Each command goes through
''' Link, which clicks the named link and hands its answers, in order, to the dialogs that open.
''' Before that, a test selects a grid cell or a tab so the command acts on it. The checks follow a
''' template's rows in 票据模板表 and 模板明细表 and its 票据查询_ table as they move with it on copy, rename,
''' delete, export and import.
''' </summary>
Public Class TemplateTests
    ''' <summary>
    ''' One template 支票 in folder 常用票据, with one detail row 金额 and a 票据查询_支票 table holding one
    ''' record, so each of the three places its data lives can be checked.
    ''' </summary>
    Private Const Setup As String = "INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES ('常用票据','支票');" &
        "INSERT INTO 模板明细表(票据模板名称,控件名称) VALUES ('支票','金额');" &
        "CREATE TABLE [票据查询_支票] (ID INTEGER PRIMARY KEY AUTOINCREMENT, 金额 DOUBLE);" &
        "INSERT INTO [票据查询_支票](金额) VALUES (12.5)"

    ''' <summary>
    ''' The answers become Answering's queue; any dialog after the last answer is answered OK.
    ''' </summary>
    Private Sub Link(ByVal text As String, ByVal ParamArray answers() As Object)
        Answering(Sub() ClickLink(Forms.FrmMain.票据打印, text), answers)
    End Sub

    <Fact>
    Public Sub FoldersAreMadeRenamedAndDeleted()
        StartAndLogin(Setup)
        Link("新建票夹", "发票")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 票据种类表 WHERE 票据种类='发票'"))
        ' Making the same folder a second time must leave a single row and add no tab; the two
        ' tabs are 常用票据 and 发票.
        Link("新建票夹", "发票")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 票据种类表 WHERE 票据种类='发票'"))
        Assert.Equal(2, Forms.FrmMain.C1DockingTab1.TabPages.Count)
        ' Selecting and focusing the tab strip makes 重命名 act on the folder, not a template; the
        ' rename is checked through the template row that moves with the folder.
        Forms.FrmMain.C1DockingTab1.SelectedIndex = 0
        Forms.FrmMain.C1DockingTab1.Select()
        Link("重命名", "支出票据")
        Assert.Equal("支出票据", Db("SELECT 票据种类 FROM 票据模板表 WHERE 票据模板名称='支票'"))
        ' Deleting the folder also removes its templates, their detail rows and their 票据查询_
        ' tables.
        Link("删除票夹", "OK")
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 票据模板表"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 模板明细表"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM sqlite_master WHERE name='票据查询_支票'"))
    End Sub

    <Fact>
    Public Sub NewTemplateOpensItsDesignAndRefusesAnEmptyName()
        StartAndLogin(Setup)
        ' The first OK with an empty name must raise the 不能为空 message, which the helper answers OK
        ' while the click waits; the second click, with 收据, creates the template in the current
        ' folder and opens its design window.
        Link("新建票据", New Action(Of Form)(Sub(f)
                                              CType(f, 得实票据通.Frm新建票据).BtnOK.PerformClick()
                                              CType(f, 得实票据通.Frm新建票据).模板名称.Text = "收据"
                                              CType(f, 得实票据通.Frm新建票据).BtnOK.PerformClick()
                                          End Sub))
        Assert.Contains(Messages, Function(m) m.Contains("不能为空"))
        Assert.Equal("常用票据", Db("SELECT 票据种类 FROM 票据模板表 WHERE 票据模板名称='收据'"))
        Assert.Equal("票据设计 - 收据", Forms.Frm票据设计.Text)
        Assert.True(Forms.Frm票据设计.Visible)
    End Sub

    <Fact>
    Public Sub CopyPasteMakesANumberedCopyAndDeleteRemovesIt()
        StartAndLogin(Setup)
        Forms.FrmMain.MyFlex.RowSel = 0
        Link("复制票据")
        Link("粘贴票据")
        ' Pasting under the same name gives 支票(2): the detail rows are copied, while the new query
        ' table starts empty instead of carrying the record.
        Assert.Equal("常用票据", Db("SELECT 票据种类 FROM 票据模板表 WHERE 票据模板名称='支票(2)'"))
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 模板明细表 WHERE 票据模板名称='支票(2)'"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM [票据查询_支票(2)]"))
        Assert.Equal("支票(2)", Forms.FrmMain.MyFlex.Item(0, 1))
        ' With RowSel 0, ColSel 1 points at the copy in the second cell, which 删除票据 then removes
        ' together with its table.
        Forms.FrmMain.MyFlex.ColSel = 1
        Link("删除票据", "OK")
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 票据模板表 WHERE 票据模板名称='支票(2)'"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM sqlite_master WHERE name='票据查询_支票(2)'"))
    End Sub

    <Fact>
    Public Sub ExportThenImportGivesTheTemplateAgain()
        StartAndLogin(Setup)
        Dim file As String = Path.Combine(Dir, "支票.TIS")
        Forms.FrmMain.MyFlex.RowSel = 0
        ' The first answer is the path typed into the save dialog, and the second is OK for the
        ' dialog that follows.
        Link("导出模板", file, "OK")
        Assert.Equal(1L, Sql(file, "SELECT COUNT(*) FROM 模板明细表"))
        ' The exported file keeps the detail rows and has a 票据查询 table with no records.
        Assert.Equal(0L, Sql(file, "SELECT COUNT(*) FROM 票据查询"))
        Link("导入模板", file, "OK")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 模板明细表 WHERE 票据模板名称='支票(2)'"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM [票据查询_支票(2)]"))
        ' Each import of the same file takes the next free number, so the batch import makes
        ' 支票(3).
        Link("批量导入模板", file, "OK")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 模板明细表 WHERE 票据模板名称='支票(3)'"))
    End Sub

    <Fact>
    Public Sub ExportOfATemplateWithAnAccountLeavesOutTheAccountColumns()
        StartAndLogin("INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES ('常用票据','收据');INSERT INTO 票据账户(票据模板名称) VALUES ('收据');" &
                      "CREATE TABLE [票据查询_收据] (ID INTEGER PRIMARY KEY AUTOINCREMENT, 金额 DOUBLE, 票据号码 TEXT, 领用 BIT, 报销 BIT, 核销 BIT, 作废 BIT, 领用人 TEXT, 领用日期 DATETIME, 报销人 TEXT, 报销日期 DATETIME)")
        Dim file As String = Path.Combine(Dir, "收据.TIS")
        Forms.FrmMain.MyFlex.RowSel = 0
        Link("导出模板", file, "OK")
        ' The template has a 票据账户 row, and only two of its query table's eleven columns reach the
        ' export, 金额 among them.
        Assert.Equal(2L, Sql(file, "SELECT COUNT(*) FROM pragma_table_info('票据查询')"))
        Assert.Equal(1L, Sql(file, "SELECT COUNT(*) FROM pragma_table_info('票据查询') WHERE name='金额'"))
    End Sub

    <Fact>
    Public Sub RenameTemplateTakesItsTablesAndRefusesADuplicate()
        ' A second template 收据 is added so that the later rename to 收据 meets a name already in
        ' use.
        StartAndLogin(Setup & ";INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES ('常用票据','收据')")
        Forms.FrmMain.MyFlex.RowSel = 0
        Forms.FrmMain.MyFlex.Focus()
        ' Focus on the grid makes 重命名 act on the template: its detail rows and query table move to
        ' the new name, and the old table is dropped.
        Link("重命名", "现金支票")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 模板明细表 WHERE 票据模板名称='现金支票'"))
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM [票据查询_现金支票]"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM sqlite_master WHERE name='票据查询_支票'"))
        ' Renaming to an existing name must leave 现金支票 unchanged, both in the table and in the
        ' grid.
        Link("重命名", "收据")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 票据模板表 WHERE 票据模板名称='现金支票'"))
        Assert.Equal("现金支票", Forms.FrmMain.MyFlex.Item(0, 0))
    End Sub

    <Fact>
    Public Sub CutThenPasteMovesTheTemplateToAnotherFolder()
        StartAndLogin(Setup & ";INSERT INTO 票据种类表 VALUES ('发票')")
        Forms.FrmMain.MyFlex.RowSel = 0
        Link("剪切票据")
        ' After a cut, pasting into 发票 changes the template's folder instead of copying it, so the
        ' name stays 支票.
        Forms.FrmMain.C1DockingTab1.SelectedIndex = Forms.FrmMain.C1DockingTab1.FindPage("发票")
        Link("粘贴票据")
        Assert.Equal("发票", Db("SELECT 票据种类 FROM 票据模板表 WHERE 票据模板名称='支票'"))
        Assert.Equal("支票", Forms.FrmMain.MyFlex.Item(0, 0))
    End Sub

    <Fact>
    Public Sub OnlineSearchImportsFromTheTemplateServerAndShareUploads()
        StartAndLogin(Setup)
        ' These folders are served by the local HTTP and FTP servers started below; the export
        ' puts 转账支票.TIS where the download address will find it.
        Dim www As String = Path.Combine(Dir, "www", "adminpjt", "upload", "artpic")
        Dim ftp As String = Path.Combine(Dir, "ftp", "httpdocs", "UploadTIS")
        Directory.CreateDirectory(www)
        Directory.CreateDirectory(ftp)
        Forms.FrmMain.MyFlex.RowSel = 0
        Link("导出模板", Path.Combine(www, "转账支票.TIS"), "OK")
        得实票据通.My.MySettings.Default("模板下载地址") = "http://127.0.0.1:18765/adminpjt/upload/artpic/"
        得实票据通.My.MySettings.Default("模板上传地址") = "ftp://127.0.0.1:12121/httpdocs/UploadTIS/"
        Dim servers() As Diagnostics.Process = {Diagnostics.Process.Start("/usr/bin/python3", "-m http.server 18765 --bind 127.0.0.1 --directory " & Path.Combine(Dir, "www")),
                                    Diagnostics.Process.Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 12121 -w -u YOUR_FTP_USER -P YOUR_FTP_PASSWORD -d " & Path.Combine(Dir, "ftp"))}
        Try
            ' Gives both Python servers time to start listening before the first request.
            Threading.Thread.Sleep(1500)
            ' 转账 is typed as the search text, the list must show only 转账支票, and OK imports it. The
            ' two further OKs answer the dialogs that follow, and the import lands as 支票(2)
            ' because the file is a copy of 支票.
            Link("在线搜索模板", "转账", New Action(Of Form)(Sub(f)
                                                               Assert.Equal({"转账支票"}, CType(f, 得实票据通.Frm在线模板).ListBox1.Items.Cast(Of String)())
                                                               CType(f, 得实票据通.Frm在线模板).BtnOK.PerformClick()
                                                           End Sub), "OK", "OK")
            Assert.Equal(1L, Db("SELECT COUNT(*) FROM 模板明细表 WHERE 票据模板名称='支票(2)'"))
            Assert.Contains(Messages, Function(m) m.Contains("导入模板成功"))
            ' Sharing uploads the current template over FTP; exactly one file must arrive in the
            ' FTP folder, and it opens as a database with the detail row.
            Link("共享我的模板", "OK")
            Assert.Contains(Messages, Function(m) m.Contains("共享我的模板成功"))
            Assert.Equal(1L, Sql(Directory.GetFiles(ftp).Single(), "SELECT COUNT(*) FROM 模板明细表"))
        Finally
            ' The servers are stopped even when an assertion fails, so their ports are free for
            ' later runs.
            For Each p As Diagnostics.Process In servers
                If Not p.HasExited Then p.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub QueryAndBatchShowTheirTablesButNotForATemplateWithAnAccount()
        StartAndLogin(Setup)
        Forms.FrmMain.MyFlex.RowSel = 0
        Link("票据查询")
        Assert.Equal("票据查询 - 支票", Forms.Frm票据查询.Text)
        ' Two grid rows are expected from the single seeded record.
        Assert.Equal(2, Forms.Frm票据查询.C1FlexGrid1.Rows.Count)
        Link("批量套打")
        ' Opening 批量套打 must leave an empty 批量套打_支票 table, which the setup never made.
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM [批量套打_支票]"))
        Link("票据设计")
        Assert.Equal("金额", Forms.Frm票据设计.C1FlexGrid1.Item(1, 1))
        ' Once the template has an account row, 票据查询 is refused with a message naming 票据管理, while
        ' 多票联查 still opens the query window under its own title.
        Db("INSERT INTO 票据账户(票据模板名称) VALUES ('支票')")
        Link("票据查询")
        Assert.Contains(Messages, Function(m) m.Contains("票据管理"))
        Link("多票联查")
        Assert.Equal("多票联查", Forms.Frm票据查询.Text)
    End Sub
End Class
