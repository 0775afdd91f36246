Imports System.Data.OleDb

''' <summary>Makes a new template in the selected folder.</summary>
Public Class Frm新建票据
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents 模板名称 As New TextBox
    Friend WithEvents BtnOK As New C1.Win.C1Input.C1Button
    Friend WithEvents BtnCancel As New C1.Win.C1Input.C1Button

    Public Sub New()
        Me.Text = "新建票据"
        Me.Icon = My.Resources.Resources.MyIcon
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(330, 90)
        Me.Controls.Add(New Label With {.Text = "模板名称：", .Location = New Point(12, 18), .AutoSize = True})
        模板名称.SetBounds(90, 15, 225, 22)
        BtnOK.Text = "确定"
        BtnOK.SetBounds(145, 52, 80, 28)
        BtnCancel.Text = "取消"
        BtnCancel.DialogResult = DialogResult.Cancel
        BtnCancel.SetBounds(235, 52, 80, 28)
        Me.Controls.AddRange(New Control() {模板名称, BtnOK, BtnCancel})
        Me.AcceptButton = BtnOK
        Me.CancelButton = BtnCancel
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            ' A whitespace-only name is rejected here, but the untrimmed text is what gets stored
            ' and used in the table name.
            If 模板名称.Text.Trim = "" Then
                MsgBox("模板名称不能为空！", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' ExecuteScalar returns Nothing when no template has exactly this name, so any result
            ' means the name is taken.
            Dim Cmd As New OleDbCommand("SELECT 票据模板名称 FROM 票据模板表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
            Cmd.Parameters.AddWithValue("@票据模板名称", 模板名称.Text)
            If Not IsNothing(Cmd.ExecuteScalar) Then
                MsgBox("票据名称""" & 模板名称.Text & """已存在,请重新重名！", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Cmd = New OleDbCommand("INSERT INTO 票据模板表(票据种类,票据模板名称) VALUES(?,?)", FrmLogin.SystemCon)
            ' The template kind is the caption of the selected tab in FrmMain's docking tab. If no
            ' tab is selected, this throws and the Catch shows the message.
            Cmd.Parameters.AddWithValue("@票据种类", FrmMain.C1DockingTab1.SelectedTab.Text)
            Cmd.Parameters.AddWithValue("@票据模板名称", 模板名称.Text)
            Cmd.ExecuteNonQuery()
            ' The new table is named "票据查询_" plus the template name. Frm票据查询 opens that table when
            ' its title is "票据查询 - " plus the same name.
            Cmd = New OleDbCommand("CREATE TABLE [票据查询_" & 模板名称.Text & "] (ID AUTOINCREMENT,PRIMARY KEY (ID))", FrmLogin.SystemCon)
            Cmd.ExecuteNonQuery()
            ' OK is set only after all three commands have run. If CREATE TABLE fails, the
            ' template row inserted just before remains.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
