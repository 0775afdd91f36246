<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm出纳月报表过滤
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm出纳月报表过滤))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.终止月份 = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.起始月份 = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.BtnCancel = New C1.Win.C1Input.C1Button
        Me.BtnOK = New C1.Win.C1Input.C1Button
        Me.起始账户 = New System.Windows.Forms.ComboBox
        Me.终止账户 = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(207, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "至"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "账    户："
        '
        '终止月份
        '
        Me.终止月份.CustomFormat = "yyyy年MM月"
        Me.终止月份.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.终止月份.Location = New System.Drawing.Point(230, 21)
        Me.终止月份.Name = "终止月份"
        Me.终止月份.ShowUpDown = True
        Me.终止月份.Size = New System.Drawing.Size(113, 21)
        Me.终止月份.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(207, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "至"
        '
        '起始月份
        '
        Me.起始月份.CustomFormat = "yyyy年MM月"
        Me.起始月份.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.起始月份.Location = New System.Drawing.Point(90, 21)
        Me.起始月份.Name = "起始月份"
        Me.起始月份.ShowUpDown = True
        Me.起始月份.Size = New System.Drawing.Size(111, 21)
        Me.起始月份.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "月    份："
        '
        'BtnCancel
        '
        CType(Me.BtnCancel, System.Windows.Forms.Button).DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(253, 101)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 80
        CType(Me.BtnCancel, System.Windows.Forms.ButtonBase).Text = "取消"
        CType(Me.BtnCancel, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.BtnCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(172, 101)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 79
        CType(Me.BtnOK, System.Windows.Forms.ButtonBase).Text = "确定"
        CType(Me.BtnOK, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.BtnOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        '起始账户
        '
        Me.起始账户.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.起始账户.FormattingEnabled = True
        Me.起始账户.Location = New System.Drawing.Point(90, 60)
        Me.起始账户.Name = "起始账户"
        Me.起始账户.Size = New System.Drawing.Size(111, 20)
        Me.起始账户.TabIndex = 81
        '
        '终止账户
        '
        Me.终止账户.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.终止账户.FormattingEnabled = True
        Me.终止账户.Location = New System.Drawing.Point(230, 60)
        Me.终止账户.Name = "终止账户"
        Me.终止账户.Size = New System.Drawing.Size(111, 20)
        Me.终止账户.TabIndex = 82
        '
        'Frm出纳月报表过滤
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(369, 141)
        Me.Controls.Add(Me.终止账户)
        Me.Controls.Add(Me.起始账户)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.终止月份)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.起始月份)
        Me.Controls.Add(Me.Label8)
        Me.Icon = My.Resources.Resources.MyIcon
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm出纳月报表过滤"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frm出纳月报表过滤"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents 终止月份 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents 起始月份 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As C1.Win.C1Input.C1Button
    Friend WithEvents BtnOK As C1.Win.C1Input.C1Button
    Friend WithEvents 起始账户 As System.Windows.Forms.ComboBox
    Friend WithEvents 终止账户 As System.Windows.Forms.ComboBox
End Class
