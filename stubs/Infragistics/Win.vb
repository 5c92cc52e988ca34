' Stand-in for the Infragistics WinForms controls: the shared types of Infragistics.Win (appearances,
' UI elements and the creation filter hook that the tab control's header uses).
Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
    End Enum

    ''' <summary>Colors and image a control or item is drawn with.</summary>
    Public Class Appearance
        Public Property BorderColor As Color = Color.Empty
        Public Property Image As Image
    End Class

    ''' <summary>Lets a control's owner change the child elements a UI element is built with.</summary>
    Public Interface IUIElementCreationFilter
        Sub AfterCreateChildElements(ByVal parent As UIElement)
        Function BeforeCreateChildElements(ByVal parent As UIElement) As Boolean
    End Interface

    Public Structure UIElementDrawParams
        Public ReadOnly Graphics As Graphics
        Friend Sub New(ByVal g As Graphics)
            Graphics = g
        End Sub
    End Structure

    Public Class UIElementEventArgs
        Inherits EventArgs
        Public ReadOnly Property Element As UIElement
        Public Sub New(ByVal element As UIElement)
            Me.Element = element
        End Sub
    End Class

    ''' <summary>
    ''' A rectangle of a control that draws itself and its child elements. The owning control
    ''' builds the tree, paints it with Draw and hit-tests it with ElementFromPoint.
    ''' </summary>
    Public Class UIElement
        Private m_disposed As Boolean

        Public Sub New(ByVal parent As UIElement)
            Me.Parent = parent
        End Sub

        Public ReadOnly Property Parent As UIElement
        Public Property Rect As Rectangle
        Public ReadOnly Property ChildElements As New List(Of UIElement)

        Public Overridable ReadOnly Property RectInsideBorders As Rectangle
            Get
                Return Rectangle.Inflate(Rect, -1, -1)
            End Get
        End Property

        ''' <summary>
        ''' Disposes the children, then calls OnDispose once. An OnDispose override that calls
        ''' Dispose again returns at once.
        ''' </summary>
        Public Sub Dispose()
            If m_disposed Then Return
            m_disposed = True
            For Each child As UIElement In ChildElements
                child.Dispose()
            Next
            OnDispose()
        End Sub

        Protected Overridable Sub OnDispose()
        End Sub

        ''' <summary>Returns True when the theme drew the element, so back color and borders are skipped.</summary>
        Protected Overridable Function DrawTheme(ByRef drawParams As UIElementDrawParams) As Boolean
            Return False
        End Function

        Protected Overridable Sub DrawBackColor(ByRef drawParams As UIElementDrawParams)
        End Sub

        Protected Overridable Sub DrawBorders(ByRef drawParams As UIElementDrawParams)
        End Sub

        Protected Overridable Sub DrawForeground(ByRef drawParams As UIElementDrawParams)
        End Sub

        Friend Sub Draw(ByVal g As Graphics)
            Dim p As New UIElementDrawParams(g)
            If Not DrawTheme(p) Then
                DrawBackColor(p)
                DrawBorders(p)
            End If
            DrawForeground(p)
            For Each child As UIElement In ChildElements
                child.Draw(g)
            Next
        End Sub

        ''' <summary>The deepest element under the point, later children first; Nothing outside Rect.</summary>
        Friend Function ElementFromPoint(ByVal pt As Point) As UIElement
            For i As Integer = ChildElements.Count - 1 To 0 Step -1
                Dim hit As UIElement = ChildElements(i).ElementFromPoint(pt)
                If hit IsNot Nothing Then Return hit
            Next
            Return If(Rect.Contains(pt), Me, Nothing)
        End Function
    End Class

    ''' <summary>A push button element that shows its Image; a click on it calls ButtonClick.</summary>
    Public Class ImageAndTextButtonUIElement
        Inherits UIElement

        Public Sub New(ByVal parent As UIElement)
            MyBase.New(parent)
        End Sub

        Public Property Image As Image

        Protected Overridable Function ButtonClick() As Boolean
            Return False
        End Function

        Friend Sub PerformClick()
            ButtonClick()
        End Sub

        Protected Overrides Sub DrawBackColor(ByRef drawParams As UIElementDrawParams)
            drawParams.Graphics.FillRectangle(SystemBrushes.Control, Rect)
        End Sub

        Protected Overrides Sub DrawBorders(ByRef drawParams As UIElementDrawParams)
            ControlPaint.DrawBorder3D(drawParams.Graphics, Rect, Border3DStyle.Raised)
        End Sub

        Protected Overrides Sub DrawForeground(ByRef drawParams As UIElementDrawParams)
            If Image Is Nothing Then Return
            Dim r As Rectangle = Rect
            drawParams.Graphics.DrawImage(Image, r.X + (r.Width - Image.Width) \ 2, r.Y + (r.Height - Image.Height) \ 2, Image.Width, Image.Height)
        End Sub
    End Class

End Namespace
