Imports System.Data.OleDb

''' <summary>票据查询, 批量套打 and 多票联查: loads when the caller sets its title.</summary>
Public Class Frm票据查询
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents C1FlexGrid1 As New C1.Win.C1FlexGrid.C1FlexGrid

    Public Sub New()
        ' This starting title matches no branch of the TextChanged handler, so building the form
        ' loads nothing.
        Me.Text = "Frm票据查询"
        Me.Icon = My.Resources.Resources.MyIcon
        C1FlexGrid1.Dock = DockStyle.Fill
        Me.Controls.Add(C1FlexGrid1)
    End Sub

    ''' <summary>
    ''' Every title change reloads the grid, and the caller sets the title to pick the table.
    ''' </summary>
    Private Sub Frm票据查询_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        Try
            Dim Table As String
            If Me.Text = "多票联查" Then
                Table = "多票联查"
            ElseIf Me.Text.StartsWith("票据查询 - ") Then
                ' The prefix "票据查询 - " is 7 characters long, so Substring(7) is the template name.
                ' For example, "票据查询 - 发票" opens table 票据查询_发票.
                Table = "票据查询_" & Me.Text.Substring(7)
            ElseIf Me.Text.StartsWith("批量套打 - ") Then
                Table = "批量套打_" & Me.Text.Substring(7)
                ' This lists the user tables. Quotes in the name are doubled so the Select filter
                ' expression stays valid.
                Dim Dt As DataTable = FrmLogin.SystemCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                If Dt.Select("TABLE_NAME='" & Table.Replace("'", "''") & "'").Length = 0 Then
                    ' SELECT INTO copies the column layout of the query table. It copies rows only
                    ' where ID is 0.
                    Dim Cmd As New OleDbCommand("SELECT * INTO [" & Table & "] FROM [票据查询_" & Me.Text.Substring(7) & "] WHERE ID=0", FrmLogin.SystemCon)
                    Cmd.ExecuteNonQuery()
                    ' SELECT INTO does not carry over the primary key, so it is added here.
                    Cmd = New OleDbCommand("ALTER TABLE [" & Table & "] ADD PRIMARY KEY (ID)", FrmLogin.SystemCon)
                    Cmd.ExecuteNonQuery()
                End If
            Else
                ' Any other title leaves the grid unchanged.
                Exit Sub
            End If
            Dim Data As New DataTable
            Dim Adapter As New OleDbDataAdapter("SELECT * FROM [" & Table & "]", FrmLogin.SystemCon)
            Adapter.Fill(Data)
            C1FlexGrid1.DataSource = Data.DefaultView
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
