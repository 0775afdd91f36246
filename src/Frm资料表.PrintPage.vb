' Prints the form's grid one page per call of a printing PrintPage handler, and handles two grid
' events. Each call of Pd_PrintPage draws a title block, the grid's header row, as many data rows
' and visible columns as fit inside the margins, and a footer. The row and column where drawing
' stopped are kept in RowBegin and ColBegin for the next call, and PageNo counts pages. Pages run
' across every column band of one row band before moving down to the next rows. Picture cells are
' read as bytes from Dv, not from the grid.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Partial Public Class Frm资料表
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Holds the rows behind the grid: grid row r, after header row 0, matches Dv row r - 1, which
    ''' is how picture bytes are fetched.
    ''' </summary>
    Dim Dv As DataView
    ''' <summary>
    ''' Set during layout when a column did not fit or rows remain below. Read at the end of
    ''' Pd_PrintPage to set HasMorePages, then cleared.
    ''' </summary>
    Dim NewPage As Boolean
    ''' <summary>
    ''' The one pen used for every cell border and for the outer frame.
    ''' </summary>
    Dim LinePen As New System.Drawing.Pen(System.Drawing.Color.Black)

    ''' <summary>
    ''' RowBegin, ColBegin and PageNo are not locals, so they carry the layout position from one
    ''' call to the next. A new print run needs them back at their starting values.
    ''' </summary>
    Private Sub Pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            Dim CellWidth As Int32 = 0
            Dim RowEnd As Integer = 0
            Dim RowsLeft As Double
            ' When only some pages are requested, the pages before FromPage are laid out again
            ' without drawing. This brings RowBegin, ColBegin and PageNo to the state the first
            ' wanted page needs. The arithmetic here repeats the drawing pass below and must stay
            ' in step with it.
            If (e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages) And (e.PageSettings.PrinterSettings.FromPage > PageNo) Then
                For I As Int16 = PageNo To e.PageSettings.PrinterSettings.FromPage - 1
                    CellWidth = 0
                    RowEnd = 0
                    '对于一个验有N行M列的表标求解
                    '对于一个有N行(N>0)的表标，先求每页(页数<2)可以放下几行
                    '再求每页(页数>=2)可以放下几行
                    '对于一个有M列(M>0)的表标，先求第一页(页数<2)可以放下几列
                    '再求每页(页数>=2)可以放下几列
                    RowsLeft = Me.C1FlexGrid1.Rows.Count - RowBegin
                    ' Rows per page are the margin height, less 140 units for the title and footer
                    ' lines, divided by the default row height. Example: height 900 and row height
                    ' 20 give 38. With 50 rows and RowBegin 0, RowEnd is 38: the header plus 37
                    ' data rows.
                    If RowsLeft <= (e.MarginBounds.Height - 140) / Me.C1FlexGrid1.Rows.DefaultSize Then
                        RowEnd = Me.C1FlexGrid1.Rows.Count - RowBegin
                    Else
                        RowEnd = CInt((e.MarginBounds.Height - 140) / Me.C1FlexGrid1.Rows.DefaultSize)
                    End If
                    For J As Integer = ColBegin To Me.C1FlexGrid1.Cols.Count - 1
                        If Me.C1FlexGrid1.Cols(J).WidthDisplay > 0 Then
                            ' Dividing screen pixels by 0.96 gives the printer's hundredths of an
                            ' inch. A 96-pixel column prints 100 units wide, one inch. Columns of
                            ' zero width are hidden and are skipped. A column wider than the page
                            ' takes a page of its own.
                            If CellWidth = 0 Or CellWidth + Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96 <= e.MarginBounds.Width Then
                                CellWidth += Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96
                            Else
                                ColBegin = J
                                Exit For
                            End If
                        End If
                        '下面一行放在If语句的上面，整个表格只打印一行
                        If J = Me.C1FlexGrid1.Cols.Count - 1 And RowBegin + RowEnd < Me.C1FlexGrid1.Rows.Count Then
                            ColBegin = 0
                            ' Matches the drawing pass: the next row band starts after the RowEnd
                            ' - 1 data rows just covered.
                            RowBegin = RowBegin + RowEnd - 1
                        End If
                    Next
                    PageNo = PageNo + 1
                Next
            End If
            ' Title, unit name and page number fill the top 70 units; the grid's header row starts
            ' at Top + 70.
            e.Graphics.DrawString(Me.Text, New System.Drawing.Font("黑体", 18, System.Drawing.FontStyle.Bold), System.Drawing.Brushes.Black, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top, e.MarginBounds.Width, 30), CenterAlign)
            e.Graphics.DrawString("单位名称：" & FrmMdi.单位名称.Text, New System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top + 50, e.MarginBounds.Width, 20), LeftAlign)
            e.Graphics.DrawString("第 " & PageNo.ToString & " 页", New System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top + 50, e.MarginBounds.Width, 20), RightAlign)
            CellWidth = 0
            RowEnd = 0
            '对于一个验有N行M列的表标求解
            '对于一个有N行(N>0)的表标，先求每页(页数<2)可以放下几行
            '再求每页(页数>=2)可以放下几行
            '对于一个有M列(M>0)的表标，先求第一页(页数<2)可以放下几列
            '再求每页(页数>=2)可以放下几列
            RowsLeft = Me.C1FlexGrid1.Rows.Count - RowBegin
            ' Same row count as the skip pass. On the last row band RowEnd is the number of rows
            ' left, so the final page ends exactly at the last row.
            If RowsLeft <= (e.MarginBounds.Height - 140) / Me.C1FlexGrid1.Rows.DefaultSize Then
                RowEnd = Me.C1FlexGrid1.Rows.Count - RowBegin
            Else
                RowEnd = CInt((e.MarginBounds.Height - 140) / Me.C1FlexGrid1.Rows.DefaultSize)
            End If

            For J As Integer = ColBegin To Me.C1FlexGrid1.Cols.Count - 1
                If Me.C1FlexGrid1.Cols(J).WidthDisplay > 0 Then
                    ' A column wider than the page is drawn alone on its page, past the margin.
                    If CellWidth = 0 Or CellWidth + (Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96) <= e.MarginBounds.Width Then
                        ' Grid row 0 is drawn as the column heading on every page, whatever
                        ' RowBegin is.
                        Dim text As String = Me.C1FlexGrid1.GetDataDisplay(0, J)
                        Dim textFont As New Font("宋体", 9, FontStyle.Regular)
                        ' Cells start 2 units inside the left margin, so the outer frame drawn
                        ' later stays clear of them.
                        e.Graphics.DrawString(text, textFont, Brushes.Black, New Rectangle(CellWidth + e.PageSettings.Margins.Left + 2, e.PageSettings.Margins.Top + 70, Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96, Me.C1FlexGrid1.Rows.DefaultSize), CenterAlign)
                        e.Graphics.DrawRectangle(LinePen, New System.Drawing.Rectangle(CellWidth + e.PageSettings.Margins.Left + 2, e.PageSettings.Margins.Top + 70, Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96, Me.C1FlexGrid1.Rows.DefaultSize))
                        Dim CellRect As Rectangle
                        ' Row 0 is the header, so data rows start at 1. Cells whose alignment is
                        ' not one of the four cases below get only their border.
                        For I As Int32 = 1 To RowEnd - 1
                            '填充Rectangle
                            CellRect = New Rectangle(CellWidth + e.PageSettings.Margins.Left + 2, I * Me.C1FlexGrid1.Rows.DefaultSize + e.PageSettings.Margins.Top + 70, Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96, Me.C1FlexGrid1.Rows.DefaultSize)
                            '获取单元格风格
                            Dim Cstyle As C1.Win.C1FlexGrid.CellStyle = Me.C1FlexGrid1.GetCellStyleDisplay(I + RowBegin, J)
                            Select Case Cstyle.TextAlign
                                Case TextAlignEnum.LeftCenter
                                    '填充文本
                                    e.Graphics.DrawString(Me.C1FlexGrid1.GetDataDisplay(I + RowBegin, J), textFont, Brushes.Black, CellRect, LeftAlign)
                                Case TextAlignEnum.GeneralCenter
                                    ' The grid's default: numbers to the right, other values to the left.
                                    e.Graphics.DrawString(Me.C1FlexGrid1.GetDataDisplay(I + RowBegin, J), textFont, Brushes.Black, CellRect, If(TypeOf Me.C1FlexGrid1.Item(I + RowBegin, J) Is String OrElse Not IsNumeric(Me.C1FlexGrid1.Item(I + RowBegin, J)), LeftAlign, RightAlign))
                                Case TextAlignEnum.RightCenter
                                    '填充文本
                                    e.Graphics.DrawString(Me.C1FlexGrid1.GetDataDisplay(I + RowBegin, J), textFont, Brushes.Black, CellRect, RightAlign)
                                Case TextAlignEnum.CenterCenter
                                    ' Boolean True prints a check mark and False, below, prints
                                    ' nothing. The test compares the displayed text.
                                    If Me.C1FlexGrid1.Cols(J).DataType Is GetType(System.Boolean) And Me.C1FlexGrid1.GetDataDisplay(I + RowBegin, J) = "True" Then
                                        '填充文本
                                        e.Graphics.DrawString("√", textFont, Brushes.Black, CellRect, CenterAlign)
                                    ElseIf Me.C1FlexGrid1.Cols(J).DataType.ToString = "System.Byte[]" Then
                                        ' Picture bytes come from Dv, one row behind the grid
                                        ' because grid row 0 is the header. A DBNull cell gets
                                        ' only its border.
                                        If Not IsDBNull(Dv.Item(I + RowBegin - 1)(J)) Then
                                            Dim ImgB() As Byte
                                            ImgB = Dv.Item(I + RowBegin - 1)(J)
                                            Dim ImgStream As New IO.MemoryStream(ImgB)
                                            Dim orgImg As Image = Image.FromStream(ImgStream)
                                            ' Compares the image's height-to-width ratio with the
                                            ' cell's. A relatively wider image is scaled to the
                                            ' column width and centred vertically; otherwise it is
                                            ' scaled to the row height and centred across.
                                            ' Example: column 96 pixels, row 20, image 200×100.
                                            ' 0.5 is not below 20/96, so the image is drawn 40
                                            ' wide and 20 high, 30 units in from the 100-unit
                                            ' column.
                                            If orgImg.Height / orgImg.Width < Me.C1FlexGrid1.Rows.DefaultSize / Me.C1FlexGrid1.Cols(J).WidthDisplay Then
                                                Dim thumbImg As Image = orgImg.GetThumbnailImage(Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96, Me.C1FlexGrid1.Cols(J).WidthDisplay * orgImg.Height / orgImg.Width / 0.96, Nothing, IntPtr.Zero)
                                                Dim DrawRect As New Rectangle(CellWidth + e.PageSettings.Margins.Left + 2, I * Me.C1FlexGrid1.Rows.DefaultSize + e.PageSettings.Margins.Top + 70 + (Me.C1FlexGrid1.Rows.DefaultSize - Me.C1FlexGrid1.Cols(J).WidthDisplay * orgImg.Height / orgImg.Width / 0.96) / 2, Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96, Me.C1FlexGrid1.Cols(J).WidthDisplay * orgImg.Height / orgImg.Width / 0.96)
                                                e.Graphics.DrawImage(thumbImg, DrawRect)
                                                thumbImg.Dispose()
                                            Else
                                                Dim thumbimg As Image = orgImg.GetThumbnailImage(Me.C1FlexGrid1.Rows.DefaultSize * orgImg.Width / orgImg.Height, Me.C1FlexGrid1.Rows.DefaultSize, Nothing, IntPtr.Zero)
                                                Dim RectImg As New Rectangle(CellWidth + e.PageSettings.Margins.Left + 2 + (Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96 - (Me.C1FlexGrid1.Rows.DefaultSize * orgImg.Width / orgImg.Height)) / 2, I * Me.C1FlexGrid1.Rows.DefaultSize + e.PageSettings.Margins.Top + 70, Me.C1FlexGrid1.Rows.DefaultSize * orgImg.Width / orgImg.Height, Me.C1FlexGrid1.Rows.DefaultSize)
                                                e.Graphics.DrawImage(thumbimg, RectImg)
                                                thumbimg.Dispose()
                                            End If
                                            ' The image is disposed before its stream, because an
                                            ' image loaded from a stream needs that stream while
                                            ' it is in use.
                                            orgImg.Dispose()
                                            ImgStream.Dispose()
                                        End If
                                    ElseIf Me.C1FlexGrid1.Cols(J).DataType Is GetType(System.Boolean) And Me.C1FlexGrid1.GetDataDisplay(I + RowBegin, J) = "False" Then
                                    Else
                                        e.Graphics.DrawString(Me.C1FlexGrid1.GetDataDisplay(I + RowBegin, J), textFont, Brushes.Black, CellRect, CenterAlign)
                                    End If

                            End Select
                            e.Graphics.DrawRectangle(LinePen, CellRect)

                        Next
                        textFont.Dispose()
                        ' Moves the x position past this column's printed width, ready for the
                        ' next column.
                        CellWidth += Me.C1FlexGrid1.Cols(J).WidthDisplay / 0.96
                    Else
                        ' The column that did not fit starts the next page, which keeps the same
                        ' RowBegin.
                        ColBegin = J
                        NewPage = True
                        Exit For
                    End If
                End If
                '下面一行放在If语句的上面，整个表格只打印一行
                If J = Me.C1FlexGrid1.Cols.Count - 1 And RowBegin + RowEnd < Me.C1FlexGrid1.Rows.Count Then
                    ' After the last column, if rows remain, the next page restarts at column 0.
                    ' RowBegin advances by RowEnd - 1, the data rows just drawn. In the 50-row
                    ' example it becomes 37; the next page's RowEnd is then 13, and that page
                    ' draws grid rows 38 to 49.
                    ColBegin = 0
                    RowBegin = RowBegin + RowEnd - 1
                    NewPage = True
                End If
            Next
            ' Outer frame 2 units outside the cells at left and top. It is as wide as the printed
            ' columns and as tall as RowEnd rows.
            e.Graphics.DrawRectangle(LinePen, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top + 68, CellWidth + 4, RowEnd * Me.C1FlexGrid1.Rows.DefaultSize + 4))
            ' The footer sits just below the last row: the header plus RowEnd - 1 data rows take
            ' RowEnd row heights down from Top + 70.
            e.Graphics.DrawString("打印日期：" & Date.Today.ToShortDateString, New System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top + RowEnd * Me.C1FlexGrid1.Rows.DefaultSize + 70, e.MarginBounds.Width, 30), LeftAlign)
            e.Graphics.DrawString("操作员：" & FrmMdi.操作员.Text, New System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top + RowEnd * Me.C1FlexGrid1.Rows.DefaultSize + 70, e.MarginBounds.Width, 30), CenterAlign)
            e.Graphics.DrawString("【Aisino软件】", New System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, New System.Drawing.Rectangle(e.PageSettings.Margins.Left, e.PageSettings.Margins.Top + RowEnd * Me.C1FlexGrid1.Rows.DefaultSize + 70, e.MarginBounds.Width, 30), RightAlign)
            ' The job ends when no further page is needed, or when a page range is set and PageNo
            ' has reached ToPage; either way the preview's page count shows PageNo. Otherwise the
            ' flag is cleared for the next call and PageNo moves on.
            If Not NewPage Then
                Me.Frm打印预览.PageCount.Text = PageNo
                e.HasMorePages = False
            ElseIf e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages And e.PageSettings.PrinterSettings.ToPage <= PageNo Then
                Me.Frm打印预览.PageCount.Text = PageNo
                e.HasMorePages = False
            ElseIf NewPage Then
                NewPage = False
                e.HasMorePages = True
                PageNo += 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The box shows and takes the frozen count less one; when Frozen is 0, the "-1" text is
    ''' replaced so 0 is shown. Entering 2 sets Frozen to 3. An empty answer or a negative number
    ''' leaves Frozen unchanged, and text that is not a number raises an error shown in the message
    ''' box.
    ''' </summary>
    Private Sub 冻结列_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles 冻结列.Click
        Try
            Dim c As String
            c = InputBox("冻结列：", , CInt(CStr(C1FlexGrid1.Cols.Frozen - 1).Replace("-1", "0")))
            If c <> "" Then
                If CDbl(c) >= 0 Then
                    Me.C1FlexGrid1.Cols.Frozen = CDbl(c) + 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub C1FlexGrid1_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1FlexGrid1.EnterCell
        ' sender is always C1FlexGrid1 here, since this handler is wired only to its EnterCell
        ' event.
        FrmMdi.ChangeControlIme(sender.Handle)
    End Sub
End Class
