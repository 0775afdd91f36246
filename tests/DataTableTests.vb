Public Class DataTableTests
    <Fact>
    Public Sub ShowsTablesAndSavesANewRow()
        StartAndLogin("INSERT INTO 资料总表(表名,列名,显示,数据类型,排序) VALUES ('客户','ID','0','整数',0),('客户','名称',NULL,NULL,1);" &
                      "CREATE TABLE [资料表_客户] (ID INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT(255));" &
                      "INSERT INTO [资料表_客户](名称) VALUES ('甲')")
        Answering(Sub() ClickLink(Forms.FrmMain.票据打印, "资料表"))
        Dim fm = Forms.Frm资料表
        Assert.Equal("客户", fm.C1DockingTab1.SelectedTab.Text)
        Assert.Equal("甲", fm.C1FlexGrid1.GetDataDisplay(1, 1))
        Assert.False(fm.C1FlexGrid1.Cols(0).Visible)
        Answering(Sub() ClickItem(fm.C1ToolBar1.Items, "新增行"))
        fm.C1FlexGrid1.Item(2, 1) = "乙"
        Answering(Sub() ClickItem(fm.C1ToolBar1.Items, "保存"))
        Assert.Equal(2L, Db("SELECT COUNT(*) FROM [资料表_客户]"))
    End Sub
End Class
