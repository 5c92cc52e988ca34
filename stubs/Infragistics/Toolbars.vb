' Stand-in for the Infragistics WinForms controls: the toolbars manager, shown as a MenuStrip in
' the top dock area. Each tool owns one menu item, placed where Tools.AddTool puts the tool.
Namespace Infragistics.Win.UltraWinToolbars

    Public Enum ToolbarStyle
        [Default]
        Office2003
    End Enum

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum ToolDisplayStyle
        [Default]
        ImageAndText
    End Enum

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As ToolBase
        Public Sub New(ByVal tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    ''' <summary>Holds the tools by key, and the toolbars that place them.</summary>
    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            Toolbars = New UltraToolbarsCollection(Me)
            Tools = New ToolsCollection(Nothing) With {.Manager = Me}
        End Sub

        Public ReadOnly Property Toolbars As UltraToolbarsCollection
        ''' <summary>Every tool, registered by key with Add, before a toolbar or menu places it.</summary>
        Public ReadOnly Property Tools As ToolsCollection
        Public Property Appearance As New Appearance
        ''' <summary>
        ''' AlwaysShowFullMenus and Style are only stored and never read; in the library, Style
        ''' changes the look of the toolbars and menus.
        ''' </summary>
        Public Property AlwaysShowFullMenus As Boolean
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainer As Control
        Public Property Style As ToolbarStyle

        Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)

        Friend Sub OnToolClick(ByVal tool As ToolBase)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraToolbarsCollection
        Inherits Collection(Of UltraToolbar)
        Private ReadOnly m_manager As UltraToolbarsManager

        Friend Sub New(ByVal manager As UltraToolbarsManager)
            m_manager = manager
        End Sub

        Public Sub AddRange(ByVal toolbars() As UltraToolbar)
            For Each tb As UltraToolbar In toolbars
                Add(tb)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraToolbar)
            MyBase.InsertItem(index, item)
            item.Tools.Manager = m_manager
        End Sub
    End Class

    ''' <summary>A toolbar; its tools show as the items of a menu bar.</summary>
    Public Class UltraToolbar
        Friend ReadOnly Strip As New MenuStrip With {.Dock = DockStyle.Fill}

        Public Sub New(ByVal key As String)
            Me.Key = key
            Tools = New ToolsCollection(Strip.Items)
        End Sub

        Public ReadOnly Property Key As String
        Public Property Text As String
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public ReadOnly Property Settings As New UltraToolbarSettings
        Public ReadOnly Property Tools As ToolsCollection
    End Class

    ''' <summary>
    ''' These flags are only kept; toolbars here cannot be dragged, docked elsewhere, floated,
    ''' hidden or customized whatever they say, unlike the library, where they allow or forbid those
    ''' actions.
    ''' </summary>
    Public Class UltraToolbarSettings
        Public Property AllowCustomize As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property FillEntireRow As DefaultableBoolean
    End Class

    ''' <summary>
    ''' The manager's list of registered tools (no target), or the tools a toolbar or menu places
    ''' (target: the items of its menu).
    ''' </summary>
    Public Class ToolsCollection
        Inherits Collection(Of ToolBase)
        Friend Manager As UltraToolbarsManager
        Private ReadOnly m_target As ToolStripItemCollection

        Friend Sub New(ByVal target As ToolStripItemCollection)
            m_target = target
        End Sub

        ''' <summary>The first tool with the key, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As ToolBase
            Get
                For Each tool As ToolBase In Me
                    If tool.Key = key Then Return tool
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>Places the tool registered in the manager under this key.</summary>
        Public Function AddTool(ByVal key As String) As ToolBase
            Dim tool As ToolBase = Manager.Tools(key)
            Add(tool)
            Return tool
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal tool As ToolBase)
            MyBase.InsertItem(index, tool)
            If m_target Is Nothing Then
                tool.Manager = Manager
                If TypeOf tool Is PopupMenuTool Then DirectCast(tool, PopupMenuTool).Tools.Manager = Manager
            Else
                tool.MenuItem.Image = tool.SharedProps.AppearancesSmall.AppearanceOnMenu.Image
                m_target.Add(tool.MenuItem)
            End If
        End Sub
    End Class

    Public MustInherit Class ToolBase
        Friend ReadOnly MenuItem As New ToolStripMenuItem
        Friend Manager As UltraToolbarsManager

        Protected Sub New(ByVal key As String)
            Me.Key = key
            SharedProps = New ToolSharedProps(Me)
            InstanceProps = New ToolInstanceProps(Me)
        End Sub

        Public ReadOnly Property Key As String
        ''' <summary>Caption, tip, image and visibility of the tool.</summary>
        Public ReadOnly Property SharedProps As ToolSharedProps
        Public ReadOnly Property InstanceProps As ToolInstanceProps
    End Class

    ''' <summary>A menu item; a click raises the manager's ToolClick.</summary>
    Public Class ButtonTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
            AddHandler MenuItem.Click, Sub() Manager.OnToolClick(Me)
        End Sub
    End Class

    ''' <summary>A menu; its Tools are the items of its drop-down.</summary>
    Public Class PopupMenuTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
            Tools = New ToolsCollection(MenuItem.DropDownItems)
        End Sub

        Public ReadOnly Property Tools As ToolsCollection
    End Class

    Public Class ToolSharedProps
        Private ReadOnly m_tool As ToolBase
        Private m_displayStyle As ToolDisplayStyle

        Friend Sub New(ByVal tool As ToolBase)
            m_tool = tool
        End Sub

        Public Property Caption As String
            Get
                Return m_tool.MenuItem.Text
            End Get
            Set(ByVal value As String)
                m_tool.MenuItem.Text = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return m_tool.MenuItem.ToolTipText
            End Get
            Set(ByVal value As String)
                m_tool.MenuItem.ToolTipText = value
            End Set
        End Property

        ''' <summary>Hides or shows the menu item, and the separator placed before it.</summary>
        Public Property Visible As Boolean
            Get
                Return m_tool.MenuItem.Available
            End Get
            Set(ByVal value As Boolean)
                m_tool.MenuItem.Available = value
                If m_tool.InstanceProps.Separator IsNot Nothing Then m_tool.InstanceProps.Separator.Available = value
            End Set
        End Property

        Public Property DisplayStyle As ToolDisplayStyle
            Get
                Return m_displayStyle
            End Get
            Set(ByVal value As ToolDisplayStyle)
                m_displayStyle = value
                If value = ToolDisplayStyle.ImageAndText Then m_tool.MenuItem.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End Set
        End Property

        ''' <summary>AppearanceOnMenu.Image is the menu item's image, taken when the tool is placed.</summary>
        Public ReadOnly Property AppearancesSmall As New ToolAppearances
    End Class

    Public Class ToolAppearances
        Public Property AppearanceOnMenu As New Appearance
    End Class

    Public Class ToolInstanceProps
        Private ReadOnly m_tool As ToolBase
        Friend Separator As ToolStripSeparator

        Friend Sub New(ByVal tool As ToolBase)
            m_tool = tool
        End Sub

        ''' <summary>Set on a placed tool, puts a separator before it.</summary>
        Public Property IsFirstInGroup As Boolean
            Get
                Return Separator IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If Not value OrElse Separator IsNot Nothing Then Return
                Separator = New ToolStripSeparator With {.Available = m_tool.MenuItem.Available}
                Dim items As ToolStripItemCollection = m_tool.MenuItem.Owner.Items
                items.Insert(items.IndexOf(m_tool.MenuItem), Separator)
            End Set
        End Property
    End Class

    ''' <summary>The area at one side of the form; the top one holds the toolbars' menu bars.</summary>
    Public Class UltraToolbarsDockArea
        Inherits Control
        Private m_position As DockedPosition
        Private m_manager As UltraToolbarsManager

        Public Property DockedPosition As DockedPosition
            Get
                Return m_position
            End Get
            Set(ByVal value As DockedPosition)
                m_position = value
                Dock = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}(value)
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return m_manager
            End Get
            Set(ByVal value As UltraToolbarsManager)
                m_manager = value
                ' Only a top dock area shows anything: it takes every toolbar of the manager as a
                ' menu bar, whatever its DockedRow and DockedColumn, while areas at the other
                ' sides stay empty; in the library, each toolbar docks at the side it is set to.
                If m_position <> DockedPosition.Top Then Return
                For Each tb As UltraToolbar In value.Toolbars
                    Controls.Add(tb.Strip)
                Next
            End Set
        End Property
    End Class

End Namespace
