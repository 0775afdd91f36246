' Stand-in for ComponentOne C1.Win.C1FlexGrid, which no package served here provides. A DataGridView
' that keeps the grid's own numbering: rows count from 0, the first Rows.Fixed rows are the header
' (row 0 holds the captions), so bound to a DataView grid row r shows the view's row r - Fixed.
' Only the members the forms call.
Imports System.ComponentModel

Namespace Global.C1.Win.C1FlexGrid

    Public Enum AllowSortingEnum
        None
        SingleColumn
    End Enum
    Public Enum AllowDraggingEnum
        None
        Columns
    End Enum
    Public Enum AllowResizingEnum
        None
        Columns
    End Enum
    Public Enum FocusRectEnum
        None
        Light
    End Enum
    Public Enum HighLightEnum
        Never
        Always
        WithFocus
    End Enum
    Public Enum SelectionModeEnum
        [Default]
        Cell
        Row
    End Enum
    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
    End Enum
    Public Enum TextAlignEnum
        GeneralCenter
        LeftCenter
        CenterCenter
        RightCenter
    End Enum

    Namespace Util.BaseControls
        Public Enum BorderStyleEnum
            None
            FixedSingle
        End Enum
    End Namespace

    Public Class CellStyle
        Public Property TextAlign As TextAlignEnum
    End Class

    Public Class Column
        Private ReadOnly Grid As C1FlexGrid
        Private mWidth As Integer = 100
        Private mVisible As Boolean = True
        Public Property DataType As Type
        Friend mCaption As String

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                Grid.ShowColumns()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Grid.ShowColumns()
            End Set
        End Property

        Public ReadOnly Property WidthDisplay As Integer
            Get
                Return If(mVisible, mWidth, 0)
            End Get
        End Property

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                Grid.ShowColumns()
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly Grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Column)
        Private mFrozen As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                Do While List.Count < value
                    List.Add(New Column(Grid))
                Loop
                If List.Count > value Then List.RemoveRange(value, List.Count - value)
                Grid.ShowAll()
            End Set
        End Property

        Public Property Frozen As Integer
            Get
                Return mFrozen
            End Get
            Set(ByVal value As Integer)
                mFrozen = value
                Grid.ShowColumns()
            End Set
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly Grid As C1FlexGrid
        ''' <summary>
        ''' The grid starts with one fixed row and no columns, unlike ComponentOne's default grid of
        ''' 50 rows and 10 columns with a fixed row and a fixed column. No column is ever fixed
        ''' here.
        ''' </summary>
        Private mCount As Integer = 1
        Private mFixed As Integer = 1
        Public Property MaxSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public Property Count As Integer
            Get
                If Grid.View IsNot Nothing Then Return mFixed + Grid.View.Count
                Return mCount
            End Get
            Set(ByVal value As Integer)
                mCount = value
                Grid.ShowAll()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                mFixed = value
                Grid.ShowAll()
            End Set
        End Property

        Public Property DefaultSize As Integer
            Get
                Return Grid.RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                Grid.RowTemplate.Height = value
            End Set
        End Property

        ''' <summary>No row is shown lower than this.</summary>
        Public Property MinSize As Integer
            Get
                Return Grid.RowTemplate.MinimumHeight
            End Get
            Set(ByVal value As Integer)
                ' DataGridView rejects a minimum height below 2, so a MinSize of 0 or 1, which
                ' ComponentOne accepts, is raised to 2 here.
                Grid.RowTemplate.MinimumHeight = Math.Max(value, 2)
            End Set
        End Property
    End Class

    Public Class C1FlexGrid
        Inherits DataGridView

        Public Shadows ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Cols As ColumnCollection
        ''' <summary>
        ''' Sorting, dragging, resizing, focus, highlight, selection mode, border, last-column
        ''' stretching and visual style are stored only. ShowColumns makes every column unsortable
        ''' whatever AllowSorting says.
        ''' </summary>
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowSorting As AllowSortingEnum
        Public Shadows Property BorderStyle As Util.BaseControls.BorderStyleEnum
        ''' <summary>
        ''' These strings are stored but never parsed, unlike ComponentOne, where ColumnInfo and
        ''' StyleInfo set up columns and styles.
        ''' </summary>
        Public Property ColumnInfo As String
        Public Property StyleInfo As String
        Public Property ExtendLastCol As Boolean
        Public Property FocusRect As FocusRectEnum
        Public Property HighLight As HighLightEnum
        Public Shadows Property SelectionMode As SelectionModeEnum
        Public Property VisualStyle As VisualStyle
        Public Event EnterCell As EventHandler

        Friend View As DataView
        Private ReadOnly Cells As New Dictionary(Of Long, Object)
        Private Showing As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Rows = New RowCollection(Me)
            Cols = New ColumnCollection(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            MultiSelect = False
        End Sub

        Public Shadows Property AllowEditing As Boolean
            Get
                Return Not [ReadOnly]
            End Get
            Set(ByVal value As Boolean)
                [ReadOnly] = Not value
            End Set
        End Property

        ''' <summary>A DataView: its columns become the grid's, its rows follow the header rows; edits write to it.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return View
            End Get
            Set(ByVal value As Object)
                If View IsNot Nothing Then RemoveHandler View.ListChanged, AddressOf ViewChanged
                ' Only a DataTable, a DataView or Nothing can be assigned here. Anything else
                ' fails the cast, while ComponentOne also binds other list sources.
                View = If(TypeOf value Is DataTable, CType(value, DataTable).DefaultView, CType(value, DataView))
                Cols.List.Clear()
                If View IsNot Nothing Then
                    For Each dc As DataColumn In View.Table.Columns
                        Dim col As New Column(Me)
                        col.DataType = dc.DataType
                        col.mCaption = dc.Caption
                        Cols.List.Add(col)
                    Next
                    AddHandler View.ListChanged, AddressOf ViewChanged
                End If
                ShowAll()
            End Set
        End Property

        Private Sub ViewChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If Not Showing Then ShowAll()
        End Sub

        Default Public Shadows Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                If View IsNot Nothing Then
                    ' Every header row returns the column caption, and setting any header row
                    ' changes it, whereas in ComponentOne only row 0 holds the captions.
                    If row < Rows.Fixed Then Return Cols(col).Caption
                    Return View(row - Rows.Fixed)(col)
                End If
                Dim value As Object = Nothing
                Cells.TryGetValue(CLng(row) * 65536 + col, value)
                Return value
            End Get
            Set(ByVal value As Object)
                If View IsNot Nothing Then
                    If row < Rows.Fixed Then
                        Cols(col).Caption = value
                    Else
                        Showing = True
                        Try
                            View(row - Rows.Fixed)(col) = If(value Is Nothing OrElse (TypeOf value Is String AndAlso value = "" AndAlso Cols(col).DataType IsNot GetType(String)), DBNull.Value, value)
                        Finally
                            Showing = False
                        End Try
                    End If
                Else
                    Cells(CLng(row) * 65536 + col) = value
                End If
                ShowCell(row, col)
            End Set
        End Property

        Public Function GetDataDisplay(ByVal row As Integer, ByVal col As Integer) As String
            Dim value As Object = Item(row, col)
            If TypeOf value Is Byte() Then Return ""
            Return Convert.ToString(value)
        End Function

        ''' <summary>Headers, check boxes and pictures are centred; other cells keep the grid's default general alignment.</summary>
        Public Function GetCellStyleDisplay(ByVal row As Integer, ByVal col As Integer) As CellStyle
            ' Only TextAlign is filled in, while ComponentOne returns the cell's full display
            ' style with font, colours and its other settings.
            Dim style As New CellStyle
            Dim t As Type = Cols(col).DataType
            If row < Rows.Fixed OrElse t Is GetType(Boolean) OrElse t Is GetType(Byte()) Then
                style.TextAlign = TextAlignEnum.CenterCenter
            Else
                style.TextAlign = TextAlignEnum.GeneralCenter
            End If
            Return style
        End Function

        ''' <summary>
        ''' RowSel and ColSel here are the current cell itself. In ComponentOne they are the far
        ''' corner of the selection, apart from Row and Col, and setting them extends the selection
        ''' rather than moving the cursor.
        ''' </summary>
        Public Property RowSel As Integer
            Get
                If CurrentCell Is Nothing Then Return Rows.Fixed
                Return CurrentCell.RowIndex + Rows.Fixed
            End Get
            Set(ByVal value As Integer)
                CurrentCell = MyBase.Rows(value - Rows.Fixed).Cells(ColSel)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                If CurrentCell Is Nothing Then Return 0
                Return CurrentCell.ColumnIndex
            End Get
            Set(ByVal value As Integer)
                CurrentCell = MyBase.Rows(RowSel - Rows.Fixed).Cells(value)
            End Set
        End Property

        Friend Sub ShowColumns()
            If Showing OrElse MyBase.ColumnCount <> Cols.Count Then Return
            ColumnHeadersVisible = Rows.Fixed > 0
            For c As Integer = 0 To Cols.Count - 1
                MyBase.Columns(c).Width = Math.Max(Cols(c).Width, 2)
                MyBase.Columns(c).Visible = Cols(c).Visible
                MyBase.Columns(c).HeaderText = Convert.ToString(If(Rows.Fixed > 0, Item(0, c), ""))
                MyBase.Columns(c).Frozen = c < Cols.Frozen
                MyBase.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End Sub

        Private Sub ShowCell(ByVal row As Integer, ByVal col As Integer)
            If row < Rows.Fixed Then
                ShowColumns()
            ElseIf row - Rows.Fixed < MyBase.RowCount AndAlso col < MyBase.ColumnCount Then
                Showing = True
                MyBase.Rows(row - Rows.Fixed).Cells(col).Value = GetDataDisplay(row, col)
                Showing = False
            End If
        End Sub

        ''' <summary>Shows the whole model: the header rows as column captions, the rest as rows. Cells outside the rows and columns are dropped.</summary>
        Friend Sub ShowAll()
            If Showing Then Return
            For Each key As Long In Cells.Keys.ToList()
                If key \ 65536 >= Rows.Count OrElse key Mod 65536 >= Cols.Count Then Cells.Remove(key)
            Next
            Dim row As Integer = RowSel, col As Integer = ColSel
            Showing = True
            Try
                MyBase.Rows.Clear()
                MyBase.ColumnCount = Cols.Count
                If Cols.Count > 0 Then
                    For r As Integer = Rows.Fixed To Rows.Count - 1
                        Dim values(Cols.Count - 1) As Object
                        For c As Integer = 0 To Cols.Count - 1
                            values(c) = GetDataDisplay(r, c)
                        Next
                        MyBase.Rows.Add(values)
                    Next
                End If
            Finally
                Showing = False
            End Try
            ShowColumns()
            ' The selection stays where it was while that cell still exists.
            If row - Rows.Fixed < MyBase.RowCount AndAlso col < MyBase.ColumnCount AndAlso MyBase.Columns(col).Visible Then CurrentCell = MyBase.Rows(row - Rows.Fixed).Cells(col)
        End Sub

        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If Showing OrElse e.RowIndex < 0 Then Return
            Item(e.RowIndex + Rows.Fixed, e.ColumnIndex) = MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End Sub

        Protected Overrides Sub OnCellEnter(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEnter(e)
            RaiseEvent EnterCell(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
