Imports Infragistics.Win

''' <summary>
''' Button element that raises Clicked when pressed and paints no themed background, border or back
''' color of its own. It carries two free object slots for caller data.
''' </summary>
Public Class UTL_UIElement
    Inherits Infragistics.Win.ImageAndTextButtonUIElement

    ''' <summary>
    ''' Raised from ButtonClick with this element as sender; UTL_UltraTabCreationFilter forwards it
    ''' as CloseClick.
    ''' </summary>
    Public Event Clicked(ByVal sender As Object, ByVal e As UIElementEventArgs)

    Public Sub New(ByVal parent As UIElement)
        MyBase.New(parent)
    End Sub

    Protected Overrides Function ButtonClick() As Boolean
        RaiseEvent Clicked(Me, New UIElementEventArgs(Me))
    End Function

    Private _tag As Object
    ''' <summary>
    ''' The tab creation filter stores the TabManager here, so a CloseClick handler can tell which
    ''' tab group's button was pressed.
    ''' </summary>
    Public Property Tag() As Object
        Get
            Return Me._tag

        End Get
        Set(ByVal value As Object)
            _tag = value

        End Set
    End Property

    Private _altTag As Object
    Public Property AltTag() As Object
        Get
            Return _altTag
        End Get
        Set(ByVal value As Object)
            _altTag = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False for theme drawing, and the two empty overrides below paint no border or back
    ''' color, so the element shows little beyond its image.
    ''' </summary>
    Protected Overrides Function DrawTheme(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean
        Return False
    End Function

    Protected Overrides Sub DrawBorders(ByRef drawParams As Infragistics.Win.UIElementDrawParams)
        '// Override Drawing
    End Sub

    Protected Overrides Sub DrawBackColor(ByRef drawParams As Infragistics.Win.UIElementDrawParams)
        '// Override Drawing
    End Sub

    Protected Overrides Sub OnDispose()
        MyBase.Dispose()
    End Sub
End Class
