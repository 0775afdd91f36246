Partial Class FrmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim C1TopicPage9 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink23 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink24 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink25 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink26 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink27 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicPage10 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink28 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink29 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink30 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink31 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink32 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicPage11 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink33 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink34 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink35 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink36 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink37 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink38 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicPage13 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink39 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink40 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink41 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink42 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicPage14 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink43 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicPage15 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink44 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink45 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicPage16 As C1.Win.C1Command.C1TopicPage = New C1.Win.C1Command.C1TopicPage()
        Dim C1TopicLink46 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink47 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink48 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink49 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink50 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim C1TopicLink51 As C1.Win.C1Command.C1TopicLink = New C1.Win.C1Command.C1TopicLink()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.C1MainMenu1 = New C1.Win.C1Command.C1MainMenu()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.打开账套 = New C1.Win.C1Command.C1Command()
        Me.文件 = New C1.Win.C1Command.C1CommandMenu()
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink()
        Me.退出 = New C1.Win.C1Command.C1Command()
        Me.帮助手册 = New C1.Win.C1Command.C1Command()
        Me.得实集团网站 = New C1.Win.C1Command.C1Command()
        Me.显示产品编号 = New C1.Win.C1Command.C1Command()
        Me.激活加密狗 = New C1.Win.C1Command.C1Command()
        Me.帮助 = New C1.Win.C1Command.C1CommandMenu()
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink14 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink16 = New C1.Win.C1Command.C1CommandLink()
        Me.关于得实票据通 = New C1.Win.C1Command.C1Command()
        Me.网络设置 = New C1.Win.C1Command.C1Command()
        Me.手工激活加密狗 = New C1.Win.C1Command.C1Command()
        Me.C1ContextMenu1 = New C1.Win.C1Command.C1ContextMenu()
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink()
        Me.剪切票据 = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink()
        Me.复制票据 = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink()
        Me.粘贴票据 = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink()
        Me.删除票据 = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink()
        Me.重命名 = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.导出模板 = New C1.Win.C1Command.C1Command()
        Me.升级2008账套 = New C1.Win.C1Command.C1Command()
        Me.MyFlex = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink()
        Me.Link2 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.BackPanel = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabPanel = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.票据打印 = New C1.Win.C1Command.C1TopicBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.票据管理 = New C1.Win.C1Command.C1TopicBar()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.出纳管理 = New C1.Win.C1Command.C1TopicBar()
        Me.出纳结账 = New System.Windows.Forms.Label()
        Me.银行对账 = New System.Windows.Forms.Label()
        Me.现金盘点 = New System.Windows.Forms.Label()
        Me.银行对账单 = New System.Windows.Forms.Label()
        Me.银行日记账 = New System.Windows.Forms.Label()
        Me.现金日记账 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.新建账套 = New System.Windows.Forms.Label()
        Me.打印方案 = New System.Windows.Forms.Label()
        Me.得实主页 = New System.Windows.Forms.Label()
        Me.账套整理 = New System.Windows.Forms.Label()
        Me.账套恢复 = New System.Windows.Forms.Label()
        Me.账套备份 = New System.Windows.Forms.Label()
        Me.账套设置 = New System.Windows.Forms.Label()
        Me.修改密码 = New System.Windows.Forms.Label()
        Me.用户管理 = New System.Windows.Forms.Label()
        Me.LeftPanel = New System.Windows.Forms.Panel()
        Me.MySelItem = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TopPanel = New System.Windows.Forms.Panel()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyFlex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainPanel.SuspendLayout()
        Me.BackPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPanel.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.票据打印, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.票据管理, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.出纳管理, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.LeftPanel.SuspendLayout()
        CType(Me.MySelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "(20,00).png")
        Me.ImageList1.Images.SetKeyName(1, "网络.png")
        Me.ImageList1.Images.SetKeyName(2, "(09,09).png")
        Me.ImageList1.Images.SetKeyName(3, "激活.png")
        Me.ImageList1.Images.SetKeyName(4, "首页.png")
        Me.ImageList1.Images.SetKeyName(5, "产品编号.png")
        Me.ImageList1.Images.SetKeyName(6, "(22,17).png")
        Me.ImageList1.Images.SetKeyName(7, "(01,07).png")
        '
        'C1MainMenu1
        '
        Me.C1MainMenu1.AccessibleName = "Menu Bar"
        Me.C1MainMenu1.CommandHolder = Me.C1CommandHolder1
        Me.C1MainMenu1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink1, Me.C1CommandLink11})
        Me.C1MainMenu1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.C1MainMenu1.Name = "C1MainMenu1"
        Me.C1MainMenu1.Size = New System.Drawing.Size(1012, 25)
        Me.C1MainMenu1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.C1MainMenu1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.打开账套)
        Me.C1CommandHolder1.Commands.Add(Me.文件)
        Me.C1CommandHolder1.Commands.Add(Me.退出)
        Me.C1CommandHolder1.Commands.Add(Me.帮助手册)
        Me.C1CommandHolder1.Commands.Add(Me.得实集团网站)
        Me.C1CommandHolder1.Commands.Add(Me.显示产品编号)
        Me.C1CommandHolder1.Commands.Add(Me.激活加密狗)
        Me.C1CommandHolder1.Commands.Add(Me.帮助)
        Me.C1CommandHolder1.Commands.Add(Me.关于得实票据通)
        Me.C1CommandHolder1.Commands.Add(Me.网络设置)
        Me.C1CommandHolder1.Commands.Add(Me.手工激活加密狗)
        Me.C1CommandHolder1.Commands.Add(Me.C1ContextMenu1)
        Me.C1CommandHolder1.Commands.Add(Me.剪切票据)
        Me.C1CommandHolder1.Commands.Add(Me.复制票据)
        Me.C1CommandHolder1.Commands.Add(Me.粘贴票据)
        Me.C1CommandHolder1.Commands.Add(Me.删除票据)
        Me.C1CommandHolder1.Commands.Add(Me.重命名)
        Me.C1CommandHolder1.Commands.Add(Me.导出模板)
        Me.C1CommandHolder1.Commands.Add(Me.升级2008账套)
        Me.C1CommandHolder1.ImageList = Me.ImageList1
        Me.C1CommandHolder1.Owner = Me
        Me.C1CommandHolder1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        '打开账套
        '
        Me.打开账套.ImageIndex = 0
        Me.打开账套.Name = "打开账套"
        Me.打开账套.Text = "打开账套"
        '
        '文件
        '
        Me.文件.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink3, Me.C1CommandLink10, Me.C1CommandLink7})
        Me.文件.HideNonRecentLinks = False
        Me.文件.Name = "文件"
        Me.文件.Text = "文件(&F)"
        Me.文件.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.打开账套
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.Command = Me.退出
        Me.C1CommandLink7.Delimiter = True
        Me.C1CommandLink7.SortOrder = 1
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.升级2008账套
        '
        '退出
        '
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        '
        '帮助手册
        '
        Me.帮助手册.ImageIndex = 2
        Me.帮助手册.Name = "帮助手册"
        Me.帮助手册.Text = "帮助手册"
        '
        '得实集团网站
        '
        Me.得实集团网站.ImageIndex = 4
        Me.得实集团网站.Name = "得实集团网站"
        Me.得实集团网站.Text = "得实集团网站"
        '
        '显示产品编号
        '
        Me.显示产品编号.ImageIndex = 5
        Me.显示产品编号.Name = "显示产品编号"
        Me.显示产品编号.Text = "显示产品编号"
        Me.显示产品编号.Visible = False
        '
        '激活加密狗
        '
        Me.激活加密狗.ImageIndex = 3
        Me.激活加密狗.Name = "激活加密狗"
        Me.激活加密狗.Text = "激活加密狗"
        Me.激活加密狗.Visible = False
        '
        '帮助
        '
        Me.帮助.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink12, Me.C1CommandLink13, Me.C1CommandLink14, Me.C1CommandLink16})
        Me.帮助.HideNonRecentLinks = False
        Me.帮助.Name = "帮助"
        Me.帮助.Text = "帮助(&H)"
        Me.帮助.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink12
        '
        Me.C1CommandLink12.AlwaysRecent = True
        Me.C1CommandLink12.Command = Me.帮助手册
        Me.C1CommandLink12.Text = "帮助手册"
        '
        'C1CommandLink13
        '
        Me.C1CommandLink13.Command = Me.得实集团网站
        Me.C1CommandLink13.Delimiter = True
        Me.C1CommandLink13.SortOrder = 1
        Me.C1CommandLink13.Text = "得实集团网站"
        '
        'C1CommandLink14
        '
        Me.C1CommandLink14.Command = Me.显示产品编号
        Me.C1CommandLink14.SortOrder = 2
        Me.C1CommandLink14.Text = "显示产品编号"
        '
        'C1CommandLink16
        '
        Me.C1CommandLink16.Command = Me.关于得实票据通
        Me.C1CommandLink16.Delimiter = True
        Me.C1CommandLink16.SortOrder = 3
        Me.C1CommandLink16.Text = "关于得实票据通"
        '
        '关于得实票据通
        '
        Me.关于得实票据通.Name = "关于得实票据通"
        Me.关于得实票据通.Text = "关于得实票据通"
        '
        '网络设置
        '
        Me.网络设置.ImageIndex = 1
        Me.网络设置.Name = "网络设置"
        Me.网络设置.Text = "网络设置"
        '
        '手工激活加密狗
        '
        Me.手工激活加密狗.ImageIndex = 6
        Me.手工激活加密狗.Name = "手工激活加密狗"
        Me.手工激活加密狗.Text = "手工激活加密狗"
        Me.手工激活加密狗.Visible = False
        '
        'C1ContextMenu1
        '
        Me.C1ContextMenu1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink4, Me.C1CommandLink5, Me.C1CommandLink6, Me.C1CommandLink8, Me.C1CommandLink9, Me.C1CommandLink2})
        Me.C1ContextMenu1.Name = "C1ContextMenu1"
        Me.C1ContextMenu1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.剪切票据
        '
        '剪切票据
        '
        Me.剪切票据.Name = "剪切票据"
        Me.剪切票据.Text = "剪切票据"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.复制票据
        Me.C1CommandLink5.SortOrder = 1
        '
        '复制票据
        '
        Me.复制票据.Name = "复制票据"
        Me.复制票据.Text = "复制票据"
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.粘贴票据
        Me.C1CommandLink6.SortOrder = 2
        '
        '粘贴票据
        '
        Me.粘贴票据.Name = "粘贴票据"
        Me.粘贴票据.Text = "粘贴票据"
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.Command = Me.删除票据
        Me.C1CommandLink8.Delimiter = True
        Me.C1CommandLink8.SortOrder = 3
        '
        '删除票据
        '
        Me.删除票据.Name = "删除票据"
        Me.删除票据.Text = "删除票据"
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.Command = Me.重命名
        Me.C1CommandLink9.SortOrder = 4
        '
        '重命名
        '
        Me.重命名.Name = "重命名"
        Me.重命名.Text = "重命名"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.导出模板
        Me.C1CommandLink2.Delimiter = True
        Me.C1CommandLink2.SortOrder = 5
        '
        '导出模板
        '
        Me.导出模板.Name = "导出模板"
        Me.导出模板.Text = "导出模板"
        '
        '升级2008账套
        '
        Me.升级2008账套.ImageIndex = 7
        Me.升级2008账套.Name = "升级2008账套"
        Me.升级2008账套.Text = "升级2008账套"
        '
        'MyFlex
        '
        Me.MyFlex.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.MyFlex.AllowEditing = False
        Me.MyFlex.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.MyFlex.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.MyFlex.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.MyFlex.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.C1CommandHolder1.SetC1ContextMenu(Me.MyFlex, Me.C1ContextMenu1)
        Me.MyFlex.ColumnInfo = resources.GetString("MyFlex.ColumnInfo")
        Me.MyFlex.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MyFlex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyFlex.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.MyFlex.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MyFlex.Location = New System.Drawing.Point(0, 0)
        Me.MyFlex.Name = "MyFlex"
        Me.MyFlex.Rows.Count = 1
        Me.MyFlex.Rows.DefaultSize = 18
        Me.MyFlex.Rows.Fixed = 0
        Me.MyFlex.Rows.MaxSize = 600
        Me.MyFlex.Rows.MinSize = 100
        Me.MyFlex.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MyFlex.Size = New System.Drawing.Size(676, 512)
        Me.MyFlex.StyleInfo = resources.GetString("MyFlex.StyleInfo")
        Me.MyFlex.TabIndex = 2
        Me.MyFlex.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.System
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.文件
        '
        'C1CommandLink11
        '
        Me.C1CommandLink11.Command = Me.帮助
        Me.C1CommandLink11.SortOrder = 1
        '
        'Link2
        '
        Me.Link2.AutoSize = True
        Me.Link2.LinkColor = System.Drawing.Color.White
        Me.Link2.Location = New System.Drawing.Point(37, 35)
        Me.Link2.Name = "Link2"
        Me.Link2.Size = New System.Drawing.Size(107, 12)
        Me.Link2.TabIndex = 3
        Me.Link2.TabStop = True
        Me.Link2.Text = "在线超过350例模板"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(2, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "搜索："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'MainPanel
        '
        Me.MainPanel.BackgroundImage = CType(resources.GetObject("MainPanel.BackgroundImage"), System.Drawing.Image)
        Me.MainPanel.Controls.Add(Me.BackPanel)
        Me.MainPanel.Controls.Add(Me.LeftPanel)
        Me.MainPanel.Controls.Add(Me.TopPanel)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.Location = New System.Drawing.Point(0, 25)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(1012, 660)
        Me.MainPanel.TabIndex = 23
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.Panel1)
        Me.BackPanel.Controls.Add(Me.Panel2)
        Me.BackPanel.Controls.Add(Me.Panel3)
        Me.BackPanel.Controls.Add(Me.Panel4)
        Me.BackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackPanel.Location = New System.Drawing.Point(162, 148)
        Me.BackPanel.Name = "BackPanel"
        Me.BackPanel.Size = New System.Drawing.Size(850, 512)
        Me.BackPanel.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel1.Controls.Add(Me.TabPanel)
        Me.Panel1.Controls.Add(Me.票据打印)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(850, 512)
        Me.Panel1.TabIndex = 26
        '
        'TabPanel
        '
        Me.TabPanel.Controls.Add(Me.MyFlex)
        Me.TabPanel.Controls.Add(Me.C1DockingTab1)
        Me.TabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel.Location = New System.Drawing.Point(0, 0)
        Me.TabPanel.Name = "TabPanel"
        Me.TabPanel.Size = New System.Drawing.Size(676, 512)
        Me.TabPanel.TabIndex = 52
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.SelectedIndex = 1
        Me.C1DockingTab1.SelectedTabBold = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(676, 512)
        Me.C1DockingTab1.TabIndex = 7
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        '票据打印
        '
        Me.票据打印.AutoScrollMinSize = New System.Drawing.Size(0, 427)
        Me.票据打印.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.票据打印.BackgroundImage = CType(resources.GetObject("票据打印.BackgroundImage"), System.Drawing.Image)
        Me.票据打印.Dock = System.Windows.Forms.DockStyle.Right
        Me.票据打印.ImageList = Nothing
        Me.票据打印.Location = New System.Drawing.Point(676, 0)
        Me.票据打印.Name = "票据打印"
        Me.票据打印.Padding = New System.Windows.Forms.Padding(15, 15, 15, 0)
        Me.票据打印.PageOffset = 10
        Me.票据打印.PagePadding = New System.Windows.Forms.Padding(10)
        C1TopicPage9.ImageList = Nothing
        C1TopicLink23.Text = "票据查询"
        C1TopicLink24.Text = "票据设计"
        C1TopicLink25.Text = "批量套打"
        C1TopicLink26.Text = "多票联查"
        C1TopicLink27.Text = "资料表"
        C1TopicPage9.Links.Add(C1TopicLink23)
        C1TopicPage9.Links.Add(C1TopicLink24)
        C1TopicPage9.Links.Add(C1TopicLink25)
        C1TopicPage9.Links.Add(C1TopicLink26)
        C1TopicPage9.Links.Add(C1TopicLink27)
        C1TopicPage9.Text = "常用任务"
        C1TopicPage10.ImageList = Me.ImageList1
        C1TopicLink28.Text = "新建票夹"
        C1TopicLink29.Text = "删除票夹"
        C1TopicLink30.Text = "导入模板"
        C1TopicLink31.Text = "批量导入模板"
        C1TopicLink32.Text = "导出模板"
        C1TopicPage10.Links.Add(C1TopicLink28)
        C1TopicPage10.Links.Add(C1TopicLink29)
        C1TopicPage10.Links.Add(C1TopicLink30)
        C1TopicPage10.Links.Add(C1TopicLink31)
        C1TopicPage10.Links.Add(C1TopicLink32)
        C1TopicPage10.Text = "管理任务"
        C1TopicPage11.ImageList = Nothing
        C1TopicLink33.Text = "新建票据"
        C1TopicLink34.Text = "剪切票据"
        C1TopicLink35.Text = "复制票据"
        C1TopicLink36.Text = "粘贴票据"
        C1TopicLink37.Text = "删除票据"
        C1TopicLink38.Text = "重命名"
        C1TopicPage11.Links.Add(C1TopicLink33)
        C1TopicPage11.Links.Add(C1TopicLink34)
        C1TopicPage11.Links.Add(C1TopicLink35)
        C1TopicPage11.Links.Add(C1TopicLink36)
        C1TopicPage11.Links.Add(C1TopicLink37)
        C1TopicPage11.Links.Add(C1TopicLink38)
        C1TopicPage11.Text = "操作任务"
        Me.票据打印.Pages.Add(C1TopicPage9)
        Me.票据打印.Pages.Add(C1TopicPage10)
        Me.票据打印.Pages.Add(C1TopicPage11)
        Me.票据打印.Size = New System.Drawing.Size(174, 512)
        Me.票据打印.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.票据打印.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel2.Controls.Add(Me.C1FlexGrid1)
        Me.Panel2.Controls.Add(Me.票据管理)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(850, 512)
        Me.Panel2.TabIndex = 31
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid1.AllowEditing = False
        Me.C1FlexGrid1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1FlexGrid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.C1FlexGrid1.ColumnInfo = resources.GetString("C1FlexGrid1.ColumnInfo")
        Me.C1FlexGrid1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.C1FlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1FlexGrid1.ExtendLastCol = True
        Me.C1FlexGrid1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1FlexGrid1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.C1FlexGrid1.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.C1FlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.C1FlexGrid1.Name = "C1FlexGrid1"
        Me.C1FlexGrid1.Rows.Count = 1
        Me.C1FlexGrid1.Rows.DefaultSize = 20
        Me.C1FlexGrid1.Rows.MaxSize = 40
        Me.C1FlexGrid1.Rows.MinSize = 40
        Me.C1FlexGrid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1FlexGrid1.Size = New System.Drawing.Size(676, 512)
        Me.C1FlexGrid1.StyleInfo = resources.GetString("C1FlexGrid1.StyleInfo")
        Me.C1FlexGrid1.TabIndex = 2
        '
        '票据管理
        '
        Me.票据管理.AutoScrollMinSize = New System.Drawing.Size(0, 138)
        Me.票据管理.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.票据管理.BackgroundImage = CType(resources.GetObject("票据管理.BackgroundImage"), System.Drawing.Image)
        Me.票据管理.Dock = System.Windows.Forms.DockStyle.Right
        Me.票据管理.ImageList = Nothing
        Me.票据管理.Location = New System.Drawing.Point(676, 0)
        Me.票据管理.Name = "票据管理"
        Me.票据管理.PagePadding = New System.Windows.Forms.Padding(10)
        C1TopicPage13.ImageList = Nothing
        C1TopicLink39.Text = "新建票据账户"
        C1TopicLink40.Text = "修改票据账户"
        C1TopicLink41.Text = "删除票据账户"
        C1TopicLink42.Text = "设置状态属性"
        C1TopicPage13.Links.Add(C1TopicLink39)
        C1TopicPage13.Links.Add(C1TopicLink40)
        C1TopicPage13.Links.Add(C1TopicLink41)
        C1TopicPage13.Links.Add(C1TopicLink42)
        C1TopicPage13.Text = "管理任务"
        Me.票据管理.Pages.Add(C1TopicPage13)
        Me.票据管理.Size = New System.Drawing.Size(174, 512)
        Me.票据管理.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.票据管理.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel3.Controls.Add(Me.出纳管理)
        Me.Panel3.Controls.Add(Me.出纳结账)
        Me.Panel3.Controls.Add(Me.银行对账)
        Me.Panel3.Controls.Add(Me.现金盘点)
        Me.Panel3.Controls.Add(Me.银行对账单)
        Me.Panel3.Controls.Add(Me.银行日记账)
        Me.Panel3.Controls.Add(Me.现金日记账)
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(850, 512)
        Me.Panel3.TabIndex = 32
        '
        '出纳管理
        '
        Me.出纳管理.AutoScrollMinSize = New System.Drawing.Size(0, 333)
        Me.出纳管理.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.出纳管理.BackgroundImage = CType(resources.GetObject("出纳管理.BackgroundImage"), System.Drawing.Image)
        Me.出纳管理.Dock = System.Windows.Forms.DockStyle.Right
        Me.出纳管理.ImageList = Nothing
        Me.出纳管理.Location = New System.Drawing.Point(676, 0)
        Me.出纳管理.Name = "出纳管理"
        Me.出纳管理.PagePadding = New System.Windows.Forms.Padding(10)
        C1TopicPage14.ImageList = Nothing
        C1TopicLink43.Text = "账户管理"
        C1TopicPage14.Links.Add(C1TopicLink43)
        C1TopicPage14.Text = "账户"
        C1TopicPage15.ImageList = Me.ImageList1
        C1TopicLink44.Text = "凭证字"
        C1TopicLink45.Text = "结算方式"
        C1TopicPage15.Links.Add(C1TopicLink44)
        C1TopicPage15.Links.Add(C1TopicLink45)
        C1TopicPage15.Text = "基础资料"
        C1TopicPage16.ImageList = Nothing
        C1TopicLink46.Text = "现金日报表"
        C1TopicLink47.Text = "银行存款日报表"
        C1TopicLink48.Text = "银行对账日报表"
        C1TopicLink49.Text = "资金月报表"
        C1TopicLink50.Text = "银行存款余额调节表"
        C1TopicLink51.Text = "长期未达账"
        C1TopicPage16.Links.Add(C1TopicLink46)
        C1TopicPage16.Links.Add(C1TopicLink47)
        C1TopicPage16.Links.Add(C1TopicLink48)
        C1TopicPage16.Links.Add(C1TopicLink49)
        C1TopicPage16.Links.Add(C1TopicLink50)
        C1TopicPage16.Links.Add(C1TopicLink51)
        C1TopicPage16.Text = "账表"
        Me.出纳管理.Pages.Add(C1TopicPage14)
        Me.出纳管理.Pages.Add(C1TopicPage15)
        Me.出纳管理.Pages.Add(C1TopicPage16)
        Me.出纳管理.Size = New System.Drawing.Size(174, 512)
        Me.出纳管理.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.出纳管理.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        '出纳结账
        '
        Me.出纳结账.Cursor = System.Windows.Forms.Cursors.Hand
        Me.出纳结账.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.出纳结账.Image = CType(resources.GetObject("出纳结账.Image"), System.Drawing.Image)
        Me.出纳结账.Location = New System.Drawing.Point(242, 396)
        Me.出纳结账.Name = "出纳结账"
        Me.出纳结账.Size = New System.Drawing.Size(100, 100)
        Me.出纳结账.TabIndex = 58
        Me.出纳结账.Text = "出纳结账"
        Me.出纳结账.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '银行对账
        '
        Me.银行对账.Cursor = System.Windows.Forms.Cursors.Hand
        Me.银行对账.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.银行对账.Image = CType(resources.GetObject("银行对账.Image"), System.Drawing.Image)
        Me.银行对账.Location = New System.Drawing.Point(378, 225)
        Me.银行对账.Name = "银行对账"
        Me.银行对账.Size = New System.Drawing.Size(100, 100)
        Me.银行对账.TabIndex = 57
        Me.银行对账.Text = "银行对账"
        Me.银行对账.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '现金盘点
        '
        Me.现金盘点.Cursor = System.Windows.Forms.Cursors.Hand
        Me.现金盘点.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.现金盘点.Image = CType(resources.GetObject("现金盘点.Image"), System.Drawing.Image)
        Me.现金盘点.Location = New System.Drawing.Point(103, 225)
        Me.现金盘点.Name = "现金盘点"
        Me.现金盘点.Size = New System.Drawing.Size(100, 100)
        Me.现金盘点.TabIndex = 56
        Me.现金盘点.Text = "现金盘点"
        Me.现金盘点.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '银行对账单
        '
        Me.银行对账单.Cursor = System.Windows.Forms.Cursors.Hand
        Me.银行对账单.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.银行对账单.Image = CType(resources.GetObject("银行对账单.Image"), System.Drawing.Image)
        Me.银行对账单.Location = New System.Drawing.Point(486, 30)
        Me.银行对账单.Name = "银行对账单"
        Me.银行对账单.Size = New System.Drawing.Size(100, 100)
        Me.银行对账单.TabIndex = 55
        Me.银行对账单.Text = "银行对账单"
        Me.银行对账单.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '银行日记账
        '
        Me.银行日记账.Cursor = System.Windows.Forms.Cursors.Hand
        Me.银行日记账.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.银行日记账.Image = CType(resources.GetObject("银行日记账.Image"), System.Drawing.Image)
        Me.银行日记账.Location = New System.Drawing.Point(284, 30)
        Me.银行日记账.Name = "银行日记账"
        Me.银行日记账.Size = New System.Drawing.Size(100, 100)
        Me.银行日记账.TabIndex = 54
        Me.银行日记账.Text = "银行日记账"
        Me.银行日记账.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '现金日记账
        '
        Me.现金日记账.Cursor = System.Windows.Forms.Cursors.Hand
        Me.现金日记账.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.现金日记账.Image = CType(resources.GetObject("现金日记账.Image"), System.Drawing.Image)
        Me.现金日记账.Location = New System.Drawing.Point(103, 30)
        Me.现金日记账.Name = "现金日记账"
        Me.现金日记账.Size = New System.Drawing.Size(100, 100)
        Me.现金日记账.TabIndex = 53
        Me.现金日记账.Text = "现金日记账"
        Me.现金日记账.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(74, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(529, 465)
        Me.PictureBox1.TabIndex = 59
        Me.PictureBox1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel4.Controls.Add(Me.新建账套)
        Me.Panel4.Controls.Add(Me.打印方案)
        Me.Panel4.Controls.Add(Me.得实主页)
        Me.Panel4.Controls.Add(Me.账套整理)
        Me.Panel4.Controls.Add(Me.账套恢复)
        Me.Panel4.Controls.Add(Me.账套备份)
        Me.Panel4.Controls.Add(Me.账套设置)
        Me.Panel4.Controls.Add(Me.修改密码)
        Me.Panel4.Controls.Add(Me.用户管理)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(850, 512)
        Me.Panel4.TabIndex = 30
        '
        '新建账套
        '
        Me.新建账套.Cursor = System.Windows.Forms.Cursors.Hand
        Me.新建账套.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.新建账套.Image = CType(resources.GetObject("新建账套.Image"), System.Drawing.Image)
        Me.新建账套.Location = New System.Drawing.Point(73, 195)
        Me.新建账套.Name = "新建账套"
        Me.新建账套.Size = New System.Drawing.Size(120, 120)
        Me.新建账套.TabIndex = 20
        Me.新建账套.Text = "新建账套"
        Me.新建账套.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '打印方案
        '
        Me.打印方案.Cursor = System.Windows.Forms.Cursors.Hand
        Me.打印方案.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.打印方案.Image = CType(resources.GetObject("打印方案.Image"), System.Drawing.Image)
        Me.打印方案.Location = New System.Drawing.Point(73, 40)
        Me.打印方案.Name = "打印方案"
        Me.打印方案.Size = New System.Drawing.Size(120, 120)
        Me.打印方案.TabIndex = 19
        Me.打印方案.Text = "打印方案"
        Me.打印方案.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '得实主页
        '
        Me.得实主页.Cursor = System.Windows.Forms.Cursors.Hand
        Me.得实主页.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.得实主页.Image = CType(resources.GetObject("得实主页.Image"), System.Drawing.Image)
        Me.得实主页.Location = New System.Drawing.Point(487, 350)
        Me.得实主页.Name = "得实主页"
        Me.得实主页.Size = New System.Drawing.Size(120, 120)
        Me.得实主页.TabIndex = 18
        Me.得实主页.Text = "得实主页"
        Me.得实主页.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '账套整理
        '
        Me.账套整理.Cursor = System.Windows.Forms.Cursors.Hand
        Me.账套整理.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.账套整理.Image = CType(resources.GetObject("账套整理.Image"), System.Drawing.Image)
        Me.账套整理.Location = New System.Drawing.Point(73, 350)
        Me.账套整理.Name = "账套整理"
        Me.账套整理.Size = New System.Drawing.Size(120, 120)
        Me.账套整理.TabIndex = 17
        Me.账套整理.Text = "账套整理"
        Me.账套整理.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '账套恢复
        '
        Me.账套恢复.Cursor = System.Windows.Forms.Cursors.Hand
        Me.账套恢复.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.账套恢复.Image = CType(resources.GetObject("账套恢复.Image"), System.Drawing.Image)
        Me.账套恢复.Location = New System.Drawing.Point(487, 195)
        Me.账套恢复.Name = "账套恢复"
        Me.账套恢复.Size = New System.Drawing.Size(120, 120)
        Me.账套恢复.TabIndex = 16
        Me.账套恢复.Text = "账套恢复"
        Me.账套恢复.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '账套备份
        '
        Me.账套备份.Cursor = System.Windows.Forms.Cursors.Hand
        Me.账套备份.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.账套备份.Image = CType(resources.GetObject("账套备份.Image"), System.Drawing.Image)
        Me.账套备份.Location = New System.Drawing.Point(280, 195)
        Me.账套备份.Name = "账套备份"
        Me.账套备份.Size = New System.Drawing.Size(120, 120)
        Me.账套备份.TabIndex = 15
        Me.账套备份.Text = "账套备份"
        Me.账套备份.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '账套设置
        '
        Me.账套设置.Cursor = System.Windows.Forms.Cursors.Hand
        Me.账套设置.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.账套设置.Image = CType(resources.GetObject("账套设置.Image"), System.Drawing.Image)
        Me.账套设置.Location = New System.Drawing.Point(280, 350)
        Me.账套设置.Name = "账套设置"
        Me.账套设置.Size = New System.Drawing.Size(120, 120)
        Me.账套设置.TabIndex = 14
        Me.账套设置.Text = "账套设置"
        Me.账套设置.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '修改密码
        '
        Me.修改密码.Cursor = System.Windows.Forms.Cursors.Hand
        Me.修改密码.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.修改密码.Image = CType(resources.GetObject("修改密码.Image"), System.Drawing.Image)
        Me.修改密码.Location = New System.Drawing.Point(487, 40)
        Me.修改密码.Name = "修改密码"
        Me.修改密码.Size = New System.Drawing.Size(120, 120)
        Me.修改密码.TabIndex = 13
        Me.修改密码.Text = "修改密码"
        Me.修改密码.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        '用户管理
        '
        Me.用户管理.Cursor = System.Windows.Forms.Cursors.Hand
        Me.用户管理.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.用户管理.Image = CType(resources.GetObject("用户管理.Image"), System.Drawing.Image)
        Me.用户管理.Location = New System.Drawing.Point(280, 40)
        Me.用户管理.Name = "用户管理"
        Me.用户管理.Size = New System.Drawing.Size(120, 120)
        Me.用户管理.TabIndex = 12
        Me.用户管理.Text = "用户管理"
        Me.用户管理.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LeftPanel
        '
        Me.LeftPanel.BackColor = System.Drawing.Color.Transparent
        Me.LeftPanel.Controls.Add(Me.MySelItem)
        Me.LeftPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftPanel.Location = New System.Drawing.Point(0, 148)
        Me.LeftPanel.Name = "LeftPanel"
        Me.LeftPanel.Padding = New System.Windows.Forms.Padding(0, 21, 0, 10)
        Me.LeftPanel.Size = New System.Drawing.Size(162, 512)
        Me.LeftPanel.TabIndex = 20
        '
        'MySelItem
        '
        Me.MySelItem.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.MySelItem.AllowEditing = False
        Me.MySelItem.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.MySelItem.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.MySelItem.BackColor = System.Drawing.Color.Transparent
        Me.MySelItem.BackgroundImage = CType(resources.GetObject("MySelItem.BackgroundImage"), System.Drawing.Image)
        Me.MySelItem.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.MySelItem.ColumnInfo = "1,0,0,0,0,115,Columns:"
        Me.MySelItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MySelItem.Dock = System.Windows.Forms.DockStyle.Top
        Me.MySelItem.ExtendLastCol = True
        Me.MySelItem.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.MySelItem.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MySelItem.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.MySelItem.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.MySelItem.Location = New System.Drawing.Point(0, 21)
        Me.MySelItem.Margin = New System.Windows.Forms.Padding(10)
        Me.MySelItem.Name = "MySelItem"
        Me.MySelItem.Rows.Count = 4
        Me.MySelItem.Rows.DefaultSize = 23
        Me.MySelItem.Rows.Fixed = 0
        Me.MySelItem.Rows.MaxSize = 90
        Me.MySelItem.Rows.MinSize = 90
        Me.MySelItem.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.MySelItem.Size = New System.Drawing.Size(162, 362)
        Me.MySelItem.StyleInfo = resources.GetString("MySelItem.StyleInfo")
        Me.MySelItem.TabIndex = 5
        '
        'TopPanel
        '
        Me.TopPanel.BackColor = System.Drawing.Color.Transparent
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(1012, 148)
        Me.TopPanel.TabIndex = 19
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1012, 685)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.C1MainMenu1)
        Me.DoubleBuffered = True
        Me.Icon = My.Resources.Resources.MyIcon
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "主界面"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyFlex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainPanel.ResumeLayout(False)
        Me.BackPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPanel.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.票据打印, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.票据管理, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.出纳管理, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.LeftPanel.ResumeLayout(False)
        CType(Me.MySelItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
