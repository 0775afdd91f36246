' Loads, edits and stores print settings per form, and drives preview and printing. Settings live
' in the 页面设置 table, one row keyed by the form's caption, with sizes saved in millimetres and
' converted by 3.937 to the hundredths of an inch that PrintDocument uses. 页面设置_Click fills a
' PageSetupDialog from that row and writes the result back; 预览_Click builds a fresh PrintDocument
' from the same row, attaches Pd_PrintPage, then previews or prints.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class Frm资料表
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Dim Cmd As OleDbCommand ''/声明一个Command变量
    Dim Myreader As OleDbDataReader ''\声明DataReader变量
    Dim LeftAlign As New StringFormat '''左对齐
    Dim RightAlign As New StringFormat '''右对齐
    Dim CenterAlign As New StringFormat ''居中
    Public PageNo As Integer '标识增当前页
    Public ColBegin As Integer '标识每页开始列
    Public RowBegin As Integer '标识每页开始行
    ''' <summary>
    ''' Recreated on each click; its preview control is given Pd, and its PageCount text bounds the
    ''' print range.
    ''' </summary>
    Dim Frm打印预览 As Frm打印预览
    Dim Pd As PrintDocument

    Private Sub 页面设置_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles 页面设置.Click
        Try
            Dim PgSetup As New PageSetupDialog ''申明一个页面设置对话框
            Dim Doc As New PrintDocument ''申明一个打印文档
            PgSetup.Document = Doc ''把PrintDocument的纸张、边距等设置赋值给页面设置对话框
            ' With no matching row the loop never runs and the document keeps the printer
            ' defaults; if several rows match, the last one read wins.
            Dim PgCmd As New OleDbCommand("SELECT 横向,打印机,上,下,左,右,纸张 FROM 页面设置 where 所属窗体=?", FrmLogin.SystemCon)
            PgCmd.Parameters.AddWithValue("所属窗体", Me.Text)
            Dim PgReader As OleDbDataReader = PgCmd.ExecuteReader()
            While PgReader.Read
                Doc.DefaultPageSettings.Landscape = PgReader("横向")
                Dim pd2 As New PrintDocument
                ' A throwaway PrintDocument checks that the saved printer exists; only then is it
                ' applied, so a missing printer leaves the default in place.
                pd2.PrinterSettings.PrinterName = PgReader("打印机")
                If pd2.PrinterSettings.IsValid Then
                    Doc.PrinterSettings.PrinterName = PgReader("打印机")
                End If

                ' Paper is matched by name among the sizes the chosen printer offers; with no
                ' match the default paper stays.
                For i As Short = 0 To Doc.PrinterSettings.PaperSizes.Count - 1
                    If Doc.PrinterSettings.PaperSizes(i).PaperName = PgReader("纸张") Then
                        Doc.DefaultPageSettings.PaperSize = Doc.PrinterSettings.PaperSizes(i)
                        Exit For
                    End If
                Next
                Doc.DefaultPageSettings.Margins = New Margins(PgReader("左") * 10, PgReader("右") * 10, PgReader("上") * 10, PgReader("下") * 10)
            End While
            PgReader.Close()

            ' Settings are saved only when the dialog is confirmed; Cancel leaves the table
            ' untouched.
            If PgSetup.ShowDialog() = DialogResult.OK Then
                ''保存用户设置的页面大小
                PgCmd = New OleDbCommand("SELECT 所属窗体 FROM 页面设置 WHERE 所属窗体=?", FrmLogin.SystemCon)
                PgCmd.Parameters.AddWithValue("所属窗体", Me.Text)
                ' ExecuteScalar returns Nothing when no row matches, which selects INSERT;
                ' otherwise the existing row is updated.
                If Not IsNothing(PgCmd.ExecuteScalar) Then
                    ' Hundredths of an inch divided by 3.937 give whole millimetres, e.g. a 100
                    ' margin gives 25.4, stored as 25. OleDb placeholders are positional, so
                    ' parameters must be added in the order of the ? marks: printer, paper, form.
                    PgCmd = New OleDbCommand("UPDATE 页面设置 SET 横向=" & Doc.DefaultPageSettings.Landscape.ToString & ",打印机=?,上=" & CInt(Doc.DefaultPageSettings.Margins.Top / 3.937).ToString & ",下=" & CInt(Doc.DefaultPageSettings.Margins.Bottom / 3.937).ToString & ",左=" & CInt(Doc.DefaultPageSettings.Margins.Left / 3.937).ToString & ",右=" & CInt(Doc.DefaultPageSettings.Margins.Right / 3.937).ToString & ",页宽=" & CInt(Doc.DefaultPageSettings.PaperSize.Width / 3.937).ToString & ",页高=" & CInt(Doc.DefaultPageSettings.PaperSize.Height / 3.937).ToString & ",纸张=? WHERE 所属窗体=?", FrmLogin.SystemCon)
                    PgCmd.Parameters.AddWithValue("打印机", PgSetup.PrinterSettings.PrinterName)
                    PgCmd.Parameters.AddWithValue("纸张", Doc.DefaultPageSettings.PaperSize.PaperName)
                    PgCmd.Parameters.AddWithValue("所属窗体", Me.Text)
                Else
                    ' Landscape is written as CInt of the Boolean, which in VB is -1 for True and
                    ' 0 for False. Parameter order follows the ? marks: form, printer, paper.
                    PgCmd = New OleDbCommand("INSERT INTO 页面设置(所属窗体,横向,打印机,上,下,左,右,页宽,页高,纸张) VALUES (?,'" & CInt(Doc.DefaultPageSettings.Landscape).ToString & "',?,'" & CInt(Doc.DefaultPageSettings.Margins.Top / 3.937).ToString & "','" & CInt(Doc.DefaultPageSettings.Margins.Bottom / 3.937).ToString & "','" & CInt(Doc.DefaultPageSettings.Margins.Left / 3.937).ToString & "','" & CInt(Doc.DefaultPageSettings.Margins.Right / 3.937).ToString & "','" & CInt(Doc.DefaultPageSettings.PaperSize.Width / 3.937).ToString & "','" & CInt(Doc.DefaultPageSettings.PaperSize.Height / 3.937).ToString & "',?)", FrmLogin.SystemCon)
                    PgCmd.Parameters.AddWithValue("所属窗体", Me.Text)
                    PgCmd.Parameters.AddWithValue("打印机", PgSetup.PrinterSettings.PrinterName)
                    PgCmd.Parameters.AddWithValue("纸张", Doc.DefaultPageSettings.PaperSize.PaperName)
                End If
                PgCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the print and preview commands; the command name read further down decides
    ''' which path runs.
    ''' </summary>
    Private Sub 预览_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles 打印.Click, 预览.Click
        Try
            Frm打印预览 = New Frm打印预览     '实例化一个打印预览窗体
            ' Set on every click: near, far or centred horizontally, always centred vertically,
            ' and LineLimit so only whole lines are drawn.
            LeftAlign.Alignment = StringAlignment.Near
            LeftAlign.LineAlignment = StringAlignment.Center
            LeftAlign.FormatFlags = StringFormatFlags.LineLimit
            RightAlign.Alignment = StringAlignment.Far
            RightAlign.LineAlignment = StringAlignment.Center
            RightAlign.FormatFlags = StringFormatFlags.LineLimit
            CenterAlign.Alignment = StringAlignment.Center
            CenterAlign.LineAlignment = StringAlignment.Center
            CenterAlign.FormatFlags = StringFormatFlags.LineLimit

            PageNo = 1 '起始页
            ColBegin = 0 '起始列
            RowBegin = 0 '起始行

            ' A new document per click means the PrintPage handler is attached once per document
            ' rather than piling up on a reused one.
            Pd = New PrintDocument
            Cmd = New OleDbCommand("SELECT 横向,打印机,上,下,左,右,纸张,页宽,页高 FROM 页面设置 where 所属窗体=?", FrmLogin.SystemCon)
            Cmd.Parameters.AddWithValue("所属窗体", Me.Text)
            Myreader = Cmd.ExecuteReader()
            While Myreader.Read
                Pd.DefaultPageSettings.Landscape = Myreader("横向")
                Dim pd2 As New PrintDocument
                pd2.PrinterSettings.PrinterName = Myreader("打印机")
                If pd2.PrinterSettings.IsValid Then
                    Pd.DefaultPageSettings.PrinterSettings.PrinterName = Myreader("打印机")
                End If
                ' Stored millimetres times 3.937 give hundredths of an inch, e.g. a 210 mm width
                ' becomes 826.77, converted to 827. The paper is built from the stored name and
                ' size, not looked up in the printer's list.
                Pd.DefaultPageSettings.PaperSize = New PaperSize(Myreader("纸张"), Myreader("页宽") * 3.937, Myreader("页高") * 3.937)
                Pd.DefaultPageSettings.Margins = New Margins(Myreader("左") * 3.937, Myreader("右") * 3.937, Myreader("上") * 3.937, Myreader("下") * 3.937)
            End While
            Myreader.Close()
            '加入需要打印的代码
            AddHandler Pd.PrintPage, AddressOf Pd_PrintPage
            Frm打印预览.PrintPreviewControl1.Document = Pd
            If e.CallerLink.Command.Name = "预览" Then
                If Frm打印预览.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The counters go back to the first page, column and row so the printed run
                    ' starts where the preview did.
                    PageNo = 1 '起始页
                    ColBegin = 0 '起始列
                    RowBegin = 0 '起始行
                    Dim PrintDialog1 As New PrintDialog
                    PrintDialog1.Document = Pd
                    PrintDialog1.AllowSomePages = True  '允许选定打印页码范围（可选）
                    PrintDialog1.PrinterSettings.MinimumPage = 1        ''设置最小页码
                    ' The preview's page count caps the selectable range, and the full range is
                    ' preselected.
                    PrintDialog1.PrinterSettings.MaximumPage = Frm打印预览.PageCount.Text    ''设置最大页码
                    PrintDialog1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.MinimumPage  '设置打印起始页码
                    PrintDialog1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.MaximumPage    '设置打印终止页码
                    If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Pd.Print()
                    End If
                End If
            Else
                Dim PrintDialog1 As New PrintDialog
                PrintDialog1.Document = Pd
                If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Pd.Print()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
