' Stand-in for ComponentOne C1.Win.C1Command (menus, tool bars, commands, docking tabs, topic bars),
' which no package served here provides. Built on Windows Forms; only the members the forms call.
Imports System.ComponentModel

Namespace Global.C1.Win.C1Command

    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
        Office2007Black
        Office2007Silver
        Office2010Blue
    End Enum

    Public Enum TabStyleEnum
        Classic
        Rounded
        Sloping
        Office2003
        WindowsXP
        [Default]
        Office2007
    End Enum

    Public Enum ButtonLayoutEnum
        TextBelow
        TextOnRight
        TextAbove
        TextOnLeft
    End Enum

    <Flags()> Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
    End Enum

    Public Class ClickEventArgs
        Inherits EventArgs
        Public ReadOnly CallerLink As C1CommandLink
        Public Sub New(ByVal link As C1CommandLink)
            CallerLink = link
        End Sub
    End Class

    Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As ClickEventArgs)

    Public Class C1Command
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        ''' <summary>
        ''' Nothing here reads ImageIndex or the holder's ImageList, so items show only their
        ''' caption, whereas ComponentOne draws the command's image with it.
        ''' </summary>
        Public Property ImageIndex As Integer = -1
        Public Property Visible As Boolean = True
        Public Event Click As ClickEventHandler

        Friend Sub Invoke(ByVal link As C1CommandLink)
            RaiseEvent Click(Me, New ClickEventArgs(link))
        End Sub
    End Class

    Public Class C1CommandLink
        Inherits Component
        Public Property Command As C1Command
        Public Property Text As String
        Public Property SortOrder As Integer
        Public Property Delimiter As Boolean
        Public Property AlwaysRecent As Boolean

        Friend ReadOnly Property Caption As String
            Get
                If Not String.IsNullOrEmpty(Text) Then Return Text
                If Command Is Nothing Then Return ""
                Return Command.Text
            End Get
        End Property

        ''' <summary>The link as a menu or tool bar item: a click raises the command's Click.</summary>
        Friend Function MakeItem(ByVal button As Boolean) As ToolStripItem
            Dim item As ToolStripItem
            If TypeOf Command Is C1CommandMenu Then
                Dim menuItem As New ToolStripMenuItem(Caption)
                CType(Command, C1CommandMenu).FillItems(menuItem.DropDownItems)
                item = menuItem
            ElseIf button Then
                item = New ToolStripButton(Caption)
            Else
                item = New ToolStripMenuItem(Caption)
            End If
            item.Name = If(Command Is Nothing, "", Command.Name)
            item.Visible = Command Is Nothing OrElse Command.Visible
            AddHandler item.Click, Sub(s, e) If Command IsNot Nothing AndAlso Not TypeOf Command Is C1CommandMenu Then Command.Invoke(Me)
            Return item
        End Function
    End Class

    Public Class C1CommandLinks
        Inherits List(Of C1CommandLink)

        Friend Sub FillItems(ByVal items As ToolStripItemCollection, ByVal buttons As Boolean)
            items.Clear()
            For Each link As C1CommandLink In Me.OrderBy(Function(l) l.SortOrder)
                Dim item As ToolStripItem = link.MakeItem(buttons)
                If link.Delimiter AndAlso items.Count > 0 Then
                    Dim sep As New ToolStripSeparator
                    sep.Visible = item.Visible
                    items.Add(sep)
                End If
                items.Add(item)
            Next
        End Sub
    End Class

    Public Class C1CommandMenu
        Inherits C1Command
        Public ReadOnly Property CommandLinks As New C1CommandLinks
        ''' <summary>
        ''' This is only stored: FillItems adds every link, whereas a ComponentOne menu with this
        ''' set hides its non-recent links until the menu is expanded.
        ''' </summary>
        Public Property HideNonRecentLinks As Boolean
        Public Property VisualStyleBase As VisualStyle

        Friend Sub FillItems(ByVal items As ToolStripItemCollection)
            CommandLinks.FillItems(items, False)
        End Sub
    End Class

    Public Class C1ContextMenu
        Inherits C1CommandMenu
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize
        Public ReadOnly Property Commands As New List(Of C1Command)
        Public Property ImageList As ImageList
        Public Property Owner As Form
        ''' <summary>
        ''' Visual styles here are stored and never read, so these controls keep the plain Windows
        ''' Forms look instead of a ComponentOne theme.
        ''' </summary>
        Public Property VisualStyle As VisualStyle

        ''' <summary>Shows the menu's links on the control's right click.</summary>
        Public Sub SetC1ContextMenu(ByVal control As Control, ByVal menu As C1ContextMenu)
            Dim strip As New ContextMenuStrip
            AddHandler strip.Opening, Sub(s, e) menu.FillItems(strip.Items)
            control.ContextMenuStrip = strip
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A menu bar; its items are made when its handle is, since links get their commands after AddRange.</summary>
    Public Class C1MainMenu
        Inherits MenuStrip
        Public ReadOnly Property CommandLinks As New C1CommandLinks
        Public Property CommandHolder As C1CommandHolder
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            CommandLinks.FillItems(Items, False)
        End Sub
    End Class

    Public Class C1ToolBar
        Inherits ToolStrip
        Public ReadOnly Property CommandLinks As New C1CommandLinks
        Public Property CommandHolder As C1CommandHolder
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        ''' <summary>
        ''' Layout, look and width are stored but unused: each button is a plain ToolStripButton
        ''' showing its caption text at its natural size.
        ''' </summary>
        Public Property ButtonLayoutHorz As ButtonLayoutEnum
        Public Property ButtonLookHorz As ButtonLookFlags
        Public Property ButtonWidth As Integer

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            CommandLinks.FillItems(Items, True)
        End Sub
    End Class

    Public Class C1CommandDock
        Inherits Panel
        Implements ISupportInitialize
        Public Property Id As Integer

        Public Sub New()
            Dock = DockStyle.Top
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage
    End Class

    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize
        Public Property BorderStyle As BorderStyle
        Public Property SelectedTabBold As Boolean
        Public Property TabsSpacing As Integer
        ''' <summary>
        ''' Tab style, bold selected tab and spacing are only stored; the tabs keep the standard
        ''' TabControl look.
        ''' </summary>
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Private stripOnly As Boolean

        ''' <summary>Only the tab strip shows; the pages' content is the control beside it.</summary>
        Public Shadows Property Dock As DockStyle
            Get
                Return MyBase.Dock
            End Get
            Set(ByVal value As DockStyle)
                ' ComponentOne's docking tab set to Fill shows the selected page's contents. Here,
                ' Fill makes a 28-pixel tab strip docked at the top, or at the bottom if Alignment
                ' is already Bottom. Other values pass through unchanged, and Height becomes 28
                ' either way.
                stripOnly = value = DockStyle.Fill
                MyBase.Dock = If(stripOnly, If(Alignment = TabAlignment.Bottom, DockStyle.Bottom, DockStyle.Top), value)
                Height = 28
            End Set
        End Property

        ''' <summary>Docked in place of Fill, it stays a strip whatever Size the designer sets afterwards.</summary>
        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            MyBase.SetBoundsCore(x, y, width, If(stripOnly, 28, height), specified)
        End Sub

        ''' <summary>The designer sets an index before any page exists; it is kept only where a page is.</summary>
        Public Shadows Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < TabPages.Count Then MyBase.SelectedIndex = value
            End Set
        End Property

        ''' <summary>The index of the page with that text, or -1.</summary>
        Public Function FindPage(ByVal text As String) As Integer
            For i As Integer = 0 To TabPages.Count - 1
                If TabPages(i).Text = text Then Return i
            Next
            Return -1
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1TopicLink
        Public Property Text As String = ""
    End Class

    Public Class C1TopicPage
        Public Property Text As String = ""
        Public Property ImageList As ImageList
        Public ReadOnly Property Links As New List(Of C1TopicLink)
    End Class

    Public Class C1TopicBarClickEventArgs
        Inherits EventArgs
        Public ReadOnly Link As C1TopicLink
        Public Sub New(ByVal link As C1TopicLink)
            Me.Link = link
        End Sub
    End Class

    Public Delegate Sub C1TopicBarClickEventHandler(ByVal sender As Object, ByVal e As C1TopicBarClickEventArgs)

    Public Class C1TopicPages
        Inherits System.Collections.ObjectModel.Collection(Of C1TopicPage)
        Private ReadOnly Bar As C1TopicBar
        Friend Sub New(ByVal bar As C1TopicBar)
            Me.Bar = bar
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1TopicPage)
            MyBase.InsertItem(index, item)
            Bar.ShowPages()
        End Sub
    End Class

    ''' <summary>A link that leaves the focus where it was, as the commands read it.</summary>
    Friend Class TopicLinkLabel
        Inherits LinkLabel
        Public Sub New()
            TabStop = False
        End Sub
        ' Mono's LinkLabel makes itself selectable again and selects itself when clicked.
        Protected Overrides Sub [Select](ByVal directed As Boolean, ByVal forward As Boolean)
        End Sub
    End Class

    ''' <summary>Each page as a bold caption over its links; clicking a link raises LinkClick.</summary>
    Public Class C1TopicBar
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Public ReadOnly Property Pages As C1TopicPages
        Public Property ImageList As ImageList
        ''' <summary>
        ''' Offset, padding and image list are unused, and captions are plain labels, so pages
        ''' cannot collapse as they can in ComponentOne's topic bar.
        ''' </summary>
        Public Property PageOffset As Integer
        Public Property PagePadding As Padding
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public Event LinkClick As C1TopicBarClickEventHandler

        Public Sub New()
            Pages = New C1TopicPages(Me)
            FlowDirection = FlowDirection.TopDown
            WrapContents = False
            AutoScroll = True
        End Sub

        Friend Sub ShowPages()
            Controls.Clear()
            For Each page As C1TopicPage In Pages
                Dim caption As New Label
                caption.Text = page.Text
                caption.AutoSize = True
                caption.Font = New Font(Font, FontStyle.Bold)
                Controls.Add(caption)
                For Each link As C1TopicLink In page.Links
                    Dim shown As New TopicLinkLabel
                    shown.Text = link.Text
                    shown.AutoSize = True
                    Dim clicked As C1TopicLink = link
                    AddHandler shown.LinkClicked, Sub(s, e) RaiseEvent LinkClick(Me, New C1TopicBarClickEventArgs(clicked))
                    Controls.Add(shown)
                Next
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
