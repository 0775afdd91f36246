''' <summary>
''' Drives the cashier period close end to end: each test starts the program on a database prepared
''' by a SQL string, closes (结账) or reopens (反结账) through ClickStart, and checks 当前期间 in 账套设置 and on
''' the MDI window. ClickStart selects the panel row, raises the 出纳结账 link's click by reflection,
''' then sets the radio choice and presses OK in the dialog passed to the answer callback. The
''' assertions take the starting period to be 2009年01月: a close moves it to 2009年02月 and a reopen
''' moves it back.
''' </summary>
Public Class CashierTests
    ''' <summary>Opens 出纳结账 from its panel, chooses 结账 or 反结账 and starts; messages are answered OK.</summary>
    Friend Shared Sub ClickStart(ByVal reopen As Boolean)
        Answering(Sub()
                      ' Selecting row 2 must bring Panel3 to child index 0, the front of
                      ' BackPanel's z-order, before the link is clicked.
                      Forms.FrmMain.MySelItem.RowSel = 2
                      Assert.Equal(0, Forms.FrmMain.BackPanel.Controls.GetChildIndex(Forms.FrmMain.Panel3))
                      ' OnClick is protected, so it is reached by reflection to raise the click as
                      ' a user would.
                      Forms.FrmMain.出纳结账.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Forms.FrmMain.出纳结账, {EventArgs.Empty})
                  End Sub,
                  New Action(Of Form)(Sub(f)
                                          CType(f, 得实票据通.Frm出纳结账).反结账.Checked = reopen
                                          CType(f, 得实票据通.Frm出纳结账).结账.Checked = Not reopen
                                          CType(f, 得实票据通.Frm出纳结账).BtnOK.PerformClick()
                                          ' BtnOK may leave the dialog open, so it is closed here
                                          ' and the next ClickStart starts from a fresh form.
                                          If f.Visible Then f.Close()
                                      End Sub))
    End Sub

    <Fact>
    Public Sub ClosesAndReopensAPeriodWithBackup()
        ' A fresh temp folder per run, so the Single assertion below counts only this run's
        ' backup.
        StartAndLogin("UPDATE 账套设置 SET 结账前备份=-1, 备份路径='" & Path.Combine(Path.GetTempPath(), "bak" & Guid.NewGuid().ToString("N")) & "'")
        ClickStart(False)
        Assert.Equal("2009年02月", Db("SELECT 当前期间 FROM 账套设置"))
        Assert.Equal("2009年02月", Forms.FrmMdi.当前期间.Text)
        Dim backupDir As String = Db("SELECT 备份路径 FROM 账套设置")
        Assert.Single(Directory.GetFiles(backupDir, "demo*.PIS"))
        Assert.NotNull(Db("SELECT 最后备份日期 FROM 账套设置"))
        ClickStart(True)
        Assert.Equal("2009年01月", Db("SELECT 当前期间 FROM 账套设置"))
    End Sub

    <Fact>
    Public Sub RefusesUnpostedVouchersTrialLimitAndReopeningTheStart()
        ' 过账 is empty, so this voucher in 2009.01 counts as unposted and must block both the close
        ' and the reopen below.
        StartAndLogin("INSERT INTO 出纳凭证(所属窗体,会计期间,过账) VALUES ('现金日记账','2009.01','')")
        ClickStart(False)
        Assert.Equal("2009年01月", Db("SELECT 当前期间 FROM 账套设置"))
        ClickStart(True)
        Assert.Equal("2009年01月", Db("SELECT 当前期间 FROM 账套设置"))
        ' With the voucher moved out of 2009.01 nothing blocks the close, and the period moves to
        ' 2009年02月.
        Db("UPDATE 出纳凭证 SET 会计期间=2009.02")
        ClickStart(False)
        Assert.Equal("2009年02月", Db("SELECT 当前期间 FROM 账套设置"))
        ' The period is set both in the table and on the MDI window, as the close reads it from
        ' either; the close from 2009年03月 is then refused, the trial limit the test is named for.
        Db("UPDATE 账套设置 SET 当前期间='2009年03月'")
        Forms.FrmMdi.当前期间.Text = "2009年03月"
        ClickStart(False)
        Assert.Equal("2009年03月", Db("SELECT 当前期间 FROM 账套设置"))
    End Sub

    <Fact>
    Public Sub MonthlyReportFilterFillsAccountsAndRefusesReversedRanges()
        StartAndLogin("INSERT INTO 账户管理(账户代码,账户名称,启用) VALUES ('1','现金',-1),('2','工行',-1),('3','停用',0)")
        Dim filter As 得实票据通.Frm出纳月报表过滤 = Nothing
        Answering(Sub() ClickLink(Forms.FrmMain.出纳管理, "资金月报表"),
                  New Action(Of Form)(Sub(f)
                                          filter = f
                                          filter.起始账户.SelectedIndex = 1
                                          ' End account at index 0 ('1 - 现金') and start at index 1
                                          ' make a reversed range, which must bring the
                                          ' 终止账户代码不能小于起始账户代码 message.
                                          filter.终止账户.SelectedIndex = 0
                                          filter.BtnOK.PerformClick()
                                          filter.Close()
                                      End Sub))
        Assert.Equal("资金月报表", filter.Text)
        ' Only accounts with 启用 -1 are listed; '3' with 启用 0 is left out.
        Assert.Equal(New Object() {"1 - 现金", "2 - 工行"}, filter.起始账户.Items.Cast(Of Object).ToArray())
        Assert.Equal(New Date(2009, 1, 1), filter.起始月份.Value.Date)
        Assert.Contains(Messages, Function(m) m.Contains("终止账户代码不能小于起始账户代码"))
    End Sub
End Class
