Partial Class FrmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Holds the components created with this container, and Dispose releases them.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls in the fields below must exist before FrmMain_Load, which reads MySelItem,
    ''' C1DockingTab1 and the panels.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from a finalizer. In that case only the base class runs
        ' its own cleanup.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents C1MainMenu1 As C1.Win.C1Command.C1MainMenu
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    ''' <summary>
    ''' 文件_Click handles this, 升级2008账套 and 退出, and tells them apart by Command.Name. Renaming a
    ''' command's Name stops its branch from running.
    ''' </summary>
    Friend WithEvents 打开账套 As C1.Win.C1Command.C1Command
    Friend WithEvents 文件 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 退出 As C1.Win.C1Command.C1Command
    Friend WithEvents 帮助手册 As C1.Win.C1Command.C1Command
    Friend WithEvents 得实集团网站 As C1.Win.C1Command.C1Command
    Friend WithEvents 显示产品编号 As C1.Win.C1Command.C1Command
    Friend WithEvents 激活加密狗 As C1.Win.C1Command.C1Command
    Friend WithEvents 帮助 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink12 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink13 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 关于得实票据通 As C1.Win.C1Command.C1Command
    Friend WithEvents 网络设置 As C1.Win.C1Command.C1Command
    Friend WithEvents 手工激活加密狗 As C1.Win.C1Command.C1Command
    Friend WithEvents C1ContextMenu1 As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 剪切票据 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 复制票据 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 粘贴票据 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 删除票据 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 重命名 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 导出模板 As C1.Win.C1Command.C1Command
    Friend WithEvents 升级2008账套 As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' Filled by C1DockingTab1_SelectedIndexChanged with template names, five per row.
    ''' </summary>
    Friend WithEvents MyFlex As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents Link2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents BackPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Panel1 to Panel4 are indexed in this order by MySelItem_EnterCell, one per MySelItem row.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Gets one page per 票据种类 row at load. Import takes the selected page's Text as the new
    ''' template's kind.
    ''' </summary>
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    ''' <summary>
    ''' FrmMain_Load adds the 在线运用 page with two links to this bar.
    ''' </summary>
    Friend WithEvents 票据打印 As C1.Win.C1Command.C1TopicBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents 票据管理 As C1.Win.C1Command.C1TopicBar
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Its LinkClick only acts on the 资金月报表 link, after CheckLimit allows it.
    ''' </summary>
    Friend WithEvents 出纳管理 As C1.Win.C1Command.C1TopicBar
    ''' <summary>
    ''' Clicking it opens Frm出纳结账 unless CheckLimit forbids 出纳结账.
    ''' </summary>
    Friend WithEvents 出纳结账 As System.Windows.Forms.Label
    Friend WithEvents 银行对账 As System.Windows.Forms.Label
    Friend WithEvents 现金盘点 As System.Windows.Forms.Label
    Friend WithEvents 银行对账单 As System.Windows.Forms.Label
    Friend WithEvents 银行日记账 As System.Windows.Forms.Label
    Friend WithEvents 现金日记账 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents 新建账套 As System.Windows.Forms.Label
    Friend WithEvents 打印方案 As System.Windows.Forms.Label
    Friend WithEvents 得实主页 As System.Windows.Forms.Label
    Friend WithEvents 账套整理 As System.Windows.Forms.Label
    Friend WithEvents 账套恢复 As System.Windows.Forms.Label
    Friend WithEvents 账套备份 As System.Windows.Forms.Label
    Friend WithEvents 账套设置 As System.Windows.Forms.Label
    Friend WithEvents 修改密码 As System.Windows.Forms.Label
    Friend WithEvents 用户管理 As System.Windows.Forms.Label
    Friend WithEvents LeftPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Configured at load to one column and four rows. The selected row picks the panel brought to
    ''' the front.
    ''' </summary>
    Friend WithEvents MySelItem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
End Class
