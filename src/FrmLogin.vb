Imports System.Data.OleDb
Imports System.IO

''' <summary>Logs in to an account set (*.PIS): SystemCon is the connection every form uses.</summary>
Public Class FrmLogin
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Stays Nothing until the first successful login. After that it is replaced only by a
    ''' connection that has passed the password check, and the old one is closed first. FormClosing
    ''' tests it for Nothing to decide whether the program should end.
    ''' </summary>
    Public SystemCon As OleDbConnection
    ''' <summary>
    ''' Its Value holds the full path of the chosen account set. The operator list and the OK button
    ''' both read the path from here.
    ''' </summary>
    Friend WithEvents C1DropDownControl1 As New C1.Win.C1Input.C1DropDownControl
    ''' <summary>
    ''' The DropDownList style lets the operator only pick a name that Addlogin loaded, so
    ''' BtnOK_Click looks up exactly such a name, or an empty one.
    ''' </summary>
    Friend WithEvents 操作员 As New ComboBox
    Friend WithEvents TextBox1 As New TextBox
    Friend WithEvents BtnOK As New C1.Win.C1Input.C1Button
    Friend WithEvents BtnCancel As New C1.Win.C1Input.C1Button

    Public Sub New()
        Me.Text = "登录"
        Me.Icon = My.Resources.Resources.MyIcon
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(380, 170)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Each label sits at x=15 and its control at x=80, and each row is 35 pixels below the one
        ' before. The rows land at y=15, 50 and 85, so the last control ends at 107, above the
        ' buttons at 125.
        Dim y As Integer = 15
        For Each pair As KeyValuePair(Of String, Control) In New Dictionary(Of String, Control) From {{"账套：", C1DropDownControl1}, {"操作员：", 操作员}, {"密码：", TextBox1}}
            Me.Controls.Add(New Label With {.Text = pair.Key, .Location = New Point(15, y + 3), .AutoSize = True})
            pair.Value.SetBounds(80, y, 280, 22)
            Me.Controls.Add(pair.Value)
            y += 35
        Next
        操作员.DropDownStyle = ComboBoxStyle.DropDownList
        TextBox1.PasswordChar = "*"c
        BtnOK.Text = "确定"
        BtnOK.SetBounds(190, 125, 80, 28)
        BtnCancel.Text = "取消"
        BtnCancel.SetBounds(280, 125, 80, 28)
        Me.Controls.AddRange(New Control() {BtnOK, BtnCancel})
        ' Enter clicks BtnOK and Esc clicks BtnCancel. Cancel calls Close, which FormClosing turns
        ' into a hide.
        Me.AcceptButton = BtnOK
        Me.CancelButton = BtnCancel
    End Sub

    Private Sub FrmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only *.PIS files in the current directory are offered, as full paths. Login.ini below is
        ' also resolved against that directory, which is where BtnOK_Click writes it.
        C1DropDownControl1.Items.AddRange(Directory.GetFiles(Directory.GetCurrentDirectory(), "*.PIS"))
        If File.Exists("Login.ini") Then
            C1DropDownControl1.Value = File.ReadAllText("Login.ini").Trim()
            ' Called directly so the operator list matches the restored path without waiting for a
            ' selection event.
            Addlogin(C1DropDownControl1.Value)
        End If
    End Sub

    ''' <summary>
    ''' Leave is handled too, so a path typed by hand reloads the operators once focus moves away.
    ''' </summary>
    Private Sub C1DropDownControl1_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DropDownControl1.SelectedIndexChanged, C1DropDownControl1.Leave
        Addlogin(C1DropDownControl1.Value)
    End Sub

    ''' <summary>Fills the operator list from that account set's 系统登录表.</summary>
    Public Sub Addlogin(ByVal FileName As String)
        操作员.Items.Clear()
        ' A missing file leaves the list empty, because it was cleared first.
        If Not File.Exists(FileName) Then Exit Sub
        Try
            Using Con As New OleDbConnection("jet oledb:database password='DATABASE_PASSWORD';data Source='" & FileName & "';Provider='Microsoft.Jet.OLEDB.4.0';")
                Con.Open()
                ' Names are added in the order the table returns them. Duplicates are kept as they
                ' are.
                Dim Myreader As OleDbDataReader = New OleDbCommand("SELECT 用户名称 FROM 系统登录表", Con).ExecuteReader
                While Myreader.Read
                    操作员.Items.Add(Myreader("用户名称"))
                End While
            End Using
            If 操作员.Items.Count > 0 Then 操作员.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            Dim FileName As String = C1DropDownControl1.Value
            Dim NewCon As New OleDbConnection("jet oledb:database password='DATABASE_PASSWORD';data Source='" & FileName & "';Provider='Microsoft.Jet.OLEDB.4.0';")
            NewCon.Open()
            ' OleDb binds ? by position, so the parameter name in the next line has no effect.
            Dim Cmd As New OleDbCommand("SELECT 用户密码 FROM 系统登录表 WHERE 用户名称=?", NewCon)
            Cmd.Parameters.AddWithValue("@用户名称", 操作员.Text)
            Dim Password As Object = Cmd.ExecuteScalar
            ' If no row matches, ExecuteScalar gives Nothing and the login is rejected. A Null
            ' password converts to "", so it matches an empty password box.
            If IsNothing(Password) OrElse Convert.ToString(Password) <> TextBox1.Text Then
                ' A failed attempt closes only the new connection. The current session and
                ' SystemCon are left as they were.
                NewCon.Close()
                MsgBox("操作员或密码错误，请重新输入！", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' Children are closed before the old connection is replaced, so no open child keeps
            ' working on the previous account set. MdiChildren returns an array, so closing inside
            ' the loop is allowed.
            For Each Child As Form In FrmMdi.MdiChildren
                Child.Close()
            Next
            If SystemCon IsNot Nothing Then SystemCon.Close()
            SystemCon = NewCon
            FrmMdi.Text = GetType(FrmMdi).Namespace & " - " & FileName
            FrmMdi.操作员.Text = 操作员.Text
            ' From here on SystemCon is already the new connection. A failure below shows a
            ' message, but the set stays switched.
            Dim Myreader As OleDbDataReader = New OleDbCommand("SELECT 单位名称,当前期间 FROM 账套设置", SystemCon).ExecuteReader
            If Myreader.Read Then
                FrmMdi.单位名称.Text = Myreader("单位名称").ToString
                ' Only the first 账套设置 row is used. A 当前期间 in March 2009 shows as "2009年03月", and a
                ' Null value makes CDate throw.
                FrmMdi.当前期间.Text = Format(CDate(Myreader("当前期间")), "yyyy年MM月")
            End If
            Myreader.Close()
            ' Saves the full path so FrmLogin_Load can restore this set the next time the program
            ' starts.
            My.Computer.FileSystem.WriteAllText(Directory.GetCurrentDirectory() & "\Login.ini", FileName, False)
            FrmMain.MdiParent = FrmMdi
            FrmMain.WindowState = FormWindowState.Maximized
            FrmMain.Show()
            ' Hidden rather than closed, so SystemCon remains reachable through this form.
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>The form only hides, as it keeps SystemCon; without a login the program ends.</summary>
    Private Sub FrmLogin_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
            ' Other close reasons pass through unchanged, so the form can close when the
            ' application exits.
            If SystemCon Is Nothing Then FrmMdi.Close()
        End If
    End Sub
End Class
