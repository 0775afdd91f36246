' Stand-in for Jet through System.Data.OleDb (Mono's own throws "OleDb is not implemented"). Compiled
' into the program so that its types win over Mono's. Database files are SQLite files, opened through
' Mono.Data.Sqlite; the Jet SQL the program sends is turned into SQLite SQL here, and values come back
' as Jet gives them (Yes/No as Boolean, Date/Time as Date, OLE objects as Byte(), Null as DBNull).
' Only the members the program calls.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Private ReadOnly File As String
        Friend Sqlite As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetFormatFunction))
            SqliteFunction.RegisterFunction(GetType(JetSwitchFunction))
        End Sub

        ''' <summary>Takes the file from the connection string's data Source; the password has no meaning here.</summary>
        Public Sub New(ByVal connectionString As String)
            Dim m As Match = Regex.Match(connectionString, "data source\s*=\s*'?([^';]*)'?", RegexOptions.IgnoreCase)
            File = m.Groups(1).Value
        End Sub

        Public ReadOnly Property DataSource As String
            Get
                Return File
            End Get
        End Property

        Public Sub Open()
            ' A missing file throws FileNotFoundException here, where the Jet provider reports it
            ' as an OleDbException.
            If Not IO.File.Exists(Jet.PathOf(File)) Then Throw New IO.FileNotFoundException("找不到文件 '" & File & "'", File)
            Sqlite = New SqliteConnection("Data Source=" & Jet.PathOf(File))
            Sqlite.Open()
            Jet.Run(Sqlite, "PRAGMA foreign_keys=ON")
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>A TABLE_NAME row for each user table.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("TABLE_NAME", GetType(String))
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name", Sqlite)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        dt.Rows.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Return dt
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ''' <summary>Bound to the ? marks in order, whatever the name.</summary>
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Jet.Execute(Me, Function(c) c.ExecuteNonQuery())
        End Function

        ''' <summary>The first column of the first row, Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Dim r As OleDbDataReader = ExecuteReader()
            If r.Read() Then Return r(0)
            Return Nothing
        End Function

        ''' <summary>Reads all rows at once, so other commands may run on the connection while it is open.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Return Jet.Execute(Me, Function(c) New OleDbDataReader(c))
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Names As New List(Of String)
        Friend ReadOnly Types As New List(Of Type)
        Friend ReadOnly Rows As New List(Of Object())
        Private Index As Integer = -1

        Friend Sub New(ByVal cmd As SqliteCommand)
            Using r As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To r.FieldCount - 1
                    Names.Add(r.GetName(i))
                    Types.Add(Jet.TypeOf(r.GetDataTypeName(i)))
                Next
                While r.Read()
                    Dim values(r.FieldCount - 1) As Object
                    For i As Integer = 0 To r.FieldCount - 1
                        values(i) = Jet.Value(r, i, Types(i))
                    Next
                    Rows.Add(values)
                End While
            End Using
            For i As Integer = 0 To Types.Count - 1
                If Types(i) Is Nothing Then
                    Types(i) = GetType(String)
                    For Each row As Object() In Rows
                        If Not IsDBNull(row(i)) Then
                            Types(i) = row(i).GetType()
                            Exit For
                        End If
                    Next
                End If
            Next
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return Names.Count
            End Get
        End Property

        Public Function GetName(ByVal i As Integer) As String
            Return Names(i)
        End Function

        Public Function Read() As Boolean
            Index += 1
            Return Index < Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return Rows(Index)(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Dim i As Integer = Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw New IndexOutOfRangeException(name)
                Return Rows(Index)(i)
            End Get
        End Property

        Public Sub Close()
            ' Only moves past the last row; the rows were all read when the reader was made.
            Index = Rows.Count
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, connection)
        End Sub

        ''' <summary>Fills the table with the rows and typed columns of the select command.</summary>
        Public Function Fill(ByVal table As DataTable) As Integer
            Dim r As OleDbDataReader = SelectCommand.ExecuteReader()
            For i As Integer = 0 To r.FieldCount - 1
                If Not table.Columns.Contains(r.GetName(i)) Then table.Columns.Add(r.GetName(i), r.Types(i))
            Next
            For Each values As Object() In r.Rows
                Dim row As DataRow = table.NewRow()
                For i As Integer = 0 To values.Length - 1
                    row(r.GetName(i)) = values(i)
                Next
                table.Rows.Add(row)
            Next
            table.AcceptChanges()
            Return r.Rows.Count
        End Function
    End Class

    ''' <summary>Turns Jet SQL into SQLite SQL and runs it.</summary>
    Friend Module Jet
        Private Attached As Integer

        Function PathOf(ByVal file As String) As String
            Return file.Replace("\", "/")
        End Function

        Sub Run(ByVal con As SqliteConnection, ByVal sql As String)
            Using c As New SqliteCommand(sql, con)
                c.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>The .NET type of a declared column type, Nothing for an expression.</summary>
        Function [TypeOf](ByVal declared As String) As Type
            Dim t As String = If(declared, "").ToUpperInvariant()
            If t = "" Then Return Nothing
            If t.StartsWith("BIT") OrElse t.StartsWith("BOOL") OrElse t = "YESNO" Then Return GetType(Boolean)
            If t.Contains("DATE") OrElse t.Contains("TIME") Then Return GetType(Date)
            If t.Contains("OLE") OrElse t.Contains("BLOB") OrElse t.Contains("BINARY") Then Return GetType(Byte())
            If t.Contains("DOUB") OrElse t.Contains("REAL") OrElse t.Contains("FLOA") OrElse t.Contains("CURRENCY") Then Return GetType(Double)
            If t.Contains("INT") OrElse t = "COUNTER" OrElse t = "LONG" Then Return GetType(Integer)
            Return GetType(String)
        End Function

        Function Value(ByVal r As SqliteDataReader, ByVal i As Integer, ByVal t As Type) As Object
            Dim v As Object
            Try
                v = r.GetValue(i)
            Catch ex As FormatException
                v = r.GetString(i)
            End Try
            If IsDBNull(v) OrElse t Is Nothing Then Return v
            If t Is GetType(Boolean) Then
                If TypeOf v Is String Then Return CStr(v) = "-1" OrElse String.Equals(CStr(v), "True", StringComparison.OrdinalIgnoreCase)
                Return Convert.ToDouble(v) <> 0
            End If
            If t Is GetType(Date) AndAlso Not TypeOf v Is Date Then Return CDate(v)
            If t Is GetType(Byte()) Then Return If(TypeOf v Is Byte(), v, Encoding.UTF8.GetBytes(Convert.ToString(v)))
            If t Is GetType(Double) Then Return If(IsNumeric(v), Convert.ToDouble(v), v)
            If t Is GetType(Integer) Then Return If(IsNumeric(v), CInt(Convert.ToDouble(v)), v)
            If t Is GetType(String) AndAlso Not TypeOf v Is String Then Return Convert.ToString(v)
            Return v
        End Function

        Function Execute(Of T)(ByVal cmd As OleDbCommand, ByVal action As Func(Of SqliteCommand, T)) As T
            Dim con As SqliteConnection = cmd.Connection.Sqlite
            If con Is Nothing Then Throw New InvalidOperationException("ExecuteReader 要求已打开且可用的连接。连接的当前状态为已关闭。")
            ' Each other file named as [;DATABASE=file;...]. is attached once for this command.
            Dim aliases As New Dictionary(Of String, String)
            Try
                Dim sql As String = Regex.Replace(cmd.CommandText, "\[;DATABASE=([^;\]]*)[^\]]*\]\.", Function(m)
                                                                                                   Dim file As String = PathOf(m.Groups(1).Value)
                                                                                                   If Not aliases.ContainsKey(file) Then
                                                                                                       Attached += 1
                                                                                                       aliases(file) = "jetdb" & Attached
                                                                                                       Run(con, "ATTACH DATABASE '" & file.Replace("'", "''") & "' AS " & aliases(file))
                                                                                                   End If
                                                                                                   Return aliases(file) & "."
                                                                                               End Function, RegexOptions.IgnoreCase)
                Dim statements As List(Of String) = Translate(con, sql)
                For i As Integer = 0 To statements.Count - 2
                    Run(con, statements(i))
                Next
                Using c As New SqliteCommand(statements.Last(), con)
                    For Each value As Object In cmd.Parameters
                        c.Parameters.Add(New SqliteParameter With {.Value = Bind(value)})
                    Next
                    Return action(c)
                End Using
            Finally
                For Each name As String In aliases.Values
                    Run(con, "DETACH DATABASE " & name)
                Next
            End Try
        End Function

        Private Function Bind(ByVal v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss")
            Return v
        End Function

        ''' <summary>Jet's statement forms as SQLite statements; the last one takes the parameters.</summary>
        Function Translate(ByVal con As SqliteConnection, ByVal sql As String) As List(Of String)
            sql = Words(sql)
            Dim m As Match
            m = Regex.Match(sql, "^\s*SELECT\s+\*\s+INTO\s+((?:\w+\.)?(?:\[[^\]]*\]|\S+?))\s+FROM\s+((?:\w+\.)?(?:\[[^\]]*\]|\S+))(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                ' Makes the new table with the source's columns, then copies the rows.
                Return New List(Of String) From {CreateLike(con, m.Groups(1).Value, m.Groups(2).Value), "INSERT INTO " & m.Groups(1).Value & " SELECT * FROM " & m.Groups(2).Value & m.Groups(3).Value}
            End If
            m = Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(.+?)\s+ADD\s+PRIMARY\s+KEY\s*\(.*\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' Jet would add a primary key; here the statement does nothing.
            If m.Success Then Return New List(Of String) From {"SELECT 0"}
            m = Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(.+?)\s+DROP\s+COLUMN\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                Dim table As String = m.Groups(1).Value
                Return m.Groups(2).Value.Split(","c).Select(Function(c) "ALTER TABLE " & table & " DROP COLUMN " & c.Trim()).ToList()
            End If
            m = Regex.Match(sql, "^\s*INSERT\s+INTO\s+([^\s(]+)\s+(SELECT\s.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                ' Jet appends by field name: the select list's names become the column list.
                Dim names As New List(Of String)
                For Each item As String In SelectList(m.Groups(2).Value)
                    Dim a As Match = Regex.Match(item, "\sAS\s+(\S+)\s*$", RegexOptions.IgnoreCase)
                    names.Add(If(a.Success, a.Groups(1).Value, Regex.Replace(item.Trim(), "^\w+\.", "")))
                Next
                Return New List(Of String) From {"INSERT INTO " & m.Groups(1).Value & " (" & String.Join(",", names) & ") " & m.Groups(2).Value}
            End If
            Return New List(Of String) From {sql}
        End Function

        ''' <summary>Outside strings and brackets: DELETE *, TRUE/FALSE, AUTOINCREMENT keys, FORMAT, SWITCH, + on text.</summary>
        Private Function Words(ByVal sql As String) As String
            Dim parts As MatchCollection = Regex.Matches(sql, "'(?:[^']|'')*'|\[[^\]]*\]|[^'\[]+")
            Dim sb As New StringBuilder
            For i As Integer = 0 To parts.Count - 1
                Dim p As String = parts(i).Value
                If Not p.StartsWith("'") AndAlso Not p.StartsWith("[") Then
                    p = Regex.Replace(p, "^(\s*DELETE)\s+\*", "$1", RegexOptions.IgnoreCase)
                    p = Regex.Replace(p, "\bTRUE\b", "-1", RegexOptions.IgnoreCase)
                    p = Regex.Replace(p, "\bFALSE\b", "0", RegexOptions.IgnoreCase)
                    p = Regex.Replace(p, "\bID\s+(AUTOINCREMENT|COUNTER)\s*,\s*PRIMARY\s+KEY\s*\(\s*ID\s*\)", "ID INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
                    p = Regex.Replace(p, "\bFORMAT\s*\(", "JETFORMAT(", RegexOptions.IgnoreCase)
                    p = Regex.Replace(p, "\bSWITCH\s*\(", "JETSWITCH(", RegexOptions.IgnoreCase)
                    If i > 0 AndAlso parts(i - 1).Value.StartsWith("'") Then p = Regex.Replace(p, "^(\s*)\+", "$1||")
                    If i < parts.Count - 1 AndAlso parts(i + 1).Value.StartsWith("'") Then p = Regex.Replace(p, "\+(\s*)$", "||$1")
                End If
                sb.Append(p)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The items of a SELECT's list, split at the commas outside brackets, quotes and parentheses.</summary>
        Private Function SelectList(ByVal selectSql As String) As List(Of String)
            Dim items As New List(Of String)
            Dim depth As Integer, start As Integer = 7, i As Integer
            Dim quote As Char = Nothing
            For i = 7 To selectSql.Length - 1
                Dim c As Char = selectSql(i)
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                ElseIf c = "'"c OrElse c = "["c Then
                    quote = If(c = "["c, "]"c, c)
                ElseIf c = "("c OrElse c = ")"c Then
                    depth += If(c = "("c, 1, -1)
                ElseIf depth = 0 AndAlso c = ","c Then
                    items.Add(selectSql.Substring(start, i - start))
                    start = i + 1
                ElseIf depth = 0 AndAlso Regex.IsMatch(selectSql.Substring(i), "^\sFROM\s", RegexOptions.IgnoreCase) Then
                    Exit For
                End If
            Next
            items.Add(selectSql.Substring(start, i - start))
            Return items
        End Function

        ''' <summary>CREATE TABLE target with the columns of source (ID stays the key).</summary>
        Private Function CreateLike(ByVal con As SqliteConnection, ByVal target As String, ByVal source As String) As String
            Dim m As Match = Regex.Match(source, "^(?:(\w+)\.)?\[?([^\]]*)\]?$")
            Dim schema As String = If(m.Groups(1).Success, m.Groups(1).Value & ".", "")
            Dim cols As New List(Of String)
            Using c As New SqliteCommand("PRAGMA " & schema & "table_info(""" & m.Groups(2).Value.Replace("""", """""") & """)", con)
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        Dim name As String = """" & r("name").ToString().Replace("""", """""") & """"
                        If Convert.ToInt32(r("pk")) = 1 AndAlso r("type").ToString().ToUpperInvariant() = "INTEGER" Then
                            cols.Add(name & " INTEGER PRIMARY KEY AUTOINCREMENT")
                        Else
                            cols.Add(name & " " & r("type").ToString())
                        End If
                    End While
                End Using
            End Using
            If cols.Count = 0 Then Throw New OleDbException("Microsoft Jet 数据库引擎找不到输入表或查询 '" & m.Groups(2).Value & "'。")
            Return "CREATE TABLE " & target & " (" & String.Join(",", cols) & ")"
        End Function
    End Module

    Public Class OleDbException
        Inherits Exception
        ''' <summary>
        ''' Built from a message alone, unlike the real OleDbException, which is sealed, has no
        ''' public constructor and carries an Errors collection.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <SqliteFunction(Name:="JETFORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetFormatFunction
        Inherits SqliteFunction
        ''' <summary>FORMAT(value, 'yyyy.MM') with .NET's date and number formats.</summary>
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If IsDBNull(args(0)) OrElse args(0) Is Nothing Then Return DBNull.Value
            Dim d As Date
            If TypeOf args(0) Is String AndAlso Date.TryParse(CStr(args(0)), d) Then Return d.ToString(CStr(args(1)))
            If IsNumeric(args(0)) Then Return Convert.ToDouble(args(0)).ToString(CStr(args(1)))
            Return Convert.ToString(args(0))
        End Function
    End Class

    <SqliteFunction(Name:="JETSWITCH", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class JetSwitchFunction
        Inherits SqliteFunction
        ''' <summary>SWITCH(test1, value1, test2, value2, ...): the value of the first true test, else Null.</summary>
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            For i As Integer = 0 To args.Length - 2 Step 2
                If Not IsDBNull(args(i)) AndAlso args(i) IsNot Nothing AndAlso Convert.ToDouble(args(i)) <> 0 Then Return args(i + 1)
            Next
            Return DBNull.Value
        End Function
    End Class
End Namespace

Namespace Global.DAO
    ''' <summary>Stand-in for DAO's engine: CreateDatabase makes an empty database file.</summary>
    Public Class DBEngineClass
        Public ReadOnly Property Workspaces As New List(Of Workspace) From {New Workspace}
    End Class

    Public Class Workspace
        ''' <summary>
        ''' The locale is ignored, and the new file is an empty SQLite database, not a Jet one.
        ''' </summary>
        Public Sub CreateDatabase(ByVal name As String, ByVal locale As String)
            SqliteConnection.CreateFile(System.Data.OleDb.Jet.PathOf(name))
        End Sub

        ''' <summary>
        ''' An empty body: nothing is closed.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class
End Namespace
