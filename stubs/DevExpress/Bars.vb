' Stand-in for the DevExpress XtraBars ribbon: the ribbon is a plain menu bar on Mono's WinForms.
' Only the types and members the project's files use.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Enum BarButtonStyle
        [Default]
        DropDown
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As Object
        Public Sub New(ByVal item As BarItem, ByVal link As Object)
            Me.Item = item
            Me.Link = link
        End Sub
    End Class

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class BarItem
        Inherits Component
        Private _caption As String = ""
        ''' <summary>Status bar labels that show this item's caption.</summary>
        Friend ReadOnly Views As New List(Of ToolStripItem)
        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Glyph As Image
        Public Property LargeGlyph As Image
        Public Property Tag As Object
        Public Property Enabled As Boolean = True
        Public Event ItemClick As ItemClickEventHandler

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
                For Each v As ToolStripItem In Views
                    v.Text = value
                Next
            End Set
        End Property

        Public Sub PerformClick()
            ' Link is always Nothing here, unlike DevExpress, whose ItemClickEventArgs carries the
            ' clicked link, so handlers can rely only on Item.
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me, Nothing))
        End Sub

        Friend Overridable Function CreateMenuItem() As ToolStripItem
            ' The entry copies Enabled, Caption and Glyph once, when it is built, and does not
            ' follow later changes to them; in DevExpress a bar item's property changes show at
            ' once on all its links.
            Dim m As New ToolStripMenuItem(Caption, Glyph) With {.Enabled = Enabled}
            AddHandler m.Click, Sub() PerformClick()
            Return m
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        Public Property ButtonStyle As BarButtonStyle
        Public Property ActAsDropDown As Boolean
        Public Property DropDownControl As PopupMenu

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            ' ButtonStyle is ignored here: any DropDownControl turns the button into a submenu,
            ' while DevExpress uses the drop-down control only when ButtonStyle is DropDown.
            If DropDownControl Is Nothing Then Return MyBase.CreateMenuItem()
            Return Menus.DropDown(Caption, Sub(items)
                                               ' The button's own action comes first, then its menu.
                                               If Not ActAsDropDown Then items.Add(MyBase.CreateMenuItem())
                                               DropDownControl.Fill(items)
                                           End Sub)
        End Function
    End Class

    Public Class BarSubItem
        Inherits BarItem
        Private ReadOnly links As New List(Of BarItem)
        Public Event GetItemData As EventHandler

        Public Sub AddItem(ByVal item As BarItem)
            links.Add(item)
        End Sub

        Public Sub ClearLinks()
            links.Clear()
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Return Menus.DropDown(Caption, Sub(items)
                                               RaiseEvent GetItemData(Me, EventArgs.Empty)
                                               Menus.Fill(items, links)
                                           End Sub)
        End Function
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

    ''' <summary>
    ''' An empty class with no members, unlike the DevExpress button group, which holds and shows
    ''' bar items.
    ''' </summary>
    Public Class BarButtonGroup
    End Class

    Public Class PopupMenu
        Inherits Component
        Public ReadOnly ItemLinks As New List(Of BarItem)
        Public Property Ribbon As Ribbon.RibbonControl

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub AddItem(ByVal item As BarItem)
            ItemLinks.Add(item)
        End Sub

        Friend Overridable Sub Fill(ByVal items As ToolStripItemCollection)
            Menus.Fill(items, ItemLinks)
        End Sub
    End Class

    ''' <summary>A panel shown inside a menu.</summary>
    Public Class PopupControlContainer
        Inherits Panel
        Private _host As ToolStripControlHost
        Public Property Ribbon As Ribbon.RibbonControl

        Friend ReadOnly Property Host As ToolStripControlHost
            Get
                If _host Is Nothing Then _host = New ToolStripControlHost(Me) With {.AutoSize = False, .Size = Size}
                Return _host
            End Get
        End Property

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return Size
        End Function
    End Class

    Friend Module Menus
        ''' <summary>A menu entry whose items are built each time it opens.</summary>
        Function DropDown(ByVal caption As String, ByVal fill As Action(Of ToolStripItemCollection)) As ToolStripMenuItem
            Dim m As New ToolStripMenuItem(caption)
            m.DropDownItems.Add(New ToolStripMenuItem())
            AddHandler m.DropDownOpening, Sub()
                                              Drop(m.DropDownItems)
                                              fill(m.DropDownItems)
                                          End Sub
            Return m
        End Function

        ''' <summary>Disposes menu entries with their own menus, so that Mono's finalizer gets none of them.</summary>
        Sub Drop(ByVal items As ToolStripItemCollection)
            For Each item As ToolStripItem In items.Cast(Of ToolStripItem)().ToList()
                Dim entry As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
                If entry IsNot Nothing AndAlso entry.HasDropDownItems Then
                    Drop(entry.DropDownItems)
                    entry.DropDown.Dispose()
                End If
                item.Dispose()
            Next
        End Sub

        Sub Fill(ByVal items As ToolStripItemCollection, ByVal links As IEnumerable(Of BarItem))
            For Each i As BarItem In links
                items.Add(i.CreateMenuItem())
            Next
        End Sub
    End Module

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    ''' <summary>The ribbon as a menu bar: the application menu first, then one menu a visible page.</summary>
    Public Class RibbonControl
        Inherits MenuStrip
        Implements ISupportInitialize
        Public Property ApplicationButtonDropDownControl As Object
        Public Shadows ReadOnly Items As New List(Of BarItem)
        Public ReadOnly Pages As New List(Of RibbonPage)
        Public ReadOnly PageCategories As New List(Of RibbonPageCategory)
        Public Property StatusBar As RibbonStatusBar

        ''' <summary>Menus still open close with the bar; Mono fails painting a menu whose bar is gone.</summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            For Each m As ToolStripMenuItem In MyBase.Items.OfType(Of ToolStripMenuItem)()
                m.HideDropDown()
            Next
            If disposing Then Menus.Drop(MyBase.Items)
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Rebuild()
        End Sub

        ''' <summary>
        ''' The bar is rebuilt only from EndInit or a category's Visible change, so pages added
        ''' later stay off the bar until one of those runs; the DevExpress ribbon shows new pages at
        ''' once.
        ''' </summary>
        Friend Sub Rebuild()
            Dim appMenu As ApplicationMenu = TryCast(ApplicationButtonDropDownControl, ApplicationMenu)
            If appMenu IsNot Nothing Then MyBase.Items.Remove(appMenu.CreateMenuItem("File"))
            Menus.Drop(MyBase.Items)
            If appMenu IsNot Nothing Then MyBase.Items.Add(appMenu.CreateMenuItem("File"))
            Dim visiblePages As New List(Of RibbonPage)(Pages)
            For Each c As RibbonPageCategory In PageCategories
                c.Owner = Me
                If c.Visible Then visiblePages.AddRange(c.Pages)
                If c.Visible And c.Pages.Count = 0 Then MyBase.Items.Add(New ToolStripMenuItem(c.Text))
            Next
            For Each p As RibbonPage In visiblePages
                MyBase.Items.Add(p.CreateMenuItem())
            Next
        End Sub
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Text As String
        Public Property Name As String
        Public ReadOnly Groups As New List(Of RibbonPageGroup)

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Friend Function CreateMenuItem() As ToolStripItem
            Return Menus.DropDown(Text, Sub(items)
                                            For Each g As RibbonPageGroup In Groups
                                                If items.Count > 0 And g.ItemLinks.Count > 0 Then items.Add(New ToolStripSeparator())
                                                Menus.Fill(items, g.ItemLinks)
                                            Next
                                        End Sub)
        End Function
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Public Property Text As String
        Public Property Name As String
        Public ReadOnly ItemLinks As New List(Of BarItem)
    End Class

    Public Class RibbonPageCategory
        Inherits Component
        Private _visible As Boolean = True
        Friend Owner As RibbonControl
        Public Property Text As String
        Public Property Name As String
        Public ReadOnly Pages As New List(Of RibbonPage)

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        ''' <summary>A hidden category hides its pages.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                If value = _visible Then Return
                _visible = value
                If Owner IsNot Nothing Then Owner.Rebuild()
            End Set
        End Property
    End Class

    Public Class ApplicationMenu
        Inherits PopupMenu
        Private opened As ToolStripMenuItem
        Public Property RightPaneControlContainer As PopupControlContainer
        Public Property BottomPaneControlContainer As PopupControlContainer
        Public Property ShowRightPane As Boolean

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        ''' <summary>The File menu, built once: Mono loses a hosted pane that is taken out of a menu and put back.</summary>
        Friend Overloads Function CreateMenuItem(ByVal caption As String) As ToolStripMenuItem
            ' The menu is built on the first call only, so links added afterwards never appear,
            ' unlike DevExpress, which shows the menu's current links each time it opens.
            If opened Is Nothing Then
                opened = New ToolStripMenuItem(caption)
                Fill(opened.DropDownItems)
            End If
            Return opened
        End Function

        Friend Overrides Sub Fill(ByVal items As ToolStripItemCollection)
            MyBase.Fill(items)
            For Each pane As PopupControlContainer In {If(ShowRightPane, RightPaneControlContainer, Nothing), BottomPaneControlContainer}
                If pane IsNot Nothing Then
                    items.Add(New ToolStripSeparator())
                    items.Add(pane.Host)
                End If
            Next
        End Sub

        Public Sub HidePopup()
            If opened IsNot Nothing Then opened.HideDropDown()
        End Sub
    End Class

    Public Class RibbonStatusBar
        Inherits StatusStrip
        Public Property Ribbon As RibbonControl
        Public ReadOnly ItemLinks As New StatusLinks(Me)

        ''' <summary>Each static item added shows its caption as a status label.</summary>
        Public Class StatusLinks
            Inherits ObjectModel.Collection(Of BarItem)
            Private ReadOnly bar As RibbonStatusBar

            Friend Sub New(ByVal bar As RibbonStatusBar)
                Me.bar = bar
            End Sub

            Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BarItem)
                MyBase.InsertItem(index, item)
                Dim label As New ToolStripStatusLabel(item.Caption)
                item.Views.Add(label)
                bar.Items.Add(label)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' An empty class, where the DevExpress gallery control is a full control with its own gallery
    ''' of items.
    ''' </summary>
    Public Class GalleryControl
    End Class

    Public Class GalleryControlClient
    End Class

End Namespace
