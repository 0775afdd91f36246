''' <summary>
''' Filter dialog for a cashier monthly report that collects a month range and an account range.
''' Setting the caption to anything other than the class name makes both months default to the main
''' form's current period and fills both account lists from enabled accounts sorted by code. OK
''' checks both ranges and closes with DialogResult.OK.
''' </summary>
Public Class Frm出纳月报表过滤
    Dim Cmd As System.Data.OleDb.OleDbCommand

    Dim Myreader As OleDb.OleDbDataReader

    Private Sub Frm出纳月报表过滤_TextChanged(sender As Object, e As System.EventArgs) Handles Me.TextChanged
        Try
            ' The load is skipped while the caption still equals the default name.
            If Me.Text = "Frm出纳月报表过滤" Then Exit Sub
            起始月份.Value = CDate(FrmMdi.当前期间.Text)
            终止月份.Value = CDate(FrmMdi.当前期间.Text)

            Cmd = New OleDb.OleDbCommand("SELECT (账户代码+' - '+账户名称) AS 账户 FROM 账户管理 WHERE 启用=TRUE ORDER BY 账户代码", FrmLogin.SystemCon)
            Myreader = Cmd.ExecuteReader
            Do While Myreader.Read
                起始账户.Items.Add(Myreader("账户"))
                终止账户.Items.Add(Myreader("账户"))
            Loop
            Myreader.Close()
            ' With no enabled accounts, neither list gets a selection.
            If 起始账户.Items.Count > 0 Then
                起始账户.SelectedIndex = 0
                终止账户.SelectedIndex = 起始账户.Items.Count - 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As System.EventArgs) Handles BtnOK.Click
        Try
            If 终止月份.Value < 起始月份.Value Then
                MsgBox("终止月份不能小于起始月份！", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' Comparing indexes stands in for comparing account codes because both lists share the
            ' code-sorted order.
            If 终止账户.SelectedIndex < 起始账户.SelectedIndex Then
                MsgBox("终止账户代码不能小于起始账户代码！", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
