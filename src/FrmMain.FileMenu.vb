' Handles the main form's file menu: opening an account set through the login form, converting an
' older backup archive into a new account file, and closing the main window. The conversion copies
' the current system database file as the target so it has the new table structure, drops and
' empties the template's content tables, and then rebuilds per-set tables from tab- and
' linefeed-separated text stored in the backup's rows. It reads the backup through OldCon and
' writes through NewCon, and it copies the remaining tables with cross-database INSERT … SELECT
' statements run on NewCon. Table and column names taken from the backup's content pass through
' JetName, so a name containing a bracket stops the conversion at that step. At the end, the new
' file is registered with the login form and written to Login.ini in the working directory.
Imports C1.C1Zip
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Dns
Imports Microsoft.Win32
Imports System.Text

Partial Public Class FrmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Jet bracketed identifiers cannot contain brackets, so a name holding "[" or "]" is rejected
    ''' here. The ArgumentException reaches the outer Catch, which shows the name and stops the
    ''' upgrade or the rename at that step.
    ''' </summary>
    Private Shared Function JetName(ByVal name As String) As String
        If name.IndexOfAny(New Char() {"["c, "]"c}) >= 0 Then
            Throw New ArgumentException(name)
        End If
        Return "[" & name & "]"
    End Function

    ''' <summary>
    ''' Dispatches on the clicked command's name. Any exception becomes a message box. The upgrade
    ''' steps run without a transaction, so rows written before a failure stay in the new file.
    ''' A failure also closes the progress window.
    ''' </summary>
    Private Sub 文件_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles 打开账套.Click, 升级2008账套.Click, 退出.Click
        Try
            ' The dispatch matches the command's Name, not its caption, so renaming a command
            ' object stops its Case from matching.
            Dim strControlname As String = e.CallerLink.Command.Name
            Select Case strControlname
                Case "打开账套"
                    ' Clears TextBox1 and re-enables the file drop-down so the login form starts
                    ' ready for a new choice.
                    FrmLogin.C1DropDownControl1.Enabled = True
                    FrmLogin.TextBox1.Text = ""
                    FrmLogin.Show()
                Case "升级2008账套"
                    Dim MyZip As New C1.C1Zip.C1ZipFile '新建对象
                    Dim AIBFD As New OpenFileDialog
                    AIBFD.Title = "选择2008账套备份文件"
                    AIBFD.Filter = "2008账套压缩文件(*.AIB)|*.AIB|所有文件(*.*)|*.*"
                    AIBFD.RestoreDirectory = True
                    AIBFD.AddExtension = True
                    ' Continues only when the dialog returns OK and a path was actually chosen.
                    If AIBFD.ShowDialog = DialogResult.OK And AIBFD.FileName.Length > 0 Then
                        ' Only the first archive entry is extracted and used, and the next line
                        ' expects it to sit in the archive's own folder under the entry's file
                        ' name.
                        MyZip.Open(AIBFD.FileName)
                        MyZip.Entries.Extract(0)
                        Dim AccFile As String = Path.GetDirectoryName(AIBFD.FileName) & "\" & MyZip.Entries(0).FileName
                        ' Handles a backup stored in a drive root.
                        ' Path.GetDirectoryName("C:\a.AIB") gives "C:\", and appending "\" gives
                        ' "C:\\x", which this turns into "C:\x". The first character is left out, so
                        ' a network path "\\server\share\x" keeps its leading "\\".
                        AccFile = AccFile.Substring(0, 1) & AccFile.Substring(1).Replace("\\", "\")
                        Dim sfd As New SaveFileDialog
                        sfd.Title = "升级账套另存为..."
                        sfd.Filter = "账套文件(*.PIS)|*.PIS"
                        sfd.RestoreDirectory = True
                        sfd.AddExtension = True
                        If sfd.ShowDialog = DialogResult.OK And sfd.FileName.Length > 0 Then
                            Frm进度条.Text = "正在升级2008账套,请稍候..."
                            Frm进度条.Show()
                            Frm进度条.ProgressBar1.Value = 0
                            ' The system database file serves as the template for the new account
                            ' file, and the True argument overwrites any existing file at the
                            ' chosen path.
                            My.Computer.FileSystem.CopyFile(FrmLogin.SystemCon.DataSource, sfd.FileName, True) '使用新账套表结构
                            Dim NewCon As New OleDbConnection("jet oledb:database password='DATABASE_PASSWORD';data Source='" & sfd.FileName & "';Provider='Microsoft.Jet.OLEDB.4.0';")
                            NewCon.Open()
                            ' The restriction array (catalog, schema, name, type) limits the
                            ' result to user tables, so system tables and views are never dropped.
                            Dim Dt As DataTable = NewCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}) '读取表结构
                            ' Dt is a snapshot taken before the drops, so dropping tables inside
                            ' this loop does not disturb the iteration.
                            For i As Short = 0 To Dt.Rows.Count - 1
                                ' The length test guarantees at least five characters, which is
                                ' enough for both the four-character and the five-character prefix
                                ' comparisons that follow.
                                If Dt.Rows(i)("TABLE_NAME").ToString.Length > 4 Then
                                    ' Per-set tables left in the template are dropped so that the
                                    ' CREATE TABLE statements below, which use the same prefixes,
                                    ' do not fail on an existing name.
                                    If Dt.Rows(i)("TABLE_NAME").ToString.Substring(0, 4) = "资料表_" Or Dt.Rows(i)("TABLE_NAME").ToString.Substring(0, 5) = "批量套打_" Or Dt.Rows(i)("TABLE_NAME").ToString.Substring(0, 5) = "票据查询_" Then
                                        Cmd = New OleDbCommand("DROP TABLE  [" & Dt.Rows(i)("TABLE_NAME").ToString & "]", NewCon)
                                        Cmd.ExecuteNonQuery()
                                    End If
                                End If
                            Next
                            Frm进度条.ProgressBar1.Value = 10
                            '清空账套新增表内容
                            Dim strClear As String = "出纳凭证,打印方案表,多票联查,关联方案,过滤方案,排序,票据模板表,票据账户,票据种类表,识别方案,识别关系,系统登录表,页面设置,账户管理,账套设置,资料总表"
                            ' These fixed names are concatenated without brackets. Emptying them
                            ' leaves only the rows copied from the backup later.
                            Dim arrayStr() As String = strClear.Split(",")
                            For i As Short = 0 To arrayStr.Length - 1
                                Dim strTableName As String = arrayStr(i)
                                Cmd = New OleDbCommand("DELETE * FROM " + strTableName, NewCon)
                                Cmd.ExecuteNonQuery()
                            Next
                            '连接原有账套
                            Dim OldCon As New OleDbConnection("jet oledb:database password='DATABASE_PASSWORD';data Source='" & AccFile & "';Provider='Microsoft.Jet.OLEDB.4.0';")
                            OldCon.Open()
                            Frm进度条.ProgressBar1.Value = 20
                            '升级新建表，并读取数据
                            Cmd = New OleDbCommand("SELECT 表名,列名,列宽,数据 FROM 资料表", OldCon)
                            Myreader = Cmd.ExecuteReader
                            Do While Myreader.Read
                                ' The ID column is registered with 显示 '0' and 排序 '0', so it sorts
                                ' ahead of the user columns, which are numbered from 1.
                                Cmd = New OleDbCommand("INSERT INTO 资料总表(表名,列名,显示,数据类型,排序) VALUES (?,'ID','0','整数','0')", NewCon)
                                Cmd.Parameters.AddWithValue("?", Myreader("表名").ToString)
                                Cmd.ExecuteNonQuery()
                                Cmd = New OleDbCommand("CREATE TABLE " & JetName("资料表_" & Myreader("表名").ToString) & " (ID AUTOINCREMENT,PRIMARY KEY (ID))", NewCon)
                                Cmd.ExecuteNonQuery()
                                Dim iRow As Integer = 1 '增加字段排序序号
                                Dim strColNames As String = ""
                                ' 列名 is stored as bytes and decoded as UTF-16 text holding
                                ' tab-separated column names. For example, "A<tab>B" adds columns
                                ' [A] with 排序 1 and [B] with 排序 2, both TEXT(255).
                                If System.Text.Encoding.Unicode.GetString(Myreader("列名")) <> "" Then
                                    Dim arrayColumn() As String = System.Text.Encoding.Unicode.GetString(Myreader("列名")).Split(vbTab)
                                    For j As Integer = 0 To arrayColumn.Length - 1
                                        Dim ColEach As String = arrayColumn(j)
                                        Cmd = New OleDbCommand("INSERT INTO 资料总表(表名,列名,排序) VALUES (?,?,?)", NewCon)
                                        Cmd.Parameters.AddWithValue("?", Myreader("表名").ToString)
                                        Cmd.Parameters.AddWithValue("?", ColEach)
                                        Cmd.Parameters.AddWithValue("?", iRow.ToString)
                                        Cmd.ExecuteNonQuery()
                                        Cmd = New OleDbCommand("ALTER TABLE " & JetName("资料表_" & Myreader("表名").ToString) & " ADD COLUMN " & JetName(ColEach) & " TEXT(255)", NewCon)
                                        Cmd.ExecuteNonQuery()
                                        ' strColNames keeps the bracketed names in creation order,
                                        ' and the row inserts below list their values in that same
                                        ' order.
                                        strColNames &= JetName(ColEach) & ","
                                        iRow += 1 '字段排序加1
                                    Next
                                End If
                                If System.Text.Encoding.Unicode.GetString(Myreader("数据")) <> "" Then
                                    ' 数据 holds one row per linefeed and one value per tab, and
                                    ' every value is inserted as quoted text with single quotes
                                    ' doubled. A row "x<tab>o'k" becomes VALUES ('x','o''k'). A
                                    ' row whose value count differs from the column count fails
                                    ' the INSERT and ends the conversion.
                                    Dim arrayData() As String = System.Text.Encoding.Unicode.GetString(Myreader("数据")).Split(vbLf)
                                    For j As Integer = 0 To arrayData.Length - 1
                                        Dim strData As String = arrayData(j) '一行数据
                                        Dim strValues As String = ""
                                        Dim arrayValues() As String = strData.Split(vbTab)
                                        For k As Integer = 0 To arrayValues.Length - 1
                                            Dim strValue As String = arrayValues(k) '每列数据
                                            strValues &= "'" & strValue.Replace("'", "''") & "',"
                                        Next
                                        ' TrimEnd removes the trailing comma that both
                                        ' accumulators leave after their last item.
                                        Cmd = New OleDbCommand("INSERT INTO " & JetName("资料表_" & Myreader("表名").ToString) & "(" + strColNames.TrimEnd(",") + ") VALUES (" + strValues.TrimEnd(",") + ")", NewCon)
                                        Cmd.ExecuteNonQuery()
                                    Next
                                End If
                            Loop
                            ' The reader is closed before Myreader is reused for the template
                            ' list.
                            Myreader.Close()
                            Frm进度条.ProgressBar1.Value = 40
                            '拷贝票据种类表数据
                            Cmd = New OleDbCommand("INSERT INTO 票据种类表 SELECT 票据种类 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].票据种类表", NewCon)
                            Cmd.ExecuteNonQuery()
                            '拷贝票据模板表数据
                            Cmd = New OleDbCommand("INSERT INTO 票据模板表 SELECT 票据种类 AS 票据种类, 票据模板名称 AS 票据模板名称, 背景图片 AS 背景图片, 页宽 AS 页宽, 页高 AS 页高, 顶边距 AS 顶边距, 左边距 AS 左边距, 横向 AS 正向, 模板公式 AS 模板公式 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].票据模板表", NewCon)
                            Cmd.ExecuteNonQuery()
                            '拷贝模板明细表数据
                            Cmd = New OleDbCommand("INSERT INTO 模板明细表 SELECT 票据模板名称 AS 票据模板名称, 控件名称 AS 控件名称, M控件类型 AS M控件类型, M加锁 AS M加锁, M宽度 AS M宽度, M高度 AS M高度, M顶边距 AS M顶边距, M左边距 AS M左边距, M字体 AS M字体, M预置数据 AS M预置数据, MC1 AS MC1, MC2 AS MC2, MC3 AS MC3, MC4 AS MC4, MC5 AS MC5, MC6 AS MC6, IIF(M控件类型='条形码','Code39',IIF(M控件类型='日期',SWITCH(A.MT1='贰零零柒年零壹月零壹日','贰零壹零年零壹月零壹日',A.MT1='贰零零柒年零壹月','贰零壹零年零壹月',A.MT1='零壹月零壹日','零壹月零壹日',A.MT1='二○○七年一月一日','二○一○年一月一日',A.MT1='二○○七年一月','二○一○年一月',A.MT1='一月一日','一月一日',A.MT1='2007年1月1日','2010年1月1日',A.MT1='2007年1月','2010年1月',A.MT1='1月1日','1月1日',A.MT1='07年1月1日','10年1月1日',A.MT1='07年1月','10年1月',A.MT1='自定义格式','自定义格式'),A.MT1)) AS MT1, IIF(M控件类型='条形码','默认',IIF(M控件类型='图片','缩放',A.MT2)) AS MT2, IIF(M控件类型='条形码','40',IIF(M控件类型='金额明细',SWITCH(A.MT3='12','十亿',A.MT3='11','亿',A.MT3='10','千万',A.MT3='9','百万',A.MT3='8','十万',A.MT3='7','万',A.MT3='6','千',A.MT3='5','百',A.MT3='4','十',A.MT3='3','元',A.MT3='2','角',A.MT3='1','分'),IIF(M控件类型='下拉框','居中',A.MT3))) AS MT3, IIF(M控件类型='条形码','1',IIF(M控件类型='金额明细','分',IIF(M控件类型='下拉框','靠左',A.MT4))) AS MT4, IIF(M控件类型='条形码','2',A.MT5) AS MT5, IIF(M控件类型='条形码','默认',A.MT6) AS MT6, p是否打印 AS p是否打印, p宽度 AS p宽度, p高度 AS p高度, p顶边距 AS p顶边距, p左边距 AS p左边距, p字符间隔 AS p字符间隔, p字体 AS p字体, p自动换行 AS p自动换行, p缩小字体填充 AS p缩小字体填充, 关联表名称 AS 关联表名, 关联表字段 AS 关联列名, TAB AS TAB, 默认分组 AS 默认分组, 分组 AS 分组, 查询表列宽 AS 查询表列宽, 查询表位置 AS 查询表位置 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].模板明细表 AS A", NewCon)
                            Cmd.ExecuteNonQuery()
                            Frm进度条.ProgressBar1.Value = 60
                            ' Templates are listed from the new file, which was just filled from
                            ' the backup. Their details are read from the backup through OldCon.
                            Cmd = New OleDbCommand("SELECT 票据模板名称 FROM 票据模板表", NewCon)
                            Myreader = Cmd.ExecuteReader
                            Do While Myreader.Read
                                '创建票据查询表
                                Cmd = New OleDbCommand("CREATE TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " (ID AUTOINCREMENT,PRIMARY KEY (ID))", NewCon)
                                Cmd.ExecuteNonQuery()
                                '重构票据查询表
                                Dim CmdTR As OleDbCommand = New OleDbCommand("SELECT 控件名称,M控件类型,MT1,查询表数据 FROM 模板明细表 WHERE 票据模板名称='" + Myreader("票据模板名称").ToString.Replace("'", "''") + "' ORDER BY 查询表位置 ASC", OldCon)
                                Dim DrTR As OleDbDataReader = CmdTR.ExecuteReader
                                Dim strName As String = "" '字段集合
                                ' Each slot accumulates one output row. Index 0 through 20000
                                ' gives 20001 rows at most, while data arrives one column at a
                                ' time.
                                Dim strValue(20000) As String '数据集合
                                Dim j As Short = 0
                                Dim iRows As Short = 0 '已有行数
                                Dim iCol As Short = 0 '已读字段数
                                Do While DrTR.Read
                                    ' Lines and rectangles get no column and contribute no values.
                                    If DrTR("M控件类型") <> "直线" And DrTR("M控件类型") <> "矩形" Then
                                        ' Type mapping: 标签 or 编辑框 becomes TEXT(255) when MT1 is 文本
                                        ' and DOUBLE otherwise; 间隔框 becomes TEXT(255) when MT1 is
                                        ' 编码 and DOUBLE otherwise; 日期 becomes Time; 金额明细 becomes
                                        ' DOUBLE; 图片 becomes OLEObject; anything else becomes
                                        ' TEXT(255). Trailing dots are removed from control names,
                                        ' so "金额." becomes column [金额].
                                        Select Case DrTR("M控件类型")
                                            Case "标签", "编辑框"
                                                If DrTR("MT1") = "文本" Then
                                                    Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " TEXT(255)", NewCon)
                                                Else
                                                    Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " DOUBLE", NewCon)
                                                End If
                                            Case "间隔框"
                                                If DrTR("MT1") = "编码" Then
                                                    Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " TEXT(255)", NewCon)
                                                Else
                                                    Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " DOUBLE", NewCon)
                                                End If
                                            Case "日期"
                                                Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " Time", NewCon)
                                            Case "金额明细"
                                                Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " DOUBLE", NewCon)
                                            Case "图片"
                                                Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " OLEObject", NewCon)
                                            Case Else
                                                Cmd = New OleDbCommand("ALTER TABLE " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " ADD COLUMN " & JetName(DrTR("控件名称").ToString.TrimEnd(".")) & " TEXT(255)", NewCon)
                                        End Select
                                        Cmd.ExecuteNonQuery()
                                    Else
                                        Continue Do
                                    End If
                                    strName &= JetName(DrTR("控件名称").ToString.TrimEnd(".")) & ","
                                    ' j restarts for every column (a line or rectangle, which has no
                                    ' column, is skipped above). A row first met here gets Null for
                                    ' the columns before, and the rows this column lacks (all of
                                    ' them when it is empty) get Null, so j ends at the row count.
                                    j = 0
                                    ' 查询表数据 holds one column's values for every row, separated by
                                    ' tabs.
                                    If System.Text.Encoding.Unicode.GetString(DrTR("查询表数据")) <> "" Then
                                        Dim arrayValues() As String = System.Text.Encoding.Unicode.GetString(DrTR("查询表数据")).Split(vbTab)
                                        For k As Integer = 0 To arrayValues.Length - 1
                                            Dim strCon As String = arrayValues(k)
                                            ' Worked example: column A with "1<tab>2" gives rows
                                            ' "'1'," and "'2',", with iRows 2. Column B with "x"
                                            ' appends to row 0, and the padding loop makes row 1
                                            ' "'2',Null,". Column C with "p<tab>q<tab>r" appends
                                            ' to rows 0 and 1, then starts row 2 with "Null,Null,"
                                            ' before "'r',".
                                            If j >= iRows Then strValue(j) = String.Concat(Enumerable.Repeat("Null,", iCol))
                                            ' Blank or space-only values become Null instead of an
                                            ' empty string, so DOUBLE and Time columns accept
                                            ' them.
                                            If strCon.TrimEnd(" ") = "" Then
                                                strValue(j) &= "Null" & ","
                                            Else
                                                strValue(j) &= "'" & strCon.Replace("'", "''") & "',"
                                            End If
                                            j += 1 '增词数据集合
                                        Next
                                    End If
                                    Do While j < iRows
                                        strValue(j) &= "Null,"
                                        j += 1
                                    Loop
                                    ' iRows never shrinks, because the padding loop always brings
                                    ' j up to at least the previous row count.
                                    iRows = j
                                    iCol += 1
                                Loop
                                DrTR.Close()
                                '插入数据
                                For iIndex As Short = 0 To j - 1
                                    ' Any value that is exactly 'True' or 'False', in any column,
                                    ' becomes Jet's -1 or 0.
                                    Cmd = New OleDbCommand("INSERT INTO " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & "(" + strName.TrimEnd(",") + ") VALUES (" + strValue(iIndex).TrimEnd(",").Replace("'True'", "-1").Replace("'False'", "0") + ")", NewCon)
                                    Cmd.ExecuteNonQuery()
                                Next
                                ' The second pass repeats the same row-building steps, this time
                                ' using 套打表位置 order and 套打表数据, to fill the 批量套打_ table.
                                CmdTR = New OleDbCommand("SELECT 控件名称,M控件类型,套打表数据 FROM 模板明细表 WHERE 票据模板名称='" + Myreader("票据模板名称").ToString.Replace("'", "''") + "' ORDER BY 套打表位置 ASC", OldCon)
                                DrTR = CmdTR.ExecuteReader
                                Dim strValueD(20000) As String '数据集合
                                Dim iData As Short = 0
                                Dim iRowsD As Short = 0 '已有行数
                                Dim iColD As Short = 0 '已读字段数
                                Dim strNameD As String = "" '套打表字段集合
                                Do While DrTR.Read
                                    ' This applies the same filter as the first pass, so the batch
                                    ' table receives values for the same set of controls.
                                    If DrTR("M控件类型") = "直线" Or DrTR("M控件类型") = "矩形" Then Continue Do
                                    strNameD &= JetName(DrTR("控件名称").ToString.TrimEnd(".")) & ","
                                    iData = 0
                                    If System.Text.Encoding.Unicode.GetString(DrTR("套打表数据")) <> "" Then
                                        Dim arrayValues() As String = System.Text.Encoding.Unicode.GetString(DrTR("套打表数据")).Split(vbTab)
                                        For k As Integer = 0 To arrayValues.Length - 1
                                            Dim strCon As String = arrayValues(k)
                                            If iData >= iRowsD Then strValueD(iData) = String.Concat(Enumerable.Repeat("Null,", iColD))
                                            If strCon.TrimEnd(" ") = "" Then
                                                strValueD(iData) &= "Null" & ","
                                            Else
                                                strValueD(iData) &= "'" & strCon.Replace("'", "''") & "',"
                                            End If
                                            iData += 1 '增词数据集合
                                        Next
                                    End If
                                    Do While iData < iRowsD
                                        strValueD(iData) &= "Null,"
                                        iData += 1
                                    Loop
                                    iRowsD = iData
                                    iColD += 1
                                Loop
                                DrTR.Close()
                                ' The batch table is only created when there are batch rows.
                                ' Otherwise the insert loop below runs zero times.
                                If iData > 0 Then
                                    '创建批量套打表,
                                    Cmd = New OleDbCommand("SELECT * INTO " & JetName("批量套打_" & Myreader("票据模板名称").ToString) & " FROM " & JetName("票据查询_" & Myreader("票据模板名称").ToString) & " WHERE ID=0", NewCon)
                                    Cmd.ExecuteNonQuery()
                                    '置主键
                                    Cmd = New OleDbCommand("ALTER TABLE " & JetName("批量套打_" & Myreader("票据模板名称").ToString) & " ADD PRIMARY KEY (ID)", NewCon)
                                    Cmd.ExecuteNonQuery()
                                End If
                                '相同，故新建表、读原账套、插入
                                For iIndex As Short = 0 To iData - 1
                                    ' Names the columns in 套打表位置 order, the order their values
                                    ' were read in.
                                    Cmd = New OleDbCommand("INSERT INTO " & JetName("批量套打_" & Myreader("票据模板名称").ToString) & "(" + strNameD.TrimEnd(",") + ") VALUES (" + strValueD(iIndex).TrimEnd(",").Replace("'True'", "-1").Replace("'False'", "0") + ")", NewCon)
                                    Cmd.ExecuteNonQuery()
                                Next
                                '并将予查询表内容读入
                            Loop
                            Myreader.Close()
                            Frm进度条.ProgressBar1.Value = 80
                            ' Each source column is aliased to its name in the new file, for
                            ' example 横向 becomes 正向.
                            Cmd = New OleDbCommand("INSERT INTO 打印方案表 SELECT 打印机名称 AS 打印机名称, 顶边距 AS 顶边距, 左边距 AS 左边距, 横向 AS 正向 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].打印方案表", NewCon)
                            Cmd.ExecuteNonQuery()
                            Cmd = New OleDbCommand("INSERT INTO 系统登录表 SELECT 用户名称 AS 用户名称, 用户密码 AS 用户密码 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].系统登录表", NewCon)
                            Cmd.ExecuteNonQuery()
                            Cmd = New OleDbCommand("INSERT INTO 账套设置 SELECT 单位名称 AS 单位名称, 启用期间 AS 启用期间, 当前期间 AS 当前期间, 备份路径 AS 备份路径, 最后备份日期 AS 最后备份日期, 备份周期 AS 备份周期 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].账套信息表", NewCon)
                            Cmd.ExecuteNonQuery()
                            ' The old ID becomes 账户代码. Each opening balance fills both its 启用期初余额
                            ' and 调整后余额 columns, and 状态 becomes 启用.
                            Cmd = New OleDbCommand("INSERT INTO 账户管理 SELECT 账户类别 AS 账户类别,账户名称 AS 账户名称, 开户银行 AS 开户银行, 银行账号 AS 银行账号, ID AS 账户代码, 币种 AS 币别, 日记账期初余额 AS 日记账启用期初余额,日记账期初余额 AS 日记账调整后余额,对账单期初余额 AS 对账单启用期初余额,对账单期初余额 AS 对账单调整后余额,状态 AS 启用 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].账户管理", NewCon)
                            Cmd.ExecuteNonQuery()
                            ' The join on 账户名称 supplies each entry's 账户代码 from the old account ID,
                            ' matching what was just written to 账户管理. Entries whose account name
                            ' has no match are not copied. 会计期间 is the entry date formatted as
                            ' 'yyyy.MM'.
                            Cmd = New OleDbCommand("INSERT INTO 出纳凭证 SELECT A.所属窗体 AS 所属窗体, B.ID AS 账户代码, FORMAT(A.日期,'yyyy.MM') AS 会计期间,A.日期 AS 日期,A.结算方式 AS 结算方式,A.结算号 AS 结算号,A.摘要 AS 摘要,A.借方金额 AS 借方金额,A.贷方金额 AS 贷方金额 FROM [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].出纳账簿 AS A INNER JOIN [;DATABASE=" & AccFile & ";pwd=DATABASE_PASSWORD].账户管理 AS B ON A.账户名称=B.账户名称", NewCon)
                            Cmd.ExecuteNonQuery()
                            OldCon.Close()
                            NewCon.Close()
                            Frm进度条.ProgressBar1.Value = 100
                            Frm进度条.Close()
                            FrmLogin.C1DropDownControl1.Enabled = True
                            ' Selects the new file in the login form and registers it through
                            ' Addlogin.
                            FrmLogin.C1DropDownControl1.Value = sfd.FileName
                            FrmLogin.Addlogin(sfd.FileName)
                            ' Overwrites Login.ini in the current working directory with the new
                            ' file's path.
                            My.Computer.FileSystem.WriteAllText(Directory.GetCurrentDirectory() & "\Login.ini", sfd.FileName, False)
                            ' Shows the new file's path in the MDI window title and sets the
                            ' operator label.
                            FrmMdi.Text = "得实票据通 - " & sfd.FileName
                            FrmMdi.操作员.Text = "系统管理员"
                        End If
                    End If
                Case "退出"
                    ' Closes FrmMdi, the MDI window, rather than this form.
                    FrmMdi.Close()
            End Select
        Catch ex As Exception
            Frm进度条.Close()
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
