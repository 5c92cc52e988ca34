' Stand-in for the Infragistics WinForms controls: the explorer bar, painted as group headers
' with their visible items listed under them; a click on an item raises ItemClick.
Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum UltraExplorerBarViewStyle
        [Default]
        Office2003
    End Enum

    ''' <summary>Kept only; every group is drawn the same way.</summary>
    Public Enum GroupStyle
        [Default]
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem
        Public Sub New(ByVal item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class UltraExplorerBar
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 30
        Private Const ItemHeight As Integer = 22

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            BackColor = Color.FromArgb(214, 223, 247)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
        Public Property Appearance As New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        ''' <summary>
        ''' ViewStyle and UseLargeNavigationOverflowButtonImages are only stored, and painting never
        ''' reads them; in the library, ViewStyle changes how the whole bar is drawn.
        ''' </summary>
        Public Property ViewStyle As UltraExplorerBarViewStyle
        Public Property UseLargeNavigationOverflowButtonImages As Boolean

        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)

        ''' <summary>Called when a group or item changes: sizes the scroll area and repaints.</summary>
        Friend Sub Changed()
            Dim bottom As Integer = 0
            For Each row As KeyValuePair(Of Rectangle, Object) In Rows()
                bottom = row.Key.Bottom
            Next
            AutoScrollMinSize = New Size(0, bottom - AutoScrollPosition.Y + 4)
            Invalidate()
        End Sub

        ''' <summary>Each group header and visible item with its rectangle, in scrolled client coordinates.</summary>
        Private Iterator Function Rows() As IEnumerable(Of KeyValuePair(Of Rectangle, Object))
            Dim y As Integer = AutoScrollPosition.Y + 8
            Dim w As Integer = ClientSize.Width - 16
            For Each grp As UltraExplorerBarGroup In Groups
                Yield New KeyValuePair(Of Rectangle, Object)(New Rectangle(8, y, w, HeaderHeight), grp)
                y += HeaderHeight + 4
                For Each itm As UltraExplorerBarItem In grp.Items
                    If Not itm.Visible Then Continue For
                    Yield New KeyValuePair(Of Rectangle, Object)(New Rectangle(12, y, w - 8, ItemHeight), itm)
                    y += ItemHeight
                Next
                y += 10
            Next
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Using bold As New Font(Font, FontStyle.Bold)
                For Each row As KeyValuePair(Of Rectangle, Object) In Rows()
                    Dim r As Rectangle = row.Key
                    If TypeOf row.Value Is UltraExplorerBarGroup Then
                        Dim grp As UltraExplorerBarGroup = row.Value
                        Using br As New Drawing2D.LinearGradientBrush(r, Color.White, Color.FromArgb(199, 211, 247), Drawing2D.LinearGradientMode.Horizontal)
                            g.FillRectangle(br, r)
                        End Using
                        Dim img As Image = grp.Settings.AppearancesLarge.HeaderAppearance.Image
                        If img IsNot Nothing Then g.DrawImage(img, r.X + 3, r.Y + 3, 24, 24)
                        TextRenderer.DrawText(g, grp.Text, bold, New Rectangle(r.X + 32, r.Y, r.Width - 32, r.Height), Color.FromArgb(33, 93, 198), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    Else
                        Dim itm As UltraExplorerBarItem = row.Value
                        Dim img As Image = itm.Settings.AppearancesSmall.Appearance.Image
                        If img IsNot Nothing Then g.DrawImage(img, r.X + 2, r.Y + 3, 16, 16)
                        TextRenderer.DrawText(g, itm.Text, Font, New Rectangle(r.X + 22, r.Y, r.Width - 22, r.Height), Color.FromArgb(33, 93, 198), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    End If
                Next
            End Using
            If BorderStyle = UIElementBorderStyle.Solid Then
                Using pen As New Pen(If(Appearance.BorderColor.IsEmpty, Color.Black, Appearance.BorderColor))
                    g.DrawRectangle(pen, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
                End Using
            End If
        End Sub

        ''' <summary>
        ''' Only item rows answer a click here, so a click on a group header does nothing; in the
        ''' library's explorer bar, such a click expands or collapses that group.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each row As KeyValuePair(Of Rectangle, Object) In Rows()
                If TypeOf row.Value Is UltraExplorerBarItem AndAlso row.Key.Contains(e.Location) Then
                    RaiseEvent ItemClick(Me, New ItemEventArgs(row.Value))
                    Return
                End If
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Changed()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits Collection(Of UltraExplorerBarGroup)
        Private ReadOnly m_bar As UltraExplorerBar

        Friend Sub New(ByVal bar As UltraExplorerBar)
            m_bar = bar
        End Sub

        ''' <summary>The first group with the key, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As UltraExplorerBarGroup
            Get
                For Each grp As UltraExplorerBarGroup In Me
                    If grp.Key = key Then Return grp
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Only insertion links the group to its bar and calls Changed; removing or replacing a
        ''' group leaves the old layout on screen until something else calls Changed, unlike the
        ''' library, which redraws the bar when its groups change.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal grp As UltraExplorerBarGroup)
            MyBase.InsertItem(index, grp)
            grp.Bar = m_bar
            m_bar.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarGroup
        Friend Bar As UltraExplorerBar

        Public Sub New()
            Items = New UltraExplorerBarItemsCollection(Me)
        End Sub

        Public Property Text As String
        Public Property Key As String
        Public ReadOnly Property Items As UltraExplorerBarItemsCollection
        Public ReadOnly Property Settings As New ExplorerBarSettings

        Friend Sub Changed()
            If Bar IsNot Nothing Then Bar.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarItemsCollection
        Inherits Collection(Of UltraExplorerBarItem)
        Private ReadOnly m_group As UltraExplorerBarGroup

        Friend Sub New(ByVal group As UltraExplorerBarGroup)
            m_group = group
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal itm As UltraExplorerBarItem)
            MyBase.InsertItem(index, itm)
            itm.Group = m_group
            m_group.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarItem
        Friend Group As UltraExplorerBarGroup
        Private m_visible As Boolean = True

        Public Property Text As String
        Public Property Key As String
        Public ReadOnly Property Settings As New ExplorerBarSettings

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
                If Group IsNot Nothing Then Group.Changed()
            End Set
        End Property
    End Class

    ''' <summary>Images and style of a group or an item.</summary>
    Public Class ExplorerBarSettings
        Public ReadOnly Property AppearancesLarge As New ExplorerBarAppearances
        Public ReadOnly Property AppearancesSmall As New ExplorerBarAppearances
        Public Property Style As GroupStyle
    End Class

    Public Class ExplorerBarAppearances
        Public ReadOnly Property Appearance As New Appearance
        Public ReadOnly Property HeaderAppearance As New Appearance
    End Class

End Namespace
