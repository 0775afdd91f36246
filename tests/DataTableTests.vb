''' <summary>
''' Exercises the 资料表 form on the 客户 table built by Setup: 资料总表 describes its columns and [资料表_客户]
''' holds three rows. Each test opens the form through Open, runs its menu commands through Command,
''' whose extra arguments answer the command's dialogs in order, and then checks the grid and the
''' database. The printing tests either capture pages as images with a PreviewPrintController or
''' watch the PDF printer's output folder.
''' </summary>
Public Class DataTableTests
    ''' <summary>
    ''' 电话 comes before 名称 in the table, but 排序 puts 名称 first, so grid column 1 shows 名称; ID has 显示
    ''' '0' and is the hidden column 0.
    ''' </summary>
    Private Const Setup As String = "INSERT INTO 资料总表(表名,列名,显示,数据类型,排序) VALUES ('客户','ID','0','整数',0),('客户','名称',NULL,NULL,1),('客户','电话',NULL,NULL,2);" &
        "CREATE TABLE [资料表_客户] (ID INTEGER PRIMARY KEY AUTOINCREMENT, 电话 TEXT(255), 名称 TEXT(255));" &
        "INSERT INTO [资料表_客户](名称,电话) VALUES ('甲','3'),('乙','1'),('丙','2')"

    ''' <summary>Starts, logs in and opens 资料表 from the 票据打印 panel.</summary>
    Private Function Open(Optional ByVal more As String = "") As 得实票据通.Frm资料表
        StartAndLogin(Setup & more)
        Answering(Sub() ClickLink(Forms.FrmMain.票据打印, "资料表"))
        Return Forms.Frm资料表
    End Function

    ''' <summary>Runs a command of Frm资料表's menus while the answers are given to its dialogs.</summary>
    Private Sub Command(ByVal text As String, ByVal ParamArray answers() As Object)
        Answering(Sub() ClickItem(Forms.Frm资料表.C1MainMenu1.Items, text), answers)
    End Sub

    ''' <summary>Whether the CUPS-PDF printer of .ci/run wrote a job into ~/PDF since then (waits up to 20 s).</summary>
    Private Function PrintedSince(ByVal started As Date) As Boolean
        Dim pdf As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        ' 100 tries at 200 ms each; any file written at or after started counts as the job.
        For i As Integer = 1 To 100
            If Directory.Exists(pdf) AndAlso Directory.GetFiles(pdf).Any(Function(f) File.GetLastWriteTime(f) >= started) Then Return True
            Threading.Thread.Sleep(200)
        Next
        Return False
    End Function

    Private Function Shown(ByVal fm As 得实票据通.Frm资料表) As String
        ' Row 0 is the header, so rows 1 to Count - 1 give the data in column 1 (名称), e.g. "甲,乙,丙"
        ' for the setup rows.
        Return String.Join(",", Enumerable.Range(1, fm.C1FlexGrid1.Rows.Count - 1).Select(Function(r) fm.C1FlexGrid1.GetDataDisplay(r, 1)))
    End Function

    <Fact>
    Public Sub ShowsTablesAndSavesAddedAndDeletedRows()
        Dim fm = Open()
        Assert.Equal("客户", fm.C1DockingTab1.SelectedTab.Text)
        Assert.Equal("名称", fm.C1FlexGrid1.GetDataDisplay(0, 1))
        Assert.Equal("甲,乙,丙", Shown(fm))
        Assert.False(fm.C1FlexGrid1.Cols(0).Visible)
        Command("新增行")
        fm.C1FlexGrid1.Item(4, 1) = "丁"
        ' 取消 drops the unsaved row: 4 rows are the header plus the three setup rows.
        Command("取消")
        Assert.Equal(4, fm.C1FlexGrid1.Rows.Count)
        Command("新增行")
        fm.C1FlexGrid1.Item(4, 1) = "丁"
        ' Row 1 is 甲, so deleting it and saving leaves 乙,丙,丁.
        fm.C1FlexGrid1.RowSel = 1
        Command("删除行")
        Command("保存")
        Assert.Equal("乙,丙,丁", Convert.ToString(Db("SELECT group_concat(名称) FROM [资料表_客户]")))
        Command("关闭")
        Assert.True(fm.IsDisposed)
    End Sub

    <Fact>
    Public Sub TablesAreAddedRenamedAndDeleted()
        Dim fm = Open()
        Command("新增表", "供应商")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 资料总表 WHERE 表名='供应商' AND 列名='ID'"))
        Assert.Equal("供应商", fm.C1DockingTab1.SelectedTab.Text)
        ' Adding a table that already exists must not add a second ID row to 资料总表.
        Command("新增表", "客户")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 资料总表 WHERE 表名='客户' AND 列名='ID'"))
        ' Renames the selected table, 供应商 since it was just added, to 厂商, in 资料总表 and in the
        ' database's table name alike.
        Command("修改表", "厂商")
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 资料总表 WHERE 表名='供应商'"))
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM sqlite_master WHERE name='资料表_厂商'"))
        Command("删除表", "OK")
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 资料总表 WHERE 表名='厂商'"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM sqlite_master WHERE name LIKE '资料表_厂商'"))
        Assert.Equal(1, fm.C1DockingTab1.TabPages.Count)
    End Sub

    <Fact>
    Public Sub ColumnsAreAddedRetypedHiddenAndDeleted()
        Dim fm = Open()
        Dim column = Function(name As String, type As String) New Action(Of Form)(Sub(f)
                                                                                     CType(f, 得实票据通.Frm资料表_列).列名.Text = name
                                                                                     CType(f, 得实票据通.Frm资料表_列).类型.Text = type
                                                                                     CType(f, 得实票据通.Frm资料表_列).BtnOK.PerformClick()
                                                                                 End Sub)
        ' An empty column name must be refused with a 不能为空 message.
        Command("新增列", column("", "文本"))
        Assert.Contains(Messages, Function(m) m.Contains("不能为空"))
        Command("新增列", column("金额", "实数"))
        ' 金额 gets 排序 3, after 电话's 2, and so shows in grid column 3.
        Assert.Equal("实数|3", Db("SELECT 数据类型 || '|' || 排序 FROM 资料总表 WHERE 表名='客户' AND 列名='金额'"))
        Assert.Equal("金额", fm.C1FlexGrid1.GetDataDisplay(0, 3))
        ' Column 2 is 电话; renaming it to 号码 as 整数 keeps the data, so 甲's '3' reads back as 3.
        fm.C1FlexGrid1.ColSel = 2
        Command("修改列", column("号码", "整数"))
        Assert.Equal(3L, Db("SELECT 号码 FROM [资料表_客户] WHERE 名称='甲'"))
        Assert.Equal("整数", Db("SELECT 数据类型 FROM 资料总表 WHERE 表名='客户' AND 列名='号码'"))
        Dim show = Function(name As String, visible As Boolean) New Action(Of Form)(Sub(f)
                                                                                       ' The column-properties dialog has exactly one
                                                                                       ' CheckedListBox, one item per column name.
                                                                                       Dim list = All(f).OfType(Of CheckedListBox).Single()
                                                                                       list.SetItemChecked(list.Items.IndexOf(name), visible)
                                                                                       CType(f.AcceptButton, Button).PerformClick()
                                                                                   End Sub)
        Command("列属性", show("名称", False))
        Assert.Equal("0", Db("SELECT 显示 FROM 资料总表 WHERE 表名='客户' AND 列名='名称'"))
        Assert.False(fm.C1FlexGrid1.Cols(1).Visible)
        Command("列属性", show("名称", True))
        ' Showing 名称 again sets its 显示 to '1', and 号码 reads '1' as well.
        Assert.Equal("1|1", Db("SELECT group_concat(显示, '|') FROM 资料总表 WHERE 表名='客户' AND 列名 IN ('名称','号码')"))
        Assert.True(fm.C1FlexGrid1.Cols(1).Visible)
        ' Column 3 is 金额, added above.
        fm.C1FlexGrid1.ColSel = 3
        Command("删除列", "OK")
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 资料总表 WHERE 列名='金额'"))
        Assert.DoesNotContain("金额", Convert.ToString(Db("SELECT sql FROM sqlite_master WHERE name='资料表_客户'")))
    End Sub

    <Fact>
    Public Sub ExportThenImportAppendsTheRows()
        Dim fm = Open()
        Dim file As String = Path.Combine(Dir, "客户.txt")
        Command("导出", file)
        ' Tab-separated, header first, only the shown columns (no ID), LF line ends and no newline
        ' after the last row.
        Assert.Equal("名称" & vbTab & "电话" & vbLf & "甲" & vbTab & "3" & vbLf & "乙" & vbTab & "1" & vbLf & "丙" & vbTab & "2", IO.File.ReadAllText(file))
        Command("导入", file)
        ' Import appends: 3 rows plus 3 imported make 6, with two 甲 rows.
        Assert.Equal(6L, Db("SELECT COUNT(*) FROM [资料表_客户]"))
        Assert.Equal(2L, Db("SELECT COUNT(*) FROM [资料表_客户] WHERE 名称='甲' AND 电话='3'"))
    End Sub

    <Fact>
    Public Sub SortFilterFindAndFreeze()
        Dim fm = Open()
        fm.C1FlexGrid1.ColSel = 2
        ' Sorting by 电话 gives 1 乙, 2 丙, 3 甲; the second sort reverses it.
        Command("排序")
        Assert.Equal("乙,丙,甲", Shown(fm))
        Command("排序")
        Assert.Equal("甲,丙,乙", Shown(fm))
        ' After the descending sort row 2 is 丙, so filtering on its cell keeps only 丙; the second
        ' 过滤 shows all 3 rows again.
        fm.C1FlexGrid1.RowSel = 2
        Command("过滤")
        Assert.Equal("丙", Shown(fm))
        Command("过滤")
        Assert.Equal(3, fm.C1FlexGrid1.Rows.Count - 1)
        fm.C1FlexGrid1.RowSel = 1
        fm.C1FlexGrid1.ColSel = 1
        Command("查找", "乙")
        Assert.Equal("乙", fm.C1FlexGrid1.GetDataDisplay(fm.C1FlexGrid1.RowSel, fm.C1FlexGrid1.ColSel))
        ' An answer of 2 must give a grid Frozen count of 3, one more than asked.
        Command("冻结列", "2")
        Assert.Equal(3, fm.C1FlexGrid1.Cols.Frozen)
    End Sub

    ''' <summary>Prints through 打印 into page images instead of the printer, stopping after page toPage.</summary>
    Private Function PrintedPages(ByVal fm As 得实票据通.Frm资料表, ByVal toPage As Integer) As Drawing.Image()
        ' Pages go into images instead of to a printer.
        Dim controller As New Drawing.Printing.PreviewPrintController
        Command("打印", New Action(Of Form)(Sub(f)
                                              ' The form's private PrintDocument field Pd gets the
                                              ' controller before OK starts the print.
                                              Dim pd = CType(fm.GetType().GetField("Pd", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(fm), Drawing.Printing.PrintDocument)
                                              pd.PrintController = controller
                                              ' Set in BeginPrint, so the range is in force when
                                              ' printing starts, capping the run at toPage.
                                              AddHandler pd.BeginPrint, Sub()
                                                                            pd.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages
                                                                            pd.PrinterSettings.ToPage = toPage
                                                                        End Sub
                                              CType(f.AcceptButton, Button).PerformClick()
                                          End Sub))
        Return controller.GetPreviewPageInfo().Select(Function(p) p.Image).ToArray()
    End Function

    <Fact>
    Public Sub PagesHoldTheLastRowAWideColumnAndPlainText()
        ' 100 mm high with 10 mm margins: 8 data rows a page.
        Dim fm = Open(";WITH RECURSIVE n(i) AS (SELECT 4 UNION ALL SELECT i+1 FROM n WHERE i<9) INSERT INTO [资料表_客户](名称,电话) SELECT 'WWWW', i FROM n")
        Db("INSERT INTO 页面设置(所属窗体,横向,打印机,上,下,左,右,页宽,页高,纸张) VALUES ('" & fm.Text & "',0,'PDF',10,10,10,10,210,100,'小票')")
        Dim pages = PrintedPages(fm, 10)
        Assert.Equal(2, pages.Length)
        ' Text in its general alignment: the first data cell (甲, 41 to 145 across and 129 to 149 down in hundredths of an inch) is inked inside its border.
        Dim page As Drawing.Bitmap = pages(0)
        ' Looks for a dark pixel in x 45 to 139 and y 132 to 145, inside that cell's border.
        Assert.True(Enumerable.Range(45, 95).Any(Function(x) Enumerable.Range(132, 14).Any(Function(y) page.GetPixel(x, y).GetBrightness() < 0.5)))
        ' A column wider than the page gets pages of its own.
        fm.C1FlexGrid1.Cols(1).Width = 800
        ' 800 hundredths of an inch is wider than the 190 mm between the margins, so each of the 2
        ' row pages needs a second page across: 4.
        Assert.Equal(4, PrintedPages(fm, 10).Length)
    End Sub

    <Fact>
    Public Sub PageSetupIsKeptAndAWideLongTablePrintsOnSeveralPages()
        ' Adds seven columns, making the table wide, and 80 rows, making 83 data rows in all.
        Dim fm = Open(";INSERT INTO 资料总表(表名,列名,排序) VALUES ('客户','地址',3),('客户','邮编',4),('客户','传真',5),('客户','网址',6),('客户','银行',7),('客户','账号',8),('客户','税号',9);" &
                      "ALTER TABLE [资料表_客户] ADD COLUMN 地址 TEXT;ALTER TABLE [资料表_客户] ADD COLUMN 邮编 TEXT;ALTER TABLE [资料表_客户] ADD COLUMN 传真 TEXT;ALTER TABLE [资料表_客户] ADD COLUMN 网址 TEXT;" &
                      "ALTER TABLE [资料表_客户] ADD COLUMN 银行 TEXT;ALTER TABLE [资料表_客户] ADD COLUMN 账号 TEXT;ALTER TABLE [资料表_客户] ADD COLUMN 税号 TEXT;" &
                      "WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i+1 FROM n WHERE i<80) INSERT INTO [资料表_客户](名称,地址) SELECT '客户' || i, '地址' || i FROM n")
        Command("页面设置", "OK")
        Assert.Equal("PDF", Db("SELECT 打印机 FROM 页面设置 WHERE 所属窗体='" & fm.Text & "'"))
        ' Turns the page setup to landscape, which the next 页面设置 must keep.
        Db("UPDATE 页面设置 SET 横向=-1")
        Command("页面设置", "OK")
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM 页面设置 WHERE 横向=-1"))
        Dim started As Date = Date.Now
        Dim pages As String = ""
        ' Reads the preview's page count, then its BtnOK prints; the "OK" answers the dialog that
        ' follows.
        Command("预览", New Action(Of Form)(Sub(f)
                                              pages = CType(f, 得实票据通.Frm打印预览).PageCount.Text
                                              CType(f, 得实票据通.Frm打印预览).BtnOK.PerformClick()
                                          End Sub), "OK")
        ' 83 rows of ten columns in landscape come to 22 pages.
        Assert.Equal("22", pages)
        Assert.True(PrintedSince(started))
        started = Date.Now
        Command("打印", "OK")
        Assert.True(PrintedSince(started))
    End Sub
End Class
