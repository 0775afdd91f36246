Imports c1.Win.C1Command
Imports System.Data.OleDb
Partial Public Class FrmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Dispatches on the clicked link's text, and each branch runs only when CheckLimit returns
    ''' False for its key. Most branches work on two selections: the grid cell at
    ''' MyFlex.RowSel/ColSel, which holds a template name (票据模板名称), and the selected tab of
    ''' C1DockingTab1, whose text is a folder name (票据种类). Multi-step branches run their SQL
    ''' statements one after another on FrmLogin.SystemCon, and nothing here wraps them in a
    ''' transaction.
    ''' </summary>
    Private Sub 右侧菜单_LinkClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.C1TopicBarClickEventArgs) Handles 票据打印.LinkClick
        Try
            Select Case e.Link.Text
                Case Is = "票据查询"
                    If Not CheckLimit("票据查询") Then
                        ' An empty cell means no template is selected, so nothing opens.
                        ' ExecuteScalar returns Nothing when 票据账户 has no row for the template. Any
                        ' row there stops the branch with a message before the form is shown.
                        If Not MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel) = "" Then
                            ' OleDb binds the ? placeholders by the order in which parameters are
                            ' added, not by their names. Every parameterised command in this
                            ' handler relies on that order.
                            Cmd = New OleDbCommand("SELECT * FROM 票据账户 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                            Cmd.Parameters.AddWithValue("@票据模板名称", MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel))
                            If Not IsNothing(Cmd.ExecuteScalar) Then
                                MsgBox("模板已设置票据管理流程,请在票据管理中查询！", MsgBoxStyle.Information)
                                Exit Sub
                            End If
                            ' The title carries the mode and, after " - ", the template name. The
                            ' default instance of the form is shown as an MDI child of FrmMdi.
                            Frm票据查询.Text = "票据查询 - " & MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel)
                            Frm票据查询.MdiParent = FrmMdi
                            Frm票据查询.Show()
                        End If
                    End If
                ' This branch makes the same 票据账户 check as 票据查询 and opens the same form. Only the
                ' title prefix and the message differ.
                Case Is = "批量套打"
                    If Not CheckLimit("批量套打") Then
                        If Not MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel) = "" Then
                            Cmd = New OleDbCommand("SELECT * FROM 票据账户 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                            Cmd.Parameters.AddWithValue("@票据模板名称", MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel))
                            If Not IsNothing(Cmd.ExecuteScalar) Then
                                MsgBox("模板已设置票据管理流程,请在票据管理中批量套打！", MsgBoxStyle.Information)
                                Exit Sub
                            End If
                            Frm票据查询.Text = "批量套打 - " & MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel)
                            Frm票据查询.MdiParent = FrmMdi
                            Frm票据查询.Show()
                        End If
                    End If
                ' There is no 票据账户 check here, so the design form opens for any non-empty
                ' selection. Its title is built from the link text itself.
                Case Is = "票据设计"
                    If Not CheckLimit("票据设计") Then
                        If Not MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel) = "" Then
                            Frm票据设计.Text = e.Link.Text & " - " & MyFlex.GetDataDisplay(MyFlex.RowSel, MyFlex.ColSel)
                            Frm票据设计.MdiParent = FrmMdi
                            Frm票据设计.Show()
                        End If
                    End If

                ' The query form opens without any template name. The title is just the link text.
                Case Is = "多票联查"
                    If Not CheckLimit("多票联查") Then
                        Frm票据查询.Text = "多票联查"
                        Frm票据查询.MdiParent = FrmMdi
                        Frm票据查询.Show()
                    End If
                ' This branch needs no selection.
                Case Is = "资料表"
                    If Not CheckLimit("资料表") Then
                        Frm资料表.MdiParent = FrmMdi
                        Frm资料表.Show()
                    End If

                ' InputBox returns "" on Cancel or on empty input, and then nothing happens.
                ' FindPage returns -1 when no tab has that text. The row is inserted into 票据种类表
                ' before the tab is added, so a failed insert leaves no new tab behind.
                Case Is = "新建票夹"
                    If Not CheckLimit("新建票夹") Then
                        Dim value As String = InputBox("新建票夹")
                        If Not value = "" Then
                            If C1DockingTab1.FindPage(value) = -1 Then
                                Cmd = New OleDbCommand("INSERT INTO 票据种类表(票据种类) VALUES(?)", FrmLogin.SystemCon)
                                Cmd.Parameters.AddWithValue("@票据种类", value)
                                Cmd.ExecuteNonQuery()
                                Dim tp As New C1.Win.C1Command.C1DockingTabPage
                                tp.Text = value
                                Me.C1DockingTab1.TabPages.Add(tp)
                            Else
                                ' A name that matches an existing tab is refused, and the database
                                ' is left untouched.
                                MsgBox("票夹名称""" & value & """已存在,请重新重名！", MsgBoxStyle.Exclamation)
                            End If
                        End If
                    End If

                ' The confirmation names the selected folder. Deletion then runs in three steps:
                ' first the per-template tables of every template in that folder are dropped, then
                ' the folder row, then the tab.
                Case Is = "删除票夹"
                    If Not CheckLimit("删除票夹") Then
                        If MsgBox("确定删除票夹""" & C1DockingTab1.SelectedTab.Text & """及所含票据吗？确定删除后将不能再恢复。", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Ok Then

                            Cmd = New OleDbCommand("SELECT 票据模板名称 FROM 票据模板表 WHERE 票据种类=?", FrmLogin.SystemCon)
                            Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
                            ' Each 票据模板名称 row read here is one template whose tables may need
                            ' dropping.
                            Myreader = Cmd.ExecuteReader
                            While Myreader.Read
                                Dim Dt As DataTable
                                ' The restriction array is catalog, schema, table name and table
                                ' type. "TABLE" limits the list to user tables. The list is
                                ' fetched again for each template read.
                                Dt = FrmLogin.SystemCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                                For i As Short = 0 To Dt.Rows.Count - 1
                                    ' For template "A", the loop looks for the tables 批量套打_A and
                                    ' 票据查询_A and drops each one it finds. A missing table is
                                    ' simply skipped.
                                    If Dt.Rows(i)("TABLE_NAME") = "批量套打_" + Myreader("票据模板名称") Then
                                        Cmd = New OleDbCommand("DROP TABLE [批量套打_" + Myreader("票据模板名称") + "]", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                    ElseIf Dt.Rows(i)("TABLE_NAME") = "票据查询_" + Myreader("票据模板名称") Then
                                        Cmd = New OleDbCommand("DROP TABLE [票据查询_" + Myreader("票据模板名称") + "]", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                    End If
                                Next
                            End While
                            ' The reader is closed before the next command runs on the same
                            ' connection.
                            Myreader.Close()

                            ' The folder row is deleted only after its templates' tables are gone.
                            Cmd = New OleDbCommand("DELETE FROM 票据种类表 WHERE 票据种类=?", FrmLogin.SystemCon)
                            Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
                            Cmd.ExecuteNonQuery()

                            ' The handler is detached while the tab is removed. Removing the tab
                            ' therefore raises no refresh of its own. The handler is reattached
                            ' and then called once directly, so the grid is refreshed for
                            ' whichever tab is now selected.
                            RemoveHandler C1DockingTab1.SelectedIndexChanged, AddressOf C1DockingTab1_SelectedIndexChanged
                            Me.C1DockingTab1.TabPages.Remove(C1DockingTab1.SelectedTab)

                            AddHandler C1DockingTab1.SelectedIndexChanged, AddressOf C1DockingTab1_SelectedIndexChanged
                            C1DockingTab1_SelectedIndexChanged(sender, e)
                        End If
                    End If
                ' Import receives the full path of the chosen file. The grid is refreshed for the
                ' current tab before success is reported.
                Case Is = "导入模板"
                    If Not CheckLimit("导入模板") Then
                        Dim Fs As New OpenFileDialog
                        Fs.Filter = "模板文件(*.TIS)|*.TIS|所有文件(*.*)|*.*"
                        Fs.RestoreDirectory = True
                        If Fs.ShowDialog = DialogResult.OK Then
                            Import(Fs.FileName)
                            Call C1DockingTab1_SelectedIndexChanged(sender, e)
                            MsgBox("导入模板成功！", MsgBoxStyle.Information)
                        End If
                    End If
                ' This branch uses the permission key 导入模板, the same as single import. The files
                ' are imported one by one with a single refresh at the end. If any Import throws,
                ' the remaining files and the refresh are skipped, and the catch block shows the
                ' message.
                Case Is = "批量导入模板"
                    If Not CheckLimit("导入模板") Then
                        Dim Fs As New OpenFileDialog
                        Fs.Filter = "模板文件(*.TIS)|*.TIS|所有文件(*.*)|*.*"
                        Fs.Multiselect = True
                        Fs.RestoreDirectory = True
                        If Fs.ShowDialog = DialogResult.OK Then
                            Dim FileName As String
                            For Each FileName In Fs.FileNames
                                Import(FileName)
                            Next
                            Call C1DockingTab1_SelectedIndexChanged(sender, e)
                            MsgBox("导入模板成功！", MsgBoxStyle.Information)
                        End If
                    End If
                Case Is = "导出模板"
                    If Not CheckLimit("导出模板") Then
                        ' An empty cell means no template is selected, and the export does
                        ' nothing.
                        If MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) <> "" Then
                            Dim Fs As New SaveFileDialog
                            Fs.Title = "导出模板文件"
                            Fs.FileName = MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)
                            Fs.Filter = "模板文件(*.TIS)|*.TIS|所有文件(*.*)|*.*"
                            Fs.RestoreDirectory = True
                            If Fs.ShowDialog = DialogResult.OK Then
                                ' DAO's CreateDatabase fails if the target file already exists. An
                                ' existing file is therefore deleted first.
                                If My.Computer.FileSystem.FileExists(Fs.FileName) Then
                                    My.Computer.FileSystem.DeleteFile(Fs.FileName)
                                End If
                                Dim Db As New DAO.DBEngineClass()

                                ' Workspaces(0) is the default DAO workspace. Closing it after
                                ' CreateDatabase also closes the new database it opened. Only the
                                ' empty file is kept.
                                Dim MyWorkspace As DAO.Workspace = Db.Workspaces(0)
                                MyWorkspace.CreateDatabase(Fs.FileName, _
                                ";LANGID=0x0409;CP=1252;COUNTRY=0")


                                MyWorkspace.Close()
                                ' Jet's SELECT INTO with [;DATABASE=path] writes a new table into
                                ' the exported file. The template's row from 票据模板表 and its rows
                                ' from 模板明细表 are copied under the same table names.
                                Cmd = New OleDbCommand("SELECT * INTO [;DATABASE=" & Fs.FileName & "].票据模板表 FROM 票据模板表  WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                Cmd.Parameters.AddWithValue("@票据模板名称", Convert.ToString(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)))
                                Cmd.ExecuteNonQuery()
                                Cmd = New OleDbCommand("SELECT * INTO [;DATABASE=" & Fs.FileName & "].模板明细表 FROM 模板明细表  WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                Cmd.Parameters.AddWithValue("@票据模板名称", Convert.ToString(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)))
                                Cmd.ExecuteNonQuery()
                                ' Table names cannot be parameters, so the template name is
                                ' concatenated into brackets. WHERE ID=0 creates 票据查询 in the file
                                ' with the source columns, holding only rows whose ID is 0.
                                Cmd = New OleDbCommand("SELECT * INTO [;DATABASE=" + Fs.FileName + "].票据查询 FROM [票据查询_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + "]  WHERE ID=0", FrmLogin.SystemCon)
                                Cmd.ExecuteNonQuery()
                                Cmd = New OleDbCommand("SELECT * FROM 票据账户 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                Cmd.Parameters.AddWithValue("@票据模板名称", Convert.ToString(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)))
                                ' When the template appears in 票据账户, the listed columns (票据号码, 领用,
                                ' 报销 and the rest) are dropped from the exported 票据查询. They stay
                                ' in the local table.
                                If Not IsNothing(Cmd.ExecuteScalar) Then
                                    Cmd = New OleDbCommand("ALTER TABLE [;DATABASE=" & Fs.FileName & "].票据查询 DROP COLUMN 票据号码, 领用,报销,核销,作废,领用人,领用日期,报销人,报销日期", FrmLogin.SystemCon)
                                    Cmd.ExecuteNonQuery()
                                End If
                                MsgBox("导出成功！", MsgBoxStyle.Information)
                            End If


                        End If
                    End If
                ' Frm新建票据 is a fresh dialog. On OK the grid is refreshed, and the design form
                ' opens titled with the text of the dialog's 模板名称 control.
                Case Is = "新建票据"
                    If Not CheckLimit("新建票据") Then
                        Dim fs As New Frm新建票据

                        If fs.ShowDialog = DialogResult.OK Then
                            C1DockingTab1_SelectedIndexChanged(sender, e)
                            Frm票据设计.Text = "票据设计 - " & fs.模板名称.Text
                            Frm票据设计.MdiParent = FrmMdi
                            Frm票据设计.Show()
                        End If
                    End If


                ' Cut and copy only record text in CopyText: the template name, a Chr(13), then
                ' the two-character marker 剪切 or 复制. Cutting "A" gives a 4-character string. The
                ' database does not change until paste.
                Case Is = "剪切票据"
                    If Not CheckLimit("剪切票据") Then
                        CopyText = MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + Chr(13) + "剪切"

                    End If
                Case Is = "复制票据"
                    If Not CheckLimit("复制票据") Then
                        CopyText = MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + Chr(13) + "复制"
                    End If

                Case Is = "粘贴票据"
                    If Not CheckLimit("粘贴票据") Then
                        ' A valid text needs at least one name character, the CR and the
                        ' two-character marker, so anything of length 3 or less is ignored. The
                        ' last two characters choose the action, and Substring(0, Len - 3)
                        ' recovers the name. For "A" & CR & "复制", Len is 4 and the name is "A".
                        If Not CopyText.Length <= 3 Then
                            Select Case CopyText.Substring(Len(CopyText) - 2, 2)
                                Case "剪切"
                                    ' Cut moves the template into the currently selected folder by
                                    ' rewriting its 票据种类. Its tables keep their names. CopyText is
                                    ' not cleared, so a second paste repeats the move into
                                    ' whichever folder is then selected.
                                    Cmd = New OleDbCommand("UPDATE 票据模板表 SET 票据种类=? WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                    Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
                                    Cmd.Parameters.AddWithValue("@票据模板名称", CopyText.Substring(0, Len(CopyText) - 3))
                                    Cmd.ExecuteNonQuery()

                                Case "复制"
                                    ' Copy looks for the first free name of the form "<name>(i)",
                                    ' starting at i = 2. If A(2) exists, A(3) is tried, and so on.
                                    ' The loop exits only with Re True, so the If below always
                                    ' holds.
                                    Dim i As Short = 2
                                    Dim Re As Boolean = False
                                    Do
                                        Cmd = New OleDbCommand("SELECT * FROM 票据模板表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                        Cmd.Parameters.AddWithValue("@票据模板名称", CopyText.Substring(0, Len(CopyText) - 3) & "(" & i & ")")
                                        If Not IsNothing(Cmd.ExecuteScalar) Then
                                            i += 1
                                        Else
                                            Re = True
                                        End If
                                    Loop Until Re
                                    If Re = True Then
                                        ' INSERT INTO without a column list fills columns in table
                                        ' order. The two ? values and the copied columns must
                                        ' therefore line up with 票据模板表's column order. Parameters
                                        ' are added as folder, new name, then source name.
                                        Cmd = New OleDbCommand("INSERT INTO 票据模板表 SELECT ? AS 票据种类, ? AS 票据模板名称, 背景图片, 页宽, 页高, 顶边距, 左边距,正向, 冻结列,行高,模板公式 FROM 票据模板表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                        Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
                                        Cmd.Parameters.AddWithValue("@新模板名称", CopyText.Substring(0, Len(CopyText) - 3) & "(" & i & ")")
                                        Cmd.Parameters.AddWithValue("@票据模板名称", CopyText.Substring(0, Len(CopyText) - 3))
                                        Cmd.ExecuteNonQuery()
                                        ' The detail rows are copied under the new name. The same
                                        ' column-order rule applies to 模板明细表.
                                        Cmd = New OleDbCommand("INSERT INTO 模板明细表 SELECT ? AS 票据模板名称, 控件名称, M控件类型, M加锁, M宽度,M高度, M顶边距, M左边距, M字体, M预置数据, MC1, MC2, MC3, MC4, MC5, MC6, MT1, MT2, MT3,MT4, MT5, MT6, p是否打印, p宽度, p高度, p顶边距, p左边距, p字符间隔, p字体, p自动换行, p缩小字体填充, 关联表名, 关联列名, TAB, 默认分组, 分组, 查询表列宽, 查询表位置 FROM 模板明细表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                        Cmd.Parameters.AddWithValue("@新模板名称", CopyText.Substring(0, Len(CopyText) - 3) & "(" & i & ")")
                                        Cmd.Parameters.AddWithValue("@票据模板名称", CopyText.Substring(0, Len(CopyText) - 3))
                                        Cmd.ExecuteNonQuery()
                                        ' SELECT INTO copies the structure of 票据查询_<name> but not
                                        ' its primary key, so the key is added back on ID. Only
                                        ' rows whose ID is 0 are copied. No 批量套打_ table is created
                                        ' for the copy.
                                        Cmd = New OleDbCommand("SELECT * INTO [票据查询_" & CopyText.Substring(0, Len(CopyText) - 3) & "(" & i & ")] FROM [票据查询_" & CopyText.Substring(0, Len(CopyText) - 3) & "] WHERE ID=0", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                        Cmd = New OleDbCommand("ALTER TABLE [票据查询_" & CopyText.Substring(0, Len(CopyText) - 3) & "(" & i & ")] ADD PRIMARY KEY (ID)", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()

                                    End If


                                ' Any other ending does nothing, but the refresh below still runs.
                                Case Else

                            End Select
                            C1DockingTab1_SelectedIndexChanged(sender, e)
                        End If
                    End If
                Case Is = "删除票据"
                    If Not CheckLimit("删除票据") Then
                        ' DelTable receives the selected template name only after the user presses
                        ' OK. The grid is then refreshed.
                        If MsgBox("确定永久删除""" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + """吗？", MsgBoxStyle.Information Or MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            DelTable(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel))
                            C1DockingTab1_SelectedIndexChanged(sender, e)
                        End If
                    End If
                Case Is = "重命名"
                    If Not CheckLimit("重命名") Then
                        ' When the grid lacks focus, the rename applies to the selected folder.
                        ' Otherwise it applies to the selected template.
                        If Not MyFlex.Focused Then
                            Dim Newname As String = InputBox("重命名票夹", , C1DockingTab1.SelectedTab.Text)
                            If Not Newname = "" Then
                                ' The new folder name must not match any existing tab. The
                                ' database row is updated before the tab text changes.
                                If C1DockingTab1.FindPage(Newname) = -1 Then

                                    Cmd = New OleDbCommand("UPDATE 票据种类表 SET 票据种类=? WHERE 票据种类=?", FrmLogin.SystemCon)
                                    Cmd.Parameters.AddWithValue("@新票据种类", Newname)
                                    Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
                                    Cmd.ExecuteNonQuery()
                                    C1DockingTab1.SelectedTab.Text = Newname
                                Else
                                    MsgBox("票夹名称""" & Newname & """已存在,请重新重名！", MsgBoxStyle.Exclamation)
                                End If
                            End If
                        Else
                            Dim Newname As String = InputBox("重命名票据", , MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel))
                            If Not Newname = "" Then

                                ' A template name already present in 票据模板表 is refused before
                                ' anything is renamed.
                                Cmd = New OleDbCommand("SELECT 票据模板名称 FROM 票据模板表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                Cmd.Parameters.AddWithValue("@票据模板名称", Newname)
                                If Not IsNothing(Cmd.ExecuteScalar) Then
                                    MsgBox("票据名称""" & Newname & """已存在,请重新重名！", MsgBoxStyle.Exclamation)
                                    Exit Sub
                                End If
                                ' Only 票据模板表 gets the new name here. The loop below moves the
                                ' per-template tables.
                                Cmd = New OleDbCommand("UPDATE 票据模板表 SET 票据模板名称=? WHERE 票据模板名称=?", FrmLogin.SystemCon)
                                Cmd.Parameters.AddWithValue("@新模板名称", Newname)
                                Cmd.Parameters.AddWithValue("@票据模板名称", Convert.ToString(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)))
                                Cmd.ExecuteNonQuery()
                                ' The tables are not renamed in place. Each one is copied into a
                                ' table under the new name, given back its primary key on ID
                                ' (SELECT INTO does not copy keys), and then the old table is
                                ' dropped. The new name goes through JetName, while the old name
                                ' is bracketed inline.
                                Dim Dt As DataTable
                                Dt = FrmLogin.SystemCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                                For i As Short = 0 To Dt.Rows.Count - 1
                                    If Dt.Rows(i)("TABLE_NAME") = ("批量套打_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)) Then


                                        Cmd = New OleDbCommand("SELECT * INTO " & JetName("批量套打_" + Newname) & " FROM [批量套打_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + "]", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                        Cmd = New OleDbCommand("ALTER TABLE " & JetName("批量套打_" & Newname) & " ADD PRIMARY KEY (ID)", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()

                                        Cmd = New OleDbCommand("DROP TABLE  [批量套打_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + "]", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                    End If

                                    If Dt.Rows(i)("TABLE_NAME") = ("票据查询_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)) Then

                                        Cmd = New OleDbCommand("SELECT * INTO " & JetName("票据查询_" + Newname) & " FROM [票据查询_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + "]", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                        Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Newname) & " ADD PRIMARY KEY (ID)", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()

                                        Cmd = New OleDbCommand("DROP TABLE  [票据查询_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + "]", FrmLogin.SystemCon)
                                        Cmd.ExecuteNonQuery()
                                    End If
                                Next
                                ' The grid cell changes only after the loop. During the loop the
                                ' cell still holds the old name, and the loop uses that name to
                                ' find and drop the old tables.
                                MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) = Newname
                            End If
                        End If

                    End If
                Case Is = "在线搜索模板"
                    ' Both online branches use the permission key 在线运用.
                    If Not CheckLimit("在线运用") Then
                        Dim keyWord As String = InputBox("输入模板名称关键字")
                        If Not keyWord = "" Then
                            Dim Fm在线模板 As New Frm在线模板
                            Fm在线模板.FindStr = keyWord
                            ' Frm在线模板 receives the keyword in FindStr and returns the chosen name
                            ' in Dlg. Because this is And rather than AndAlso, Dlg is read even
                            ' when the dialog is cancelled.
                            If Fm在线模板.ShowDialog = DialogResult.OK And Not Fm在线模板.Dlg = "" Then
                                If MsgBox("确定现在下载并导入""" & Fm在线模板.Dlg & """模板吗？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information) = MsgBoxResult.Ok Then
                                    Dim LocalName As String = Fm在线模板.Dlg & ".TIS"
                                    ' The name plus ".TIS" must contain no invalid file-name
                                    ' characters and must equal its own GetFileName. A value such
                                    ' as "a\b" is refused. This keeps the download a bare file in
                                    ' the current directory.
                                    If LocalName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 OrElse System.IO.Path.GetFileName(LocalName) <> LocalName Then
                                        MsgBox("模板名称""" & Fm在线模板.Dlg & """无效！", MsgBoxStyle.Exclamation)
                                        Exit Sub
                                    End If
                                    ' The arguments are the address (setting + name + ".TIS"), a
                                    ' relative destination, empty user name and password, no UI, a
                                    ' 10000 ms timeout, and overwrite. The file is imported, the
                                    ' grid is refreshed, and then the local copy is deleted.
                                    My.Computer.Network.DownloadFile(My.Settings.模板下载地址 & Fm在线模板.Dlg & ".TIS", Fm在线模板.Dlg & ".TIS", "", "", False, 10000, True)
                                    Import(Fm在线模板.Dlg & ".TIS")
                                    C1DockingTab1_SelectedIndexChanged(sender, e)
                                    My.Computer.FileSystem.DeleteFile(Fm在线模板.Dlg & ".TIS")
                                    MsgBox("导入模板成功！", MsgBoxStyle.Information)
                                End If
                            End If

                        End If
                    End If
                Case Is = "共享我的模板"
                    If Not CheckLimit("在线运用") Then
                        ' Sharing needs a selected template. Any old TEMP.TIS in the current
                        ' directory is deleted before DAO creates the file again.
                        If MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) <> "" Then
                            Randomize()
                            If My.Computer.FileSystem.FileExists("TEMP.TIS") = True Then My.Computer.FileSystem.DeleteFile("TEMP.TIS")
                            Dim Db As New DAO.DBEngineClass()

                            Dim MyWorkspace As DAO.Workspace = Db.Workspaces(0)
                            ' As in export, the new file is created empty and the workspace is
                            ' closed before the copies.
                            MyWorkspace.CreateDatabase("TEMP.TIS", _
                            ";LANGID=0x0409;CP=1252;COUNTRY=0")


                            MyWorkspace.Close()
                            Cmd = New OleDbCommand("SELECT * INTO [;DATABASE=TEMP.TIS].票据模板表 FROM 票据模板表  WHERE 票据模板名称=?", FrmLogin.SystemCon)
                            Cmd.Parameters.AddWithValue("@票据模板名称", Convert.ToString(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)))
                            Cmd.ExecuteNonQuery()
                            Cmd = New OleDbCommand("SELECT * INTO [;DATABASE=TEMP.TIS].模板明细表 FROM 模板明细表  WHERE 票据模板名称=?", FrmLogin.SystemCon)
                            Cmd.Parameters.AddWithValue("@票据模板名称", Convert.ToString(MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel)))
                            Cmd.ExecuteNonQuery()
                            ' The three tables are copied exactly as in export. Unlike export, the
                            ' 票据账户 columns are not dropped here.
                            Cmd = New OleDbCommand("SELECT * INTO [;DATABASE=TEMP.TIS].票据查询 FROM [票据查询_" + MyFlex.Item(MyFlex.RowSel, MyFlex.ColSel) + "]  WHERE ID=0", FrmLogin.SystemCon)
                            Cmd.ExecuteNonQuery()

                            wc.Credentials = New System.Net.NetworkCredential("YOUR_FTP_USER", "YOUR_FTP_PASSWORD")
                            ' The upload is an FTP STOR through wc. The remote name is today's
                            ' date as yyyyMMdd followed by CInt(Rnd() * 1000000), a number from 0
                            ' to 1000000 without zero padding. Randomize, called above, seeds Rnd
                            ' from the timer so that runs differ. The temp file is deleted after
                            ' the upload.
                            wc.UploadFile(My.Settings.模板上传地址 & Format(Date.Today, "yyyyMMdd") & CInt(Rnd() * 1000000).ToString & ".TIS", "STOR", "TEMP.TIS")
                            wc.Dispose()
                            If My.Computer.FileSystem.FileExists("TEMP.TIS") = True Then My.Computer.FileSystem.DeleteFile("TEMP.TIS")
                            MsgBox("共享我的模板成功！", MsgBoxStyle.Information)
                        End If
                    End If


            End Select
        Catch ex As Exception
            ' A failure in any branch ends here, and only the exception message is shown. Steps
            ' that ran before the failure stay applied.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub
End Class
