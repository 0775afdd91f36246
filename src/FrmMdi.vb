''' <summary>The main window: an MDI container with the status fields the forms read and write.</summary>
Public Class FrmMdi
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' The status labels are Friend, so other forms in the project can set their text. Only 授权状态 is
    ''' filled in this class.
    ''' </summary>
    Friend WithEvents StatusStrip1 As New StatusStrip
    Friend WithEvents 当前期间 As New ToolStripStatusLabel
    Friend WithEvents 单位名称 As New ToolStripStatusLabel
    Friend WithEvents 操作员 As New ToolStripStatusLabel
    Friend WithEvents 授权状态 As New ToolStripStatusLabel

    Public Sub New()
        Me.IsMdiContainer = True
        Me.Icon = My.Resources.Resources.MyIcon
        Me.Size = New Size(1024, 740)
        Me.WindowState = FormWindowState.Maximized
        ' The labels are shown left to right in the order of this array.
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {当前期间, 单位名称, 操作员, 授权状态})
        Me.Controls.Add(StatusStrip1)
        ' The licence text is chosen once, when the window is built. Nothing in this class updates
        ' it later.
        Me.授权状态.Text = If(加密狗.已授权(), "软件已授权", "软件未授权(试用)")
    End Sub

    Private Sub FrmMdi_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' This runs on Shown rather than Load, so the login form appears after the maximized main
        ' window is on screen. Show is not modal, so the handler returns at once.
        FrmLogin.Show()
    End Sub

    ''' <summary>Switches the control's input method on.</summary>
    Public Sub ChangeControlIme(ByVal handle As IntPtr)
        Dim c As Control = Control.FromHandle(handle)
        ' FromHandle returns Nothing for a handle that is not a control of this process, and then
        ' nothing changes.
        If c IsNot Nothing Then c.ImeMode = ImeMode.On
    End Sub
End Class
