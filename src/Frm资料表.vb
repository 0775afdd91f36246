Imports System.Data.OleDb
Imports System.IO

Partial Public Class Frm资料表
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Holds the rows of the selected tab's table. LoadTable replaces it with a fresh copy from the
    ''' database, so edits not yet saved do not survive a reload or a tab switch.
    ''' </summary>
    Dim Data As DataTable
    ''' <summary>Column types as Frm资料表_列 names them, and as the table declares them.</summary>
    Shared ReadOnly 类型 As New Dictionary(Of String, String) From {{"文本", "TEXT(255)"}, {"日期", "DATETIME"}, {"是/否", "BIT"}, {"实数", "DOUBLE"}, {"整数", "INTEGER"}, {"备注", "MEMO"}}

    ''' <summary>
    ''' The selected tab's caption is the table name, and the database table is named "资料表_"
    ''' followed by it. It needs a selected tab.
    ''' </summary>
    Private ReadOnly Property 表名 As String
        Get
            Return C1DockingTab1.SelectedTab.Text
        End Get
    End Property

    ''' <summary>
    ''' Takes the grid's selected column index as a column index of Data. This works because grid
    ''' columns line up with Data's ordinals, the same alignment LoadTable uses when it hides
    ''' columns.
    ''' </summary>
    Private ReadOnly Property 列名 As String
        Get
            Return Data.Columns(C1FlexGrid1.ColSel).ColumnName
        End Get
    End Property

    ''' <summary>
    ''' OleDb binds parameters by position, so each value fills the next "?" in the SQL from left to
    ''' right. Cmd is overwritten on every call.
    ''' </summary>
    Private Sub Run(ByVal Sql As String, ByVal ParamArray Values() As Object)
        Cmd = New OleDbCommand(Sql, FrmLogin.SystemCon)
        For Each Value As Object In Values
            Cmd.Parameters.AddWithValue("?", Value)
        Next
        Cmd.ExecuteNonQuery()
    End Sub

    Private Sub Frm资料表_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The handler is detached while the tabs are added, so adding pages does not reload
            ' for each one. One LoadTable runs at the end.
            RemoveHandler C1DockingTab1.SelectedIndexChanged, AddressOf C1DockingTab1_SelectedIndexChanged
            ' Each table has one catalog row for its ID column, written when the table is created,
            ' so this query lists each table once, ordered by that row's ID.
            Myreader = New OleDbCommand("SELECT 表名 FROM 资料总表 WHERE 列名='ID' ORDER BY ID", FrmLogin.SystemCon).ExecuteReader
            While Myreader.Read
                C1DockingTab1.TabPages.Add(New C1.Win.C1Command.C1DockingTabPage With {.Text = Myreader("表名")})
            End While
            Myreader.Close()
            AddHandler C1DockingTab1.SelectedIndexChanged, AddressOf C1DockingTab1_SelectedIndexChanged
            LoadTable()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadTable()
    End Sub

    ''' <summary>Loads [资料表_name] into Dv, its columns in 资料总表.排序 order, hidden where 显示 is '0'.</summary>
    Private Sub LoadTable()
        Data = New DataTable
        ' With no tab selected, Data stays an empty table and the grid shows no columns.
        If C1DockingTab1.SelectedTab IsNot Nothing Then
            Dim Adapter As New OleDbDataAdapter("SELECT * FROM [资料表_" & 表名 & "]", FrmLogin.SystemCon)
            Adapter.Fill(Data)
        End If
        Dim Hidden As New List(Of String)
        If C1DockingTab1.SelectedTab IsNot Nothing Then
            Cmd = New OleDbCommand("SELECT 列名,显示 FROM 资料总表 WHERE 表名=? ORDER BY 排序", FrmLogin.SystemCon)
            Cmd.Parameters.AddWithValue("@表名", 表名)
            Myreader = Cmd.ExecuteReader
            Dim i As Integer = 0
            While Myreader.Read
                ' Catalog rows for columns the table no longer has are skipped, and i counts only
                ' matched columns. Catalog order C, A on a table with A, B, C gives C, A, B, so
                ' unlisted columns come last.
                If Data.Columns.Contains(Myreader("列名")) Then
                    Data.Columns(Myreader("列名")).SetOrdinal(i)
                    i += 1
                    If Myreader("显示").ToString = "0" Then Hidden.Add(Myreader("列名"))
                End If
            End While
            Myreader.Close()
        End If
        ' The grid and the print handler both read Dv. Taking the new table's DefaultView drops
        ' any earlier Sort or RowFilter.
        Dv = Data.DefaultView
        C1FlexGrid1.DataSource = Dv
        For Each Name As String In Hidden
            C1FlexGrid1.Cols(Data.Columns(Name).Ordinal).Visible = False
        Next
    End Sub

    ''' <summary>Writes the view's added, changed and deleted rows to the table.</summary>
    Private Sub Save()
        ' ID is left out of inserts and updates because the table fills it itself. It appears only
        ' in the WHERE clause.
        Dim Columns As List(Of DataColumn) = Data.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName <> "ID").ToList()
        ' Data.Rows is walked rather than Dv, so rows hidden by a filter are saved too. Deleted
        ' rows are still listed until the reload, and their ID must be read from the Original
        ' version.
        For Each Row As DataRow In Data.Rows
            Select Case Row.RowState
                Case DataRowState.Added
                    ' With columns 名称 and 数量 this builds INSERT INTO [资料表_X] ([名称],[数量]) VALUES
                    ' (?,?), with the row's values in the same order.
                    Run("INSERT INTO [资料表_" & 表名 & "] (" & String.Join(",", Columns.Select(Function(c) "[" & c.ColumnName & "]")) & ") VALUES (" & String.Join(",", Columns.Select(Function(c) "?")) & ")", Columns.Select(Function(c) Row(c)).ToArray())
                Case DataRowState.Modified
                    ' The ID goes last because it fills the final "?" in WHERE ID=?.
                    Run("UPDATE [资料表_" & 表名 & "] SET " & String.Join(",", Columns.Select(Function(c) "[" & c.ColumnName & "]=?")) & " WHERE ID=?", Columns.Select(Function(c) Row(c)).Concat({Row("ID")}).ToArray())
                Case DataRowState.Deleted
                    Run("DELETE FROM [资料表_" & 表名 & "] WHERE ID=?", Row("ID", DataRowVersion.Original))
            End Select
        Next
        ' Reloading, rather than accepting changes, brings back the IDs the database gave to new
        ' rows.
        LoadTable()
    End Sub

    Private Sub Command_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles 保存.Click, 取消.Click, 新增行.Click, 删除行.Click, 新增表.Click, 修改表.Click, 删除表.Click, 新增列.Click, 修改列.Click, 删除列.Click, 导出.Click, 导入.Click, 排序.Click, 过滤.Click, 列属性.Click, 查找和替换.Click, 关闭.Click
        Try
            Select Case e.CallerLink.Command.Name
                Case "保存"
                    Save()
                Case "取消"
                    ' Since Save and every table change reload Data, this undoes the edits made
                    ' since the last load.
                    Data.RejectChanges()
                Case "新增行"
                    ' EndEdit commits the empty row at once as Added, so Save inserts it even if
                    ' it is never filled in.
                    Dv.AddNew().EndEdit()
                Case "删除行"
                    ' Rows.Fixed turns the grid row into an index into Dv, which follows the
                    ' current sort and filter.
                    If C1FlexGrid1.RowSel >= C1FlexGrid1.Rows.Fixed Then Dv(C1FlexGrid1.RowSel - C1FlexGrid1.Rows.Fixed).Delete()
                Case "新增表"
                    Dim Name As String = InputBox("表名：", "新增表")
                    If Name = "" Then Exit Sub
                    If C1DockingTab1.FindPage(Name) <> -1 Then
                        MsgBox("表名""" & Name & """已存在！", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' A new table has only its ID column. The ID's catalog row has 显示 '0' and 排序
                    ' '0', so ID is hidden and sorted first.
                    Run("CREATE TABLE [资料表_" & Name & "] (ID AUTOINCREMENT,PRIMARY KEY (ID))")
                    Run("INSERT INTO 资料总表(表名,列名,显示,数据类型,排序) VALUES (?,'ID','0','整数','0')", Name)
                    C1DockingTab1.TabPages.Add(New C1.Win.C1Command.C1DockingTabPage With {.Text = Name})
                    C1DockingTab1.SelectedIndex = C1DockingTab1.TabPages.Count - 1
                Case "修改表"
                    Dim Name As String = InputBox("表名：", "修改表", 表名)
                    If Name = "" Or Name = 表名 Then Exit Sub
                    If C1DockingTab1.FindPage(Name) <> -1 Then
                        MsgBox("表名""" & Name & """已存在！", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' Renames by copying into a new table, giving the copy its primary key, and
                    ' only then dropping the old table and moving the catalog rows to the new
                    ' name.
                    Run("SELECT * INTO [资料表_" & Name & "] FROM [资料表_" & 表名 & "]")
                    Run("ALTER TABLE [资料表_" & Name & "] ADD PRIMARY KEY (ID)")
                    Run("DROP TABLE [资料表_" & 表名 & "]")
                    Run("UPDATE 资料总表 SET 表名=? WHERE 表名=?", Name, 表名)
                    C1DockingTab1.SelectedTab.Text = Name
                Case "删除表"
                    If MsgBox("确定删除表""" & 表名 & """吗？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Ok Then
                        Run("DROP TABLE [资料表_" & 表名 & "]")
                        Run("DELETE FROM 资料总表 WHERE 表名=?", 表名)
                        C1DockingTab1.TabPages.Remove(C1DockingTab1.SelectedTab)
                        LoadTable()
                    End If
                Case "新增列", "修改列"
                    Dim Fm As New Frm资料表_列
                    Dim Old As String = ""
                    If e.CallerLink.Command.Name = "修改列" Then
                        Old = 列名
                        If Old = "ID" Then Exit Sub
                        Cmd = New OleDbCommand("SELECT 数据类型 FROM 资料总表 WHERE 表名=? AND 列名=?", FrmLogin.SystemCon)
                        Cmd.Parameters.AddWithValue("@表名", 表名)
                        Cmd.Parameters.AddWithValue("@列名", Old)
                        Fm.列名.Text = Old
                        ' When no catalog row is found, Convert.ToString of Nothing gives "", so
                        ' the type falls back to 文本.
                        Dim OldType As String = Convert.ToString(Cmd.ExecuteScalar)
                        Fm.类型.Text = If(OldType = "", "文本", OldType)
                    Else
                        Fm.类型.Text = "文本"
                    End If
                    If Fm.ShowDialog <> DialogResult.OK Then Exit Sub
                    Dim Name As String = Fm.列名.Text
                    ' The type must be a key of 类型, because it is looked up there for the SQL
                    ' column type.
                    If Name = "" OrElse Not 类型.ContainsKey(Fm.类型.Text) Then
                        MsgBox("列名和类型不能为空！", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' Keeping the same name is allowed, so that only the type changes.
                    If Name <> Old AndAlso Data.Columns.Contains(Name) Then
                        MsgBox("列名""" & Name & """已存在！", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    If Old = "" Then
                        Run("ALTER TABLE [资料表_" & 表名 & "] ADD COLUMN [" & Name & "] " & 类型(Fm.类型.Text))
                        ' MAX(排序)+1 puts the new column last. With highest order 4 it gets 5, and
                        ' in a table with only ID it gets 1.
                        Run("INSERT INTO 资料总表(表名,列名,显示,数据类型,排序) SELECT ? AS 表名, ? AS 列名, '1' AS 显示, ? AS 数据类型, MAX(排序)+1 AS 排序 FROM 资料总表 WHERE 表名=?", 表名, Name, Fm.类型.Text, 表名)
                    Else
                        ' Copies the data through a column of the new type, then back under the new name.
                        For Each Pair As String() In {New String() {Old, "临时列"}, New String() {"临时列", Name}}
                            ' Changing 单价 to 实数 named 价格 runs: add 临时列 DOUBLE, copy 单价 into it,
                            ' drop 单价, then add 价格 DOUBLE, copy, drop 临时列. Old is dropped before
                            ' Name is added, so Name may equal Old.
                            Run("ALTER TABLE [资料表_" & 表名 & "] ADD COLUMN [" & Pair(1) & "] " & 类型(Fm.类型.Text))
                            Run("UPDATE [资料表_" & 表名 & "] SET [" & Pair(1) & "]=[" & Pair(0) & "]")
                            Run("ALTER TABLE [资料表_" & 表名 & "] DROP COLUMN [" & Pair(0) & "]")
                        Next
                        ' The catalog row keeps its 排序, so LoadTable still shows the column in its
                        ' old place even though the table now holds it at the end.
                        Run("UPDATE 资料总表 SET 列名=?, 数据类型=? WHERE 表名=? AND 列名=?", Name, Fm.类型.Text, 表名, Old)
                    End If
                    LoadTable()
                Case "删除列"
                    If 列名 <> "ID" AndAlso MsgBox("确定删除列""" & 列名 & """吗？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Ok Then
                        ' The catalog row goes first, so a failed drop leaves the column in the
                        ' table but no longer listed.
                        Run("DELETE FROM 资料总表 WHERE 表名=? AND 列名=?", 表名, 列名)
                        Run("ALTER TABLE [资料表_" & 表名 & "] DROP COLUMN [" & 列名 & "]")
                        LoadTable()
                    End If
                Case "导出"
                    Dim Fs As New SaveFileDialog
                    Fs.Filter = "文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"
                    Fs.FileName = 表名
                    If Fs.ShowDialog = DialogResult.OK Then
                        ' Writes a header line and then one line per row, with tab-separated
                        ' values, ID left out, LF line ends and UTF-8. Rows follow Dv, so the
                        ' current sort and filter apply.
                        Dim Columns As List(Of DataColumn) = Data.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName <> "ID").ToList()
                        Dim Lines As New List(Of String) From {String.Join(vbTab, Columns.Select(Function(c) c.ColumnName))}
                        For Each Row As DataRowView In Dv
                            Lines.Add(String.Join(vbTab, Columns.Select(Function(c) Convert.ToString(Row(c.ColumnName)))))
                        Next
                        File.WriteAllText(Fs.FileName, String.Join(vbLf, Lines), System.Text.Encoding.UTF8)
                    End If
                Case "导入"
                    Dim Fs As New OpenFileDialog
                    Fs.Filter = "文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"
                    If Fs.ShowDialog = DialogResult.OK Then
                        ' Removing CR lets files with CRLF or LF endings split the same way. The
                        ' header line maps values to columns, so the file's column order may
                        ' differ.
                        Dim Lines() As String = File.ReadAllText(Fs.FileName).Replace(vbCr, "").Split(vbLf)
                        Dim Header() As String = Lines(0).Split(vbTab)
                        For Each Line As String In Lines.Skip(1).Where(Function(l) l <> "")
                            Dim Row As DataRowView = Dv.AddNew()
                            Dim Values() As String = Line.Split(vbTab)
                            For i As Integer = 0 To Math.Min(Header.Length, Values.Length) - 1
                                ' ID, unknown headers and empty values are left unset. Text is
                                ' converted to each column's type, and a failed conversion throws,
                                ' leaving the rows added so far unsaved in Data.
                                If Header(i) <> "ID" AndAlso Data.Columns.Contains(Header(i)) AndAlso Values(i) <> "" Then Row(Header(i)) = Values(i)
                            Next
                            Row.EndEdit()
                        Next
                        Save()
                    End If
                Case "排序"
                    ' Switches to DESC only when the view is already sorted ascending on this
                    ' column. Otherwise it sorts ascending, so the first click on a new column
                    ' sorts it ascending.
                    Dv.Sort = "[" & 列名 & "]" & If(Dv.Sort = "[" & 列名 & "] ASC", " DESC", " ASC")
                Case "过滤"
                    If Dv.RowFilter <> "" Then
                        Dv.RowFilter = ""
                    Else
                        Dim Value As Object = C1FlexGrid1.Item(C1FlexGrid1.RowSel, C1FlexGrid1.ColSel)
                        Dim Name As String = 列名
                        ' Matches rows on the selected cell's value compared as text, doubling
                        ' single quotes for the filter literal. Clicking 过滤 again clears the
                        ' filter.
                        Dv.RowFilter = If(IsDBNull(Value), "[" & Name & "] IS NULL", "CONVERT([" & Name & "], 'System.String') = '" & Convert.ToString(Value).Replace("'", "''") & "'")
                    End If
                Case "列属性"
                    ' Every column but ID, checked where it shows; OK writes 显示 of each.
                    Dim Fm As New Form With {.Text = "列属性", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
                    Dim List As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
                    Dim BtnOK As New Button With {.Text = "确定", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
                    Dim BtnCancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
                    For Each Column As DataColumn In Data.Columns
                        If Column.ColumnName <> "ID" Then List.Items.Add(Column.ColumnName, C1FlexGrid1.Cols(Column.Ordinal).Visible)
                    Next
                    Fm.Controls.AddRange(New Control() {List, BtnOK, BtnCancel})
                    Fm.AcceptButton = BtnOK
                    Fm.CancelButton = BtnCancel
                    If Fm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    For i As Integer = 0 To List.Items.Count - 1
                        ' Items are in Data's column order, so item i names its catalog row.
                        ' LoadTable then applies the new visibility.
                        Run("UPDATE 资料总表 SET 显示=? WHERE 表名=? AND 列名=?", If(List.GetItemChecked(i), "1", "0"), 表名, List.Items(i))
                    Next
                    LoadTable()
                Case "查找和替换"
                    Dim Text As String = InputBox("查找内容：", "查找")
                    If Text = "" Then Exit Sub
                    Dim Cols As Integer = C1FlexGrid1.Cols.Count
                    ' Cells are numbered row*Cols+col in view order. With 5 columns, one fixed
                    ' row, RowSel 3 and ColSel 2, Start is 12, so the search begins at cell 13
                    ' (grid row 3, column 3) and wraps round, checking the selected cell last.
                    Dim Start As Integer = (C1FlexGrid1.RowSel - C1FlexGrid1.Rows.Fixed) * Cols + C1FlexGrid1.ColSel
                    For i As Integer = 1 To Dv.Count * Cols
                        Dim Cell As Integer = (Start + i) Mod (Dv.Count * Cols)
                        ' Hidden columns are skipped. With an empty view the loop does not run, so
                        ' nothing is divided by zero and the not-found message shows.
                        If C1FlexGrid1.Cols(Cell Mod Cols).Visible AndAlso C1FlexGrid1.GetDataDisplay(Cell \ Cols + C1FlexGrid1.Rows.Fixed, Cell Mod Cols).Contains(Text) Then
                            C1FlexGrid1.RowSel = Cell \ Cols + C1FlexGrid1.Rows.Fixed
                            C1FlexGrid1.ColSel = Cell Mod Cols
                            Exit Sub
                        End If
                    Next
                    MsgBox("找不到""" & Text & """！", MsgBoxStyle.Information)
                Case "关闭"
                    Me.Close()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
