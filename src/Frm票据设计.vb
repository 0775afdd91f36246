Imports System.Data.OleDb

''' <summary>Shows the details (模板明细表) of the template named in its title "票据设计 - X".</summary>
Public Class Frm票据设计
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents C1FlexGrid1 As New C1.Win.C1FlexGrid.C1FlexGrid

    Public Sub New()
        Me.Text = "Frm票据设计"
        Me.Icon = My.Resources.Resources.MyIcon
        C1FlexGrid1.Dock = DockStyle.Fill
        Me.Controls.Add(C1FlexGrid1)
    End Sub

    Private Sub Frm票据设计_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' The constructor's title "Frm票据设计" fails this test, so no query runs until the caller
        ' sets a "票据设计 - " title.
        If Not Me.Text.StartsWith("票据设计 - ") Then Exit Sub
        Try
            Dim Data As New DataTable
            Dim Adapter As New OleDbDataAdapter("SELECT * FROM 模板明细表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
            ' "票据设计 - " is 7 characters long, so Substring(7) is the template name, passed as a
            ' parameter.
            Adapter.SelectCommand.Parameters.AddWithValue("@票据模板名称", Me.Text.Substring(7))
            Adapter.Fill(Data)
            ' Binding to DefaultView lets the grid sort and filter without changing the DataTable.
            C1FlexGrid1.DataSource = Data.DefaultView
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
