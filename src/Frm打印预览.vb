''' <summary>Shows the pages of a print document and their count; OK to print.</summary>
Public Class Frm打印预览
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' The caller sets Document before showing the form, because Load reads the document's
    ''' PrintController.
    ''' </summary>
    Friend WithEvents PrintPreviewControl1 As New PrintPreviewControl
    ''' <summary>
    ''' PageCount is Friend, and nothing in this class sets its text. The caller reads the text back
    ''' as the last page number.
    ''' </summary>
    Friend WithEvents PageCount As New Label
    Friend WithEvents BtnOK As New C1.Win.C1Input.C1Button
    Friend WithEvents BtnCancel As New C1.Win.C1Input.C1Button

    Public Sub New()
        Me.Text = "打印预览"
        Me.Icon = My.Resources.Resources.MyIcon
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(800, 600)
        Dim Bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 36}
        BtnOK.Text = "打印"
        ' OK only closes the form with DialogResult.OK. The caller does the printing.
        BtnOK.DialogResult = DialogResult.OK
        BtnCancel.Text = "关闭"
        BtnCancel.DialogResult = DialogResult.Cancel
        PageCount.AutoSize = True
        PageCount.Margin = New Padding(10, 8, 0, 0)
        Bar.Controls.AddRange(New Control() {BtnOK, BtnCancel, New Label With {.Text = "页数：", .AutoSize = True, .Margin = New Padding(10, 8, 0, 0)}, PageCount})
        PrintPreviewControl1.Dock = DockStyle.Fill
        ' Docking works from the last added control to the first. Bar is added after the preview,
        ' so it takes the top strip first and the preview fills the rest without covering it.
        Me.Controls.Add(PrintPreviewControl1)
        Me.Controls.Add(Bar)
        ' There is no AcceptButton, so Enter does not print.
        Me.CancelButton = BtnCancel
    End Sub

    ' Mono's preview leaves its own print controller on the document; the document then prints as it did before.
    Dim Controller As Printing.PrintController

    Private Sub Frm打印预览_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The controller is captured here, at Load, before the preview renders and replaces it.
        If PrintPreviewControl1.Document IsNot Nothing Then Controller = PrintPreviewControl1.Document.PrintController
    End Sub

    Private Sub Frm打印预览_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The controller is restored only when Load found a document.
        If Controller IsNot Nothing Then PrintPreviewControl1.Document.PrintController = Controller
    End Sub
End Class
