Partial Class Frm资料表
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm资料表))
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.cmdfile = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink37 = New C1.Win.C1Command.C1CommandLink
        Me.打印 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.预览 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink39 = New C1.Win.C1Command.C1CommandLink
        Me.页面设置 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink
        Me.导入 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink
        Me.导出 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink14 = New C1.Win.C1Command.C1CommandLink
        Me.关闭 = New C1.Win.C1Command.C1Command
        Me.保存 = New C1.Win.C1Command.C1Command
        Me.取消 = New C1.Win.C1Command.C1Command
        Me.cmdedit = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink25 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink26 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink24 = New C1.Win.C1Command.C1CommandLink
        Me.查找和替换 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink22 = New C1.Win.C1Command.C1CommandLink
        Me.排序 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.过滤 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink18 = New C1.Win.C1Command.C1CommandLink
        Me.列属性 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink38 = New C1.Win.C1Command.C1CommandLink
        Me.冻结列 = New C1.Win.C1Command.C1Command
        Me.操作 = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink15 = New C1.Win.C1Command.C1CommandLink
        Me.新增表 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink23 = New C1.Win.C1Command.C1CommandLink
        Me.修改表 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink27 = New C1.Win.C1Command.C1CommandLink
        Me.删除表 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink28 = New C1.Win.C1Command.C1CommandLink
        Me.新增列 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink29 = New C1.Win.C1Command.C1CommandLink
        Me.修改列 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink33 = New C1.Win.C1Command.C1CommandLink
        Me.删除列 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink35 = New C1.Win.C1Command.C1CommandLink
        Me.新增行 = New C1.Win.C1Command.C1Command
        Me.C1CommandLink36 = New C1.Win.C1Command.C1CommandLink
        Me.删除行 = New C1.Win.C1Command.C1Command
        Me.复制 = New C1.Win.C1Command.C1Command
        Me.粘贴 = New C1.Win.C1Command.C1Command
        Me.替换 = New C1.Win.C1Command.C1Command
        Me.刷新 = New C1.Win.C1Command.C1Command
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CommandDock1 = New C1.Win.C1Command.C1CommandDock
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink31 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink34 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink32 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink45 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink17 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink21 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink16 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink20 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink30 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink19 = New C1.Win.C1Command.C1CommandLink
        Me.C1MainMenu1 = New C1.Win.C1Command.C1MainMenu
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1CommandDock1.SuspendLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.cmdfile)
        Me.C1CommandHolder1.Commands.Add(Me.打印)
        Me.C1CommandHolder1.Commands.Add(Me.预览)
        Me.C1CommandHolder1.Commands.Add(Me.页面设置)
        Me.C1CommandHolder1.Commands.Add(Me.导出)
        Me.C1CommandHolder1.Commands.Add(Me.关闭)
        Me.C1CommandHolder1.Commands.Add(Me.保存)
        Me.C1CommandHolder1.Commands.Add(Me.取消)
        Me.C1CommandHolder1.Commands.Add(Me.cmdedit)
        Me.C1CommandHolder1.Commands.Add(Me.过滤)
        Me.C1CommandHolder1.Commands.Add(Me.列属性)
        Me.C1CommandHolder1.Commands.Add(Me.冻结列)
        Me.C1CommandHolder1.Commands.Add(Me.操作)
        Me.C1CommandHolder1.Commands.Add(Me.删除列)
        Me.C1CommandHolder1.Commands.Add(Me.新增行)
        Me.C1CommandHolder1.Commands.Add(Me.删除行)
        Me.C1CommandHolder1.Commands.Add(Me.删除表)
        Me.C1CommandHolder1.Commands.Add(Me.排序)
        Me.C1CommandHolder1.Commands.Add(Me.新增表)
        Me.C1CommandHolder1.Commands.Add(Me.复制)
        Me.C1CommandHolder1.Commands.Add(Me.粘贴)
        Me.C1CommandHolder1.Commands.Add(Me.修改表)
        Me.C1CommandHolder1.Commands.Add(Me.新增列)
        Me.C1CommandHolder1.Commands.Add(Me.修改列)
        Me.C1CommandHolder1.Commands.Add(Me.导入)
        Me.C1CommandHolder1.Commands.Add(Me.查找和替换)
        Me.C1CommandHolder1.Commands.Add(Me.替换)
        Me.C1CommandHolder1.Commands.Add(Me.刷新)
        Me.C1CommandHolder1.ImageList = Me.ImageList1
        Me.C1CommandHolder1.Owner = Me
        Me.C1CommandHolder1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'cmdfile
        '
        Me.cmdfile.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink37, Me.C1CommandLink6, Me.C1CommandLink39, Me.C1CommandLink7, Me.C1CommandLink11, Me.C1CommandLink14})
        Me.cmdfile.HideNonRecentLinks = False
        Me.cmdfile.Name = "cmdfile"
        Me.cmdfile.Text = "文件(&F)"
        Me.cmdfile.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink37
        '
        Me.C1CommandLink37.Command = Me.打印
        '
        '打印
        '
        Me.打印.Name = "打印"
        Me.打印.Text = "打印"
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.预览
        Me.C1CommandLink6.SortOrder = 1
        '
        '预览
        '
        Me.预览.Name = "预览"
        Me.预览.Text = "预览"
        '
        'C1CommandLink39
        '
        Me.C1CommandLink39.Command = Me.页面设置
        Me.C1CommandLink39.Delimiter = True
        Me.C1CommandLink39.SortOrder = 2
        '
        '页面设置
        '
        Me.页面设置.Name = "页面设置"
        Me.页面设置.Text = "页面设置"
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.Command = Me.导入
        Me.C1CommandLink7.Delimiter = True
        Me.C1CommandLink7.SortOrder = 3
        '
        '导入
        '
        Me.导入.ImageIndex = 26
        Me.导入.Name = "导入"
        Me.导入.Text = "导入"
        '
        'C1CommandLink11
        '
        Me.C1CommandLink11.Command = Me.导出
        Me.C1CommandLink11.SortOrder = 4
        '
        '导出
        '
        Me.导出.ImageIndex = 25
        Me.导出.Name = "导出"
        Me.导出.Text = "导出"
        '
        'C1CommandLink14
        '
        Me.C1CommandLink14.Command = Me.关闭
        Me.C1CommandLink14.Delimiter = True
        Me.C1CommandLink14.SortOrder = 5
        '
        '关闭
        '
        Me.关闭.Name = "关闭"
        Me.关闭.Text = "关闭"
        '
        '保存
        '
        Me.保存.ImageIndex = 3
        Me.保存.Name = "保存"
        Me.保存.Text = "保存"
        '
        '取消
        '
        Me.取消.ImageIndex = 12
        Me.取消.Name = "取消"
        Me.取消.Text = "取消"
        '
        'cmdedit
        '
        Me.cmdedit.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink25, Me.C1CommandLink26, Me.C1CommandLink24, Me.C1CommandLink22, Me.C1CommandLink5, Me.C1CommandLink18, Me.C1CommandLink38})
        Me.cmdedit.HideNonRecentLinks = False
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Text = "编辑(&E)"
        Me.cmdedit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink25
        '
        Me.C1CommandLink25.Command = Me.保存
        '
        'C1CommandLink26
        '
        Me.C1CommandLink26.Command = Me.取消
        Me.C1CommandLink26.SortOrder = 1
        '
        'C1CommandLink24
        '
        Me.C1CommandLink24.Command = Me.查找和替换
        Me.C1CommandLink24.Delimiter = True
        Me.C1CommandLink24.SortOrder = 2
        '
        '查找和替换
        '
        Me.查找和替换.ImageIndex = 11
        Me.查找和替换.Name = "查找和替换"
        Me.查找和替换.Text = "查找"
        '
        'C1CommandLink22
        '
        Me.C1CommandLink22.Command = Me.排序
        Me.C1CommandLink22.Delimiter = True
        Me.C1CommandLink22.SortOrder = 3
        '
        '排序
        '
        Me.排序.ImageIndex = 0
        Me.排序.Name = "排序"
        Me.排序.Text = "排序"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.过滤
        Me.C1CommandLink5.SortOrder = 4
        '
        '过滤
        '
        Me.过滤.ImageIndex = 27
        Me.过滤.Name = "过滤"
        Me.过滤.Text = "过滤"
        '
        'C1CommandLink18
        '
        Me.C1CommandLink18.Command = Me.列属性
        Me.C1CommandLink18.SortOrder = 5
        '
        '列属性
        '
        Me.列属性.ImageIndex = 28
        Me.列属性.Name = "列属性"
        Me.列属性.Text = "列属性"
        '
        'C1CommandLink38
        '
        Me.C1CommandLink38.Command = Me.冻结列
        Me.C1CommandLink38.Delimiter = True
        Me.C1CommandLink38.SortOrder = 6
        '
        '冻结列
        '
        Me.冻结列.Name = "冻结列"
        Me.冻结列.Text = "冻结列"
        '
        '操作
        '
        Me.操作.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink15, Me.C1CommandLink23, Me.C1CommandLink27, Me.C1CommandLink28, Me.C1CommandLink29, Me.C1CommandLink33, Me.C1CommandLink35, Me.C1CommandLink36})
        Me.操作.HideNonRecentLinks = False
        Me.操作.Name = "操作"
        Me.操作.Text = "操作(&O)"
        Me.操作.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink15
        '
        Me.C1CommandLink15.Command = Me.新增表
        '
        '新增表
        '
        Me.新增表.ImageIndex = 24
        Me.新增表.Name = "新增表"
        Me.新增表.Text = "新增表"
        '
        'C1CommandLink23
        '
        Me.C1CommandLink23.Command = Me.修改表
        Me.C1CommandLink23.SortOrder = 1
        '
        '修改表
        '
        Me.修改表.ImageIndex = 23
        Me.修改表.Name = "修改表"
        Me.修改表.Text = "修改表"
        '
        'C1CommandLink27
        '
        Me.C1CommandLink27.Command = Me.删除表
        Me.C1CommandLink27.SortOrder = 2
        '
        '删除表
        '
        Me.删除表.ImageIndex = 22
        Me.删除表.Name = "删除表"
        Me.删除表.Text = "删除表"
        '
        'C1CommandLink28
        '
        Me.C1CommandLink28.Command = Me.新增列
        Me.C1CommandLink28.Delimiter = True
        Me.C1CommandLink28.SortOrder = 3
        '
        '新增列
        '
        Me.新增列.ImageIndex = 20
        Me.新增列.Name = "新增列"
        Me.新增列.Text = "新增列"
        '
        'C1CommandLink29
        '
        Me.C1CommandLink29.Command = Me.修改列
        Me.C1CommandLink29.SortOrder = 4
        '
        '修改列
        '
        Me.修改列.ImageIndex = 21
        Me.修改列.Name = "修改列"
        Me.修改列.Text = "修改列"
        '
        'C1CommandLink33
        '
        Me.C1CommandLink33.Command = Me.删除列
        Me.C1CommandLink33.SortOrder = 5
        '
        '删除列
        '
        Me.删除列.ImageIndex = 19
        Me.删除列.Name = "删除列"
        Me.删除列.Text = "删除列"
        '
        'C1CommandLink35
        '
        Me.C1CommandLink35.Command = Me.新增行
        Me.C1CommandLink35.Delimiter = True
        Me.C1CommandLink35.SortOrder = 6
        '
        '新增行
        '
        Me.新增行.ImageIndex = 14
        Me.新增行.Name = "新增行"
        Me.新增行.Text = "新增行"
        '
        'C1CommandLink36
        '
        Me.C1CommandLink36.Command = Me.删除行
        Me.C1CommandLink36.SortOrder = 7
        '
        '删除行
        '
        Me.删除行.ImageIndex = 13
        Me.删除行.Name = "删除行"
        Me.删除行.Text = "删除行"
        '
        '复制
        '
        Me.复制.Name = "复制"
        Me.复制.Text = "复制"
        Me.复制.Visible = False
        '
        '粘贴
        '
        Me.粘贴.Name = "粘贴"
        Me.粘贴.Text = "粘贴"
        '
        '替换
        '
        Me.替换.Name = "替换"
        Me.替换.Text = "替换"
        '
        '刷新
        '
        Me.刷新.Name = "刷新"
        Me.刷新.Text = "刷新"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "(20,00).png")
        Me.ImageList1.Images.SetKeyName(11, "(31,00).png")
        Me.ImageList1.Images.SetKeyName(12, "(06,01).png")
        Me.ImageList1.Images.SetKeyName(13, "(21,03).png")
        Me.ImageList1.Images.SetKeyName(14, "(24,03).png")
        Me.ImageList1.Images.SetKeyName(15, "(22,00).png")
        Me.ImageList1.Images.SetKeyName(16, "(29,30).png")
        Me.ImageList1.Images.SetKeyName(17, "(29,18).png")
        Me.ImageList1.Images.SetKeyName(18, "(08,17).png")
        Me.ImageList1.Images.SetKeyName(19, "(23,03).png")
        Me.ImageList1.Images.SetKeyName(20, "(26,03).png")
        Me.ImageList1.Images.SetKeyName(21, "(06,14).png")
        Me.ImageList1.Images.SetKeyName(22, "(44,15).png")
        Me.ImageList1.Images.SetKeyName(23, "(43,16).png")
        Me.ImageList1.Images.SetKeyName(24, "(13,16).png")
        Me.ImageList1.Images.SetKeyName(25, "(35,03).png")
        Me.ImageList1.Images.SetKeyName(26, "(36,03).png")
        Me.ImageList1.Images.SetKeyName(27, "过滤.png")
        Me.ImageList1.Images.SetKeyName(28, "列属性.png")
        '
        'C1CommandDock1
        '
        Me.C1CommandDock1.AutoSize = False
        Me.C1CommandDock1.BackColor = System.Drawing.SystemColors.Control
        Me.C1CommandDock1.Controls.Add(Me.C1ToolBar1)
        Me.C1CommandDock1.Id = 1
        Me.C1CommandDock1.Location = New System.Drawing.Point(0, 25)
        Me.C1CommandDock1.Name = "C1CommandDock1"
        Me.C1CommandDock1.Size = New System.Drawing.Size(780, 45)
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.ButtonLayoutHorz = CType(2, C1.Win.C1Command.ButtonLayoutEnum)
        Me.C1ToolBar1.ButtonLookHorz = C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1ToolBar1.ButtonWidth = 48
        Me.C1ToolBar1.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink12, Me.C1CommandLink9, Me.C1CommandLink10, Me.C1CommandLink31, Me.C1CommandLink34, Me.C1CommandLink32, Me.C1CommandLink45, Me.C1CommandLink2, Me.C1CommandLink17, Me.C1CommandLink8, Me.C1CommandLink21, Me.C1CommandLink13, Me.C1CommandLink16, Me.C1CommandLink20, Me.C1CommandLink30, Me.C1CommandLink19})
        Me.C1ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(778, 43)
        Me.C1ToolBar1.Text = "C1ToolBar1"
        Me.C1ToolBar1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.C1ToolBar1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink12
        '
        Me.C1CommandLink12.Command = Me.保存
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.Command = Me.取消
        Me.C1CommandLink9.SortOrder = 1
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.查找和替换
        Me.C1CommandLink10.Delimiter = True
        Me.C1CommandLink10.SortOrder = 2
        '
        'C1CommandLink31
        '
        Me.C1CommandLink31.Command = Me.新增表
        Me.C1CommandLink31.Delimiter = True
        Me.C1CommandLink31.SortOrder = 3
        Me.C1CommandLink31.Text = "新增表"
        '
        'C1CommandLink34
        '
        Me.C1CommandLink34.Command = Me.修改表
        Me.C1CommandLink34.SortOrder = 4
        '
        'C1CommandLink32
        '
        Me.C1CommandLink32.Command = Me.删除表
        Me.C1CommandLink32.SortOrder = 5
        '
        'C1CommandLink45
        '
        Me.C1CommandLink45.Command = Me.新增列
        Me.C1CommandLink45.Delimiter = True
        Me.C1CommandLink45.SortOrder = 6
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.修改列
        Me.C1CommandLink2.SortOrder = 7
        '
        'C1CommandLink17
        '
        Me.C1CommandLink17.Command = Me.删除列
        Me.C1CommandLink17.SortOrder = 8
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.Command = Me.新增行
        Me.C1CommandLink8.Delimiter = True
        Me.C1CommandLink8.SortOrder = 9
        '
        'C1CommandLink21
        '
        Me.C1CommandLink21.Command = Me.删除行
        Me.C1CommandLink21.SortOrder = 10
        '
        'C1CommandLink13
        '
        Me.C1CommandLink13.Command = Me.导入
        Me.C1CommandLink13.Delimiter = True
        Me.C1CommandLink13.SortOrder = 11
        '
        'C1CommandLink16
        '
        Me.C1CommandLink16.Command = Me.导出
        Me.C1CommandLink16.SortOrder = 12
        '
        'C1CommandLink20
        '
        Me.C1CommandLink20.Command = Me.排序
        Me.C1CommandLink20.Delimiter = True
        Me.C1CommandLink20.SortOrder = 13
        '
        'C1CommandLink30
        '
        Me.C1CommandLink30.Command = Me.过滤
        Me.C1CommandLink30.SortOrder = 14
        '
        'C1CommandLink19
        '
        Me.C1CommandLink19.Command = Me.列属性
        Me.C1CommandLink19.SortOrder = 15
        '
        'C1MainMenu1
        '
        Me.C1MainMenu1.AccessibleName = "Menu Bar"
        Me.C1MainMenu1.CommandHolder = Me.C1CommandHolder1
        Me.C1MainMenu1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink1, Me.C1CommandLink3, Me.C1CommandLink4})
        Me.C1MainMenu1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.C1MainMenu1.Name = "C1MainMenu1"
        Me.C1MainMenu1.Size = New System.Drawing.Size(780, 25)
        Me.C1MainMenu1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.cmdfile
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.cmdedit
        Me.C1CommandLink3.SortOrder = 1
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.操作
        Me.C1CommandLink4.SortOrder = 2
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1FlexGrid1.BackColor = System.Drawing.Color.AliceBlue
        Me.C1FlexGrid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.C1FlexGrid1.ColumnInfo = "0,0,0,0,0,100,Columns:"
        Me.C1FlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1FlexGrid1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.C1FlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.C1FlexGrid1.Name = "C1FlexGrid1"
        Me.C1FlexGrid1.Rows.Count = 1
        Me.C1FlexGrid1.Rows.DefaultSize = 20
        Me.C1FlexGrid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.C1FlexGrid1.Size = New System.Drawing.Size(780, 411)
        Me.C1FlexGrid1.StyleInfo = resources.GetString("C1FlexGrid1.StyleInfo")
        Me.C1FlexGrid1.TabIndex = 2
        Me.C1FlexGrid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Controls.Add(Me.C1FlexGrid1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(780, 411)
        Me.Panel1.TabIndex = 10
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.C1DockingTab1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.SelectedIndex = 1
        Me.C1DockingTab1.SelectedTabBold = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(780, 411)
        Me.C1DockingTab1.TabIndex = 6
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = CType(6, C1.Win.C1Command.TabStyleEnum)
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'Frm资料表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(780, 481)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.C1CommandDock1)
        Me.Controls.Add(Me.C1MainMenu1)
        Me.Icon = My.Resources.Resources.MyIcon
        Me.Name = "Frm资料表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "资料表"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1CommandDock1.ResumeLayout(False)
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents cmdfile As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink37 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 打印 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
End Class
