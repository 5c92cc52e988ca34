' Stand-in for the Infragistics WinForms controls: the tab control. Its header is a tree of UI
' elements, rebuilt at each layout and handed to the CreationFilter; each tab's page is a direct
' child of the control.
Namespace Infragistics.Win.UltraWinTabControl

    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22
        Private m_selected As UltraTab
        Private m_header As TabHeaderAreaUIElement

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, False)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
        ''' <summary>
        ''' SharedControlsPage is only kept, and its controls are never added to the tab control, so
        ''' they appear on no tab here; in the library, they show on every tab.
        ''' </summary>
        Public Property SharedControlsPage As UltraTabSharedControlsPage
        Public Property CreationFilter As IUIElementCreationFilter
        Public Property Appearance As New Appearance
        ''' <summary>
        ''' AutoSelect and AutoSelectDelay are only stored; a tab is selected here only by a mouse
        ''' press on its caption, whereas the library selects a tab once the mouse has hovered over
        ''' it for AutoSelectDelay.
        ''' </summary>
        Public Property AutoSelect As Boolean
        Public Property AutoSelectDelay As Integer
        Public Property FlatMode As Boolean

        ''' <summary>Shows the tab's page in front of the others.</summary>
        Public Property SelectedTab As UltraTab
            Get
                Return m_selected
            End Get
            Set(ByVal value As UltraTab)
                m_selected = value
                For Each tab As UltraTab In Tabs
                    tab.TabPage.Visible = tab Is value
                Next
                If value IsNot Nothing Then value.TabPage.BringToFront()
                PerformLayout()
            End Set
        End Property

        Friend ReadOnly Property PageBounds As Rectangle
            Get
                Return New Rectangle(1, HeaderHeight, Math.Max(0, Width - 2), Math.Max(0, Height - HeaderHeight - 1))
            End Get
        End Property

        ''' <summary>Sizes the pages and rebuilds the header's elements.</summary>
        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            For Each ctl As Control In Controls
                ctl.Bounds = PageBounds
            Next
            If m_header IsNot Nothing Then m_header.Dispose()
            m_header = New TabHeaderAreaUIElement(New UltraWinTabs.TabManager(Me, New Size(Width, HeaderHeight)))
            m_header.Rect = New Rectangle(0, 0, Width, HeaderHeight)
            If CreationFilter Is Nothing OrElse Not CreationFilter.BeforeCreateChildElements(m_header) Then
                m_header.ChildElements.Add(New UltraWinTabs.TabRowUIElement(m_header) With {.Rect = m_header.Rect})
            End If
            If CreationFilter IsNot Nothing Then CreationFilter.AfterCreateChildElements(m_header)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_header Is Nothing Then Return
            m_header.Draw(e.Graphics)
            Using pen As New Pen(If(Appearance.BorderColor.IsEmpty, Color.Gray, Appearance.BorderColor))
                e.Graphics.DrawRectangle(pen, 0, HeaderHeight - 1, Width - 1, Height - HeaderHeight)
            End Using
        End Sub

        ''' <summary>A button element gets the click; a caption selects its tab and raises Click.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If m_header Is Nothing Then Return
            Dim el As UIElement = m_header.ElementFromPoint(e.Location)
            If TypeOf el Is ImageAndTextButtonUIElement Then
                DirectCast(el, ImageAndTextButtonUIElement).PerformClick()
            ElseIf TypeOf el Is UltraWinTabs.TabRowUIElement Then
                Dim rects As List(Of Rectangle) = m_header.TabManager.TabRects
                For i As Integer = 0 To rects.Count - 1
                    If rects(i).Contains(e.Location) Then
                        SelectedTab = Tabs(i)
                        OnClick(EventArgs.Empty)
                    End If
                Next
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraTabsCollection
        Inherits Collection(Of UltraTab)
        Private ReadOnly m_control As UltraTabControl

        Friend Sub New(ByVal control As UltraTabControl)
            m_control = control
        End Sub

        ''' <summary>Adds a tab with an empty, hidden page.</summary>
        Public Overloads Function Add() As UltraTab
            Dim tab As New UltraTab
            Add(tab)
            Return tab
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal tab As UltraTab)
            MyBase.InsertItem(index, tab)
            tab.Control = m_control
            tab.TabPage.Visible = False
            m_control.Controls.Add(tab.TabPage)
        End Sub

        ''' <summary>Disposes the tab's page; a removed selected tab passes the selection to its neighbour.</summary>
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim tab As UltraTab = Me(index)
            MyBase.RemoveItem(index)
            m_control.Controls.Remove(tab.TabPage)
            tab.TabPage.Dispose()
            tab.Control = Nothing
            If m_control.SelectedTab Is tab Then
                m_control.SelectedTab = If(Count = 0, Nothing, Me(Math.Min(index, Count - 1)))
            Else
                m_control.PerformLayout()
            End If
        End Sub
    End Class

    Public Class UltraTab
        Friend Control As UltraTabControl
        Private m_text As String = ""

        Public ReadOnly Property TabPage As New UltraTabPageControl

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                If Control IsNot Nothing Then Control.PerformLayout()
            End Set
        End Property
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    ''' <summary>The whole header; its TabRowUIElement child shows the captions.</summary>
    Public Class TabHeaderAreaUIElement
        Inherits UltraWinTabs.TabGroupUIElement

        Friend Sub New(ByVal manager As UltraWinTabs.TabManager)
            MyBase.New(Nothing, manager)
        End Sub

        Protected Overrides Sub DrawBackColor(ByRef drawParams As UIElementDrawParams)
            drawParams.Graphics.FillRectangle(SystemBrushes.Control, Rect)
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinTabs

    ''' <summary>Lays the captions of a tab control's tabs out in one row.</summary>
    Public Class TabManager
        Private Const Gap As Integer = 2
        Private ReadOnly m_areaSize As Size
        Private ReadOnly m_required As Size
        Friend ReadOnly Control As UltraWinTabControl.UltraTabControl
        Friend ReadOnly TabRects As New List(Of Rectangle)

        ''' <summary>
        ''' Captions that do not fit are narrowed alike, keeping room at the right for the close
        ''' button, which moves left when the tabs overflow.
        ''' </summary>
        Friend Sub New(ByVal control As UltraWinTabControl.UltraTabControl, ByVal areaSize As Size)
            Me.Control = control
            m_areaSize = areaSize
            Dim widths As New List(Of Integer)
            For Each tab As UltraWinTabControl.UltraTab In control.Tabs
                widths.Add(TextRenderer.MeasureText(tab.Text, control.Font).Width + 16)
            Next
            Dim total As Integer = Gap
            For Each w As Integer In widths
                total += w
            Next
            m_required = New Size(total, areaSize.Height)
            Dim scale As Double = If(total > areaSize.Width, Math.Max(0, areaSize.Width - 60) / total, 1)
            Dim x As Integer = Gap
            For Each w As Integer In widths
                Dim sw As Integer = CInt(w * scale)
                TabRects.Add(New Rectangle(x, 2, sw, areaSize.Height - 2))
                x += sw
            Next
        End Sub

        Public ReadOnly Property ScrollButtonAreaSize As Size
            Get
                Return Size.Empty
            End Get
        End Property

        Public ReadOnly Property TabAreaSize As Size
            Get
                Return m_areaSize
            End Get
        End Property

        Public Function GetRequiredSize() As Size
            Return m_required
        End Function
    End Class

    Public Class TabGroupUIElement
        Inherits UIElement

        Public Sub New(ByVal parent As UIElement, ByVal manager As TabManager)
            MyBase.New(parent)
            TabManager = manager
        End Sub

        Public ReadOnly Property TabManager As TabManager
    End Class

    ''' <summary>Draws the captions, clipped to its Rect, the selected one raised in the page color.</summary>
    Public Class TabRowUIElement
        Inherits UIElement

        Public Sub New(ByVal parent As UIElement)
            MyBase.New(parent)
        End Sub

        Protected Overrides Sub DrawForeground(ByRef drawParams As UIElementDrawParams)
            Dim manager As TabManager = DirectCast(Parent, TabGroupUIElement).TabManager
            Dim g As Graphics = drawParams.Graphics
            Dim oldClip As Region = g.Clip
            g.SetClip(Rect)
            For i As Integer = 0 To manager.TabRects.Count - 1
                Dim tab As UltraWinTabControl.UltraTab = manager.Control.Tabs(i)
                Dim r As Rectangle = manager.TabRects(i)
                Dim selected As Boolean = tab Is manager.Control.SelectedTab
                If Not selected Then r = New Rectangle(r.X, r.Y + 2, r.Width, r.Height - 2)
                Using br As New SolidBrush(If(selected, manager.Control.BackColor, SystemColors.ControlLight))
                    g.FillRectangle(br, r)
                End Using
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height)
                TextRenderer.DrawText(g, tab.Text, manager.Control.Font, r, manager.Control.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
            g.Clip = oldClip
        End Sub
    End Class

End Namespace
