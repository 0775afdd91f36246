Imports System.Text.RegularExpressions

''' <summary>Lists the templates on the template server whose names contain FindStr; OK sets Dlg to the chosen one.</summary>
Public Class Frm在线模板
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' The caller must set FindStr before the form loads. The empty default keeps every name,
    ''' because Contains("") is True.
    ''' </summary>
    Public FindStr As String = ""
    ''' <summary>
    ''' Dlg stays "" unless OK is clicked.
    ''' </summary>
    Public Dlg As String = ""
    Friend WithEvents ListBox1 As New ListBox
    Friend WithEvents BtnOK As New C1.Win.C1Input.C1Button
    Friend WithEvents BtnCancel As New C1.Win.C1Input.C1Button

    Public Sub New()
        Me.Text = "在线模板"
        Me.Icon = My.Resources.Resources.MyIcon
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(330, 300)
        ListBox1.SetBounds(10, 10, 310, 240)
        BtnOK.Text = "确定"
        ' After BtnOK_Click has run, the OK DialogResult closes the modal form.
        BtnOK.DialogResult = DialogResult.OK
        BtnOK.SetBounds(150, 260, 80, 28)
        BtnCancel.Text = "取消"
        BtnCancel.DialogResult = DialogResult.Cancel
        BtnCancel.SetBounds(240, 260, 80, 28)
        Me.Controls.AddRange(New Control() {ListBox1, BtnOK, BtnCancel})
        Me.AcceptButton = BtnOK
        Me.CancelButton = BtnCancel
    End Sub

    Private Sub Frm在线模板_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Using wc As New System.Net.WebClient
                wc.Encoding = System.Text.Encoding.UTF8
                ' The pattern captures href targets that contain no slash or quote and end in
                ' .TIS, in any letter case. For example, href="Invoice%20A.TIS" captures
                ' Invoice%20A, which the next line unescapes to "Invoice A".
                For Each m As Match In Regex.Matches(wc.DownloadString(My.Settings.模板下载地址), "href=""([^""/]+)\.TIS""", RegexOptions.IgnoreCase)
                    Dim Name As String = Uri.UnescapeDataString(m.Groups(1).Value)
                    ' The name filter is case-sensitive. A name found more than once is listed
                    ' once.
                    If Name.Contains(FindStr) AndAlso Not ListBox1.Items.Contains(Name) Then ListBox1.Items.Add(Name)
                Next
            End Using
            ' The first item is preselected, so OK returns a name even if the user never clicks
            ' the list.
            If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        Catch ex As Exception
            ' A download or matching failure only shows its message. Names added before the
            ' failure stay in the list.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' With nothing selected, Convert.ToString(Nothing) gives "", so Dlg stays empty.
        Dlg = Convert.ToString(ListBox1.SelectedItem)
    End Sub
End Class
