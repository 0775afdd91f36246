Imports System.Data.OleDb
Imports System.IO

Partial Public Class FrmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Shared by the methods of every FrmMain part. Each query reassigns them, so a value only
    ''' means something until the next query.
    ''' </summary>
    Dim Cmd As OleDbCommand
    Dim Myreader As OleDbDataReader
    Dim CopyText As String = ""
    Dim wc As New System.Net.WebClient

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim 在线运用 As New C1.Win.C1Command.C1TopicPage
            在线运用.Text = "在线运用"
            在线运用.Links.Add(New C1.Win.C1Command.C1TopicLink With {.Text = "在线搜索模板"})
            在线运用.Links.Add(New C1.Win.C1Command.C1TopicLink With {.Text = "共享我的模板"})
            票据打印.Pages.Add(在线运用)
            ' The row order must match the Panels array in MySelItem_EnterCell: row 0 shows Panel1
            ' and row 3 shows Panel4.
            MySelItem.Cols.Count = 1
            MySelItem.Rows.Count = 4
            Dim Items() As String = {"票据打印", "票据管理", "出纳管理", "系统管理"}
            For i As Integer = 0 To Items.Length - 1
                MySelItem.Item(i, 0) = Items(i)
            Next
            ' Shows the first item's panel at startup, before any row is entered.
            Panel1.BringToFront()
            RemoveHandler C1DockingTab1.SelectedIndexChanged, AddressOf C1DockingTab1_SelectedIndexChanged
            ' Needs a logged-in SystemCon. Each 票据种类 becomes one tab, and the tab's Text is later
            ' used as the kind value.
            Cmd = New OleDbCommand("SELECT 票据种类 FROM 票据种类表", FrmLogin.SystemCon)
            Myreader = Cmd.ExecuteReader
            While Myreader.Read
                Dim tp As New C1.Win.C1Command.C1DockingTabPage
                tp.Text = Myreader("票据种类")
                C1DockingTab1.TabPages.Add(tp)
            End While
            Myreader.Close()
            AddHandler C1DockingTab1.SelectedIndexChanged, AddressOf C1DockingTab1_SelectedIndexChanged
            C1DockingTab1_SelectedIndexChanged(sender, e)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>Shows the selected folder's templates in MyFlex, a name per cell.</summary>
    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Const Columns As Integer = 5
        Dim Names As New List(Of String)
        ' With no tabs (no kinds), Names stays empty and the grid shows one blank row.
        If C1DockingTab1.SelectedTab IsNot Nothing Then
            Cmd = New OleDbCommand("SELECT 票据模板名称 FROM 票据模板表 WHERE 票据种类=? ORDER BY 票据模板名称", FrmLogin.SystemCon)
            Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
            Myreader = Cmd.ExecuteReader
            While Myreader.Read
                Names.Add(Myreader("票据模板名称"))
            End While
            Myreader.Close()
        End If
        ' Setting the count to 0 first clears every cell left over from the previous tab.
        MyFlex.Rows.Count = 0
        MyFlex.Cols.Count = Columns
        ' Rounds up. For example, 7 names give (7+4)\5 = 2 rows, and name index 6 goes to row 1,
        ' column 1. Zero names still give 1 row.
        MyFlex.Rows.Count = Math.Max(1, (Names.Count + Columns - 1) \ Columns)
        For i As Integer = 0 To Names.Count - 1
            MyFlex.Item(i \ Columns, i Mod Columns) = Names(i)
        Next
    End Sub

    ''' <summary>A row of MySelItem brings its panel to the front.</summary>
    Private Sub MySelItem_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles MySelItem.EnterCell
        Dim Panels() As Panel = {Panel1, Panel2, Panel3, Panel4}
        ' A row outside 0–3, such as -1 when nothing is selected, changes nothing.
        If MySelItem.RowSel >= 0 AndAlso MySelItem.RowSel < Panels.Length Then Panels(MySelItem.RowSel).BringToFront()
    End Sub

    Private Sub 出纳结账_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 出纳结账.Click
        ' CheckLimit returns True when the function is forbidden, so the dialog opens only on
        ' False.
        If Not CheckLimit("出纳结账") Then
            Frm出纳结账.ShowDialog()
        End If
    End Sub

    Private Sub 出纳管理_LinkClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.C1TopicBarClickEventArgs) Handles 出纳管理.LinkClick
        ' Only the 资金月报表 link does anything here. Other links are ignored.
        If e.Link.Text = "资金月报表" AndAlso Not CheckLimit("资金月报表") Then
            Dim Fm As New Frm出纳月报表过滤
            Fm.Text = e.Link.Text
            Fm.ShowDialog()
        End If
    End Sub

    ''' <summary>True, after telling the operator, when the current operator may not use that function.</summary>
    Public Function CheckLimit(ByVal 功能 As String) As Boolean
        ' 系统管理员 is never restricted and causes no query.
        If FrmMdi.操作员.Text = "系统管理员" Then Return False
        Cmd = New OleDbCommand("SELECT 禁用功能 FROM 系统登录表 WHERE 用户名称=?", FrmLogin.SystemCon)
        Cmd.Parameters.AddWithValue("@用户名称", FrmMdi.操作员.Text)
        ' 禁用功能 is a comma list matched exactly. "出纳结账,资金月报表" blocks both functions, but "a, b"
        ' yields " b", which does not match "b". Null or a missing row gives "", which matches no
        ' non-empty name.
        If Array.IndexOf(Convert.ToString(Cmd.ExecuteScalar).Split(","c), 功能) >= 0 Then
            MsgBox("操作员""" & FrmMdi.操作员.Text & """没有""" & 功能 & """的权限！", MsgBoxStyle.Exclamation)
            Return True
        End If
        Return False
    End Function

    ''' <summary>Copies the open account set into 账套设置.备份路径 under a dated name and records the date.</summary>
    Public Sub BackUpAcc()
        Dim AccFile As String = FrmLogin.SystemCon.DataSource
        Dim BackupPath As String = Convert.ToString(New OleDbCommand("SELECT 备份路径 FROM 账套设置", FrmLogin.SystemCon).ExecuteScalar)
        ' An empty or Null 备份路径 puts the copy beside the account set itself.
        If BackupPath = "" Then BackupPath = Path.GetDirectoryName(Path.GetFullPath(AccFile))
        My.Computer.FileSystem.CreateDirectory(BackupPath)
        ' The name is the set's base name followed by 14 digits running from year to second, then
        ' .PIS. The True flag overwrites a copy made in the same second.
        My.Computer.FileSystem.CopyFile(AccFile, BackupPath & "\" & Path.GetFileNameWithoutExtension(AccFile) & Format(Now, "yyyyMMddHHmmss") & ".PIS", True)
        ' There is no WHERE, so every 账套设置 row gets today's date.
        Cmd = New OleDbCommand("UPDATE 账套设置 SET 最后备份日期=?", FrmLogin.SystemCon)
        Cmd.Parameters.AddWithValue("@最后备份日期", Date.Today)
        Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>A template file (*.TIS) becomes a template of the selected folder; a name already present gets "(2)", "(3)" ...</summary>
    Public Sub Import(ByVal FileName As String)
        ' Jet's [;DATABASE=path] prefix lets the main connection read tables of the template file
        ' directly.
        Dim Source As String = "[;DATABASE=" & FileName & "]."
        Dim Name As String = New OleDbCommand("SELECT 票据模板名称 FROM " & Source & "票据模板表", FrmLogin.SystemCon).ExecuteScalar
        Dim NewName As String = Name
        Dim i As Integer = 2
        ' For example, if "A" and "A(2)" exist, the checks go A → A(2) → A(3), and A(3) is used.
        Do
            Cmd = New OleDbCommand("SELECT 票据模板名称 FROM 票据模板表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
            Cmd.Parameters.AddWithValue("@票据模板名称", NewName)
            If IsNothing(Cmd.ExecuteScalar) Then Exit Do
            NewName = Name & "(" & i & ")"
            i += 1
        Loop
        ' The parameters bind by position, so the kind must be added before the name. A tab must
        ' be selected, because SelectedTab.Text is read.
        Cmd = New OleDbCommand("INSERT INTO 票据模板表 SELECT ? AS 票据种类, ? AS 票据模板名称, 背景图片, 页宽, 页高, 顶边距, 左边距,正向, 冻结列,行高,模板公式 FROM " & Source & "票据模板表", FrmLogin.SystemCon)
        Cmd.Parameters.AddWithValue("@票据种类", C1DockingTab1.SelectedTab.Text)
        Cmd.Parameters.AddWithValue("@新模板名称", NewName)
        Cmd.ExecuteNonQuery()
        ' Every detail row is copied and re-labelled with NewName, so it links to the renamed
        ' template.
        Cmd = New OleDbCommand("INSERT INTO 模板明细表 SELECT ? AS 票据模板名称, 控件名称, M控件类型, M加锁, M宽度,M高度, M顶边距, M左边距, M字体, M预置数据, MC1, MC2, MC3, MC4, MC5, MC6, MT1, MT2, MT3,MT4, MT5, MT6, p是否打印, p宽度, p高度, p顶边距, p左边距, p字符间隔, p字体, p自动换行, p缩小字体填充, 关联表名, 关联列名, TAB, 默认分组, 分组, 查询表列宽, 查询表位置 FROM " & Source & "模板明细表", FrmLogin.SystemCon)
        Cmd.Parameters.AddWithValue("@新模板名称", NewName)
        Cmd.ExecuteNonQuery()
        ' SELECT INTO copies the columns and rows but not the key, which the next command adds on
        ' ID.
        Cmd = New OleDbCommand("SELECT * INTO [票据查询_" & NewName & "] FROM " & Source & "票据查询", FrmLogin.SystemCon)
        Cmd.ExecuteNonQuery()
        Cmd = New OleDbCommand("ALTER TABLE [票据查询_" & NewName & "] ADD PRIMARY KEY (ID)", FrmLogin.SystemCon)
        Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>Removes the template: its rows and its 票据查询_ and 批量套打_ tables.</summary>
    Public Sub DelTable(ByVal Name As String)
        ' The table names are checked against the schema before dropping, because a template may
        ' lack a 批量套打_ table. The comparison is exact.
        Dim Dt As DataTable = FrmLogin.SystemCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each Row As DataRow In Dt.Rows
            If Row("TABLE_NAME") = "票据查询_" & Name Or Row("TABLE_NAME") = "批量套打_" & Name Then
                Cmd = New OleDbCommand("DROP TABLE [" & Row("TABLE_NAME") & "]", FrmLogin.SystemCon)
                Cmd.ExecuteNonQuery()
            End If
        Next
        Cmd = New OleDbCommand("DELETE FROM 票据模板表 WHERE 票据模板名称=?", FrmLogin.SystemCon)
        Cmd.Parameters.AddWithValue("@票据模板名称", Name)
        Cmd.ExecuteNonQuery()
    End Sub
End Class
