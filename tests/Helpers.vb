Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>Runs the program in this process: a fresh account set, a login, and answers to its dialogs.</summary>
Friend Module Program
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Dialogs As New List(Of Form)
    Private ReadOnly Seen As New HashSet(Of Form)

    ''' <summary>The program's default form instances.</summary>
    Public ReadOnly Property Forms As 得实票据通.My.MyProject.MyForms
        Get
            Return 得实票据通.My.MyProject.Forms
        End Get
    End Property
    Public Dir As String
    Public AccountSet As String

    ''' <summary>A new account set from src/schema.sql in a new folder, which becomes the current one.</summary>
    Public Function NewAccountSet() As String
        Dir = Path.Combine(Path.GetTempPath(), "pis" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Dir)
        Directory.SetCurrentDirectory(Dir)
        AccountSet = Path.Combine(Dir, "demo.PIS")
        Sql(AccountSet, File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(Program).Assembly.Location), "schema.sql")))
        Return AccountSet
    End Function

    ''' <summary>Runs SQL straight on a database file (to set up or look at what the program wrote).</summary>
    Public Function Sql(ByVal file As String, ByVal text As String) As Object
        Using con As New SqliteConnection("Data Source=" & file)
            con.Open()
            Using cmd As New SqliteCommand(text, con)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function Db(ByVal text As String) As Object
        Return Sql(AccountSet, text)
    End Function

    ''' <summary>Starts the program and logs in as 系统管理员 to a new account set, after the setup SQL.</summary>
    Public Sub StartAndLogin(Optional ByVal setup As String = Nothing)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        If Forms.FrmLogin.SystemCon IsNot Nothing Then Forms.FrmLogin.SystemCon.Close()
        Forms.FrmLogin = Nothing
        Forms.FrmMain = Nothing
        Forms.FrmMdi = Nothing
        NewAccountSet()
        If setup IsNot Nothing Then Db(setup)
        Forms.FrmMdi.Show()
        Pump()
        Forms.FrmLogin.C1DropDownControl1.Value = AccountSet
        Forms.FrmLogin.Addlogin(AccountSet)
        Forms.FrmLogin.BtnOK.PerformClick()
        Pump()
    End Sub

    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Runs body while another thread answers each modal dialog in turn: an answer is text for the
    ''' dialog's text box (an InputBox or a file dialog) then OK, "OK"/"Cancel", or an Action(Of Form). The texts of message boxes are
    ''' kept in Messages.
    ''' </summary>
    Public Sub Answering(ByVal body As Action, ByVal ParamArray answers() As Object)
        Messages.Clear()
        Dialogs.Clear()
        Dim queue As New Queue(Of Object)(answers)
        Dim done As Boolean
        Dim main As Form = Forms.FrmMdi
        Dim handled As New HashSet(Of Form)
        Dim helper As New Thread(Sub()
                                     While Not done
                                         Thread.Sleep(100)
                                         Try
                                             main.BeginInvoke(New Action(Sub()
                                                                            If Not done Then AnswerOne(handled, queue)
                                                                        End Sub))
                                         Catch
                                         End Try
                                     End While
                                 End Sub)
        helper.IsBackground = True
        helper.Start()
        Try
            body()
            Pump()
        Finally
            done = True
        End Try
    End Sub

    Private Sub AnswerOne(ByVal handled As HashSet(Of Form), ByVal queue As Queue(Of Object))
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse handled.Contains(f) OrElse Not f.Visible Then Continue For
            ' A dialog is answered once it has been seen shown before, so its own Shown work is done.
            If Not Seen.Contains(f) Then
                Seen.Add(f)
                Continue For
            End If
            handled.Add(f)
            Dialogs.Add(f)
            Dim answer As Object = If(queue.Count > 0, queue.Dequeue(), "OK")
            If TypeOf answer Is Action(Of Form) Then
                CType(answer, Action(Of Form))(f)
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(Convert.ToString(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = If(answer = "Cancel", DialogResult.Cancel, DialogResult.OK)
            ElseIf answer = "Cancel" Then
                f.DialogResult = DialogResult.Cancel
            Else
                Dim box As Control = If(All(f).OfType(Of TextBox).FirstOrDefault(), All(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList))
                If box IsNot Nothing AndAlso answer <> "OK" Then box.Text = answer
                Dim ok As Button = If(TryCast(f.AcceptButton, Button), All(f).OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK))
                If ok IsNot Nothing Then ok.PerformClick() Else f.DialogResult = DialogResult.OK
            End If
            Return
        Next
    End Sub

    Public Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Clicks a topic link of a topic bar, as the user does.</summary>
    Public Sub ClickLink(ByVal bar As Control, ByVal text As String)
        Dim link As LinkLabel = All(bar).OfType(Of LinkLabel).First(Function(l) l.Text = text)
        link.GetType().GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
        Pump()
    End Sub

    ''' <summary>Clicks a menu or tool bar item (menus open to their items) by its text.</summary>
    Public Sub ClickItem(ByVal items As ToolStripItemCollection, ByVal text As String)
        Dim item As ToolStripItem = Find(items, text)
        item.PerformClick()
        Pump()
    End Sub

    Private Function Find(ByVal items As ToolStripItemCollection, ByVal text As String) As ToolStripItem
        For Each item As ToolStripItem In items
            If item.Text = text Then Return item
            If TypeOf item Is ToolStripMenuItem Then
                Dim inner As ToolStripItem = Find(CType(item, ToolStripMenuItem).DropDownItems, text)
                If inner IsNot Nothing Then Return inner
            End If
        Next
        Return Nothing
    End Function
End Module
