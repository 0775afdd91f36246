Partial Class Frm资料表
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' This container is disposed together with the form in Dispose, when it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The fields below are declared without New, so they stay Nothing until InitializeComponent
    ''' assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose, so the container is disposed only then.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every call, even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' These fields are WithEvents so that Handles clauses in the other part of the class attach to
    ''' them. Assigning a new object moves those handlers to it.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents C1CommandLink15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink22 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink23 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink27 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink28 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink29 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink33 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' 预览.Click goes to 预览_Click, which tells preview from direct print by checking whether the
    ''' command's Name is "预览". Renaming the command would make preview print straight away.
    ''' </summary>
    Friend WithEvents 预览 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink39 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The Click handler for 页面设置 loads and saves page settings keyed by the form's caption. A form
    ''' titled differently gets separate settings.
    ''' </summary>
    Friend WithEvents 页面设置 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 导出 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 关闭 As C1.Win.C1Command.C1Command
    Friend WithEvents 保存 As C1.Win.C1Command.C1Command
    Friend WithEvents 取消 As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The edit commands are not handled anywhere shown in this class. Their menu wiring is set
    ''' where the fields are assigned.
    ''' </summary>
    Friend WithEvents cmdedit As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 过滤 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 列属性 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink38 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 冻结列 As C1.Win.C1Command.C1Command
    Friend WithEvents 操作 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents 删除列 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink34 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink35 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink36 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 新增行 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink32 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 删除行 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink31 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 删除表 As C1.Win.C1Command.C1Command
    Friend WithEvents 排序 As C1.Win.C1Command.C1Command
    Friend WithEvents 新增表 As C1.Win.C1Command.C1Command
    Friend WithEvents 复制 As C1.Win.C1Command.C1Command
    Friend WithEvents 粘贴 As C1.Win.C1Command.C1Command
    Friend WithEvents 修改表 As C1.Win.C1Command.C1Command
    Friend WithEvents 新增列 As C1.Win.C1Command.C1Command
    Friend WithEvents 修改列 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink45 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink21 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink12 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink13 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink20 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink30 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink19 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MainMenu1 As C1.Win.C1Command.C1MainMenu
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents 导入 As C1.Win.C1Command.C1Command
    Friend WithEvents 查找和替换 As C1.Win.C1Command.C1Command
    Friend WithEvents 替换 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The grid is declared here with the other designer fields and follows the same rules: it is
    ''' Nothing until InitializeComponent assigns it, and it is WithEvents so Handles clauses can
    ''' attach to it.
    ''' </summary>
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents 刷新 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink25 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink26 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink24 As C1.Win.C1Command.C1CommandLink
End Class
