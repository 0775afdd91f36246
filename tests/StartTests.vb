''' <summary>
''' Starts the program on a fresh account set through StartAndLogin, checks what the main windows
''' show after login, then drives the login form, the menu and the topic links the way a user does.
''' Dialogs raised during a step are answered through Answering, and the tests look for the expected
''' refusals in the message texts it collects.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LogsInAndShowsFoldersAndTemplates()
        StartAndLogin("INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES ('常用票据','支票')")
        Assert.True(Forms.FrmMain.Visible)
        Assert.Equal("系统管理员", Forms.FrmMdi.操作员.Text)
        Assert.Equal("2009年01月", Forms.FrmMdi.当前期间.Text)
        Assert.Equal("示例单位", Forms.FrmMdi.单位名称.Text)
        Assert.Equal(0, Forms.FrmMain.C1DockingTab1.FindPage("常用票据"))
        Assert.Equal("支票", Forms.FrmMain.MyFlex.Item(0, 0))
        Dim list As Control = Forms.FrmMain.MyFlex
        ' The template grid must not overlap the folder tab strip and must take more than half the
        ' tab panel's height, so the list is not hidden behind the tabs.
        Assert.False(list.Bounds.IntersectsWith(Forms.FrmMain.C1DockingTab1.Bounds))
        Assert.True(list.Height > Forms.FrmMain.TabPanel.Height / 2)
    End Sub

    <Fact>
    Public Sub AnotherFolderShowsOnlyItsOwnTemplates()
        StartAndLogin("INSERT INTO 票据种类表 VALUES ('发票');" &
                      "INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES ('常用票据','A'),('常用票据','B'),('常用票据','C'),('常用票据','D'),('常用票据','E'),('常用票据','F'),('发票','收据')")
        Forms.FrmMain.C1DockingTab1.SelectedIndex = Forms.FrmMain.C1DockingTab1.FindPage("常用票据")
        Assert.Equal("F", Forms.FrmMain.MyFlex.Item(1, 0))
        Forms.FrmMain.C1DockingTab1.SelectedIndex = Forms.FrmMain.C1DockingTab1.FindPage("发票")
        Assert.Equal(1, Forms.FrmMain.MyFlex.Rows.Count)
        Assert.Equal("收据", Forms.FrmMain.MyFlex.Item(0, 0))
        Assert.Null(Forms.FrmMain.MyFlex.Item(0, 1))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        StartAndLogin()
        Forms.FrmLogin.Show()
        Forms.FrmLogin.TextBox1.Text = "wrong"
        ' With no answers given, the error box is answered OK and its text is kept in Messages;
        ' the login form must still be visible afterwards.
        Answering(Sub() Forms.FrmLogin.BtnOK.PerformClick())
        Assert.Contains(Messages, Function(m) m.Contains("密码错误"))
        Assert.True(Forms.FrmLogin.Visible)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        StartAndLogin()
        Dim mdi As Form = Forms.FrmMdi
        Answering(Sub() ClickItem(Forms.FrmMain.C1MainMenu1.Items, "退出"))
        Assert.True(mdi.IsDisposed)
    End Sub

    <Fact>
    Public Sub AnOperatorIsRefusedTheFunctionsBarredToHim()
        ' Adds an operator 出纳 with an empty password; the third column names the functions this
        ' test expects him to be refused.
        StartAndLogin("INSERT INTO 系统登录表 VALUES ('出纳','', '新建票夹,出纳结账')")
        Answering(Sub() ClickItem(Forms.FrmMain.C1MainMenu1.Items, "打开账套"))
        Forms.FrmLogin.操作员.SelectedItem = "出纳"
        Answering(Sub() Forms.FrmLogin.BtnOK.PerformClick())
        ' Answers go to dialogs in the order they appear: OK dismisses the refusal, and 发票 would
        ' fill a name box only if one still opened. The count below shows that no folder was made.
        Answering(Sub() ClickLink(Forms.FrmMain.票据打印, "新建票夹"), "OK", "发票")
        Assert.Contains(Messages, Function(m) m.Contains("没有""新建票夹""的权限"))
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM 票据种类表 WHERE 票据种类='发票'"))
        Answering(Sub() ClickLink(Forms.FrmMain.票据打印, "删除票夹"), "Cancel")
        Assert.Contains(Messages, Function(m) m.Contains("删除"))
    End Sub
End Class
