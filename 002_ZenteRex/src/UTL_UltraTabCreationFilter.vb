Imports Infragistics.Win

''' <summary>
''' Adds a close button at the right of each tab header area once its child elements are built. The
''' button's Clicked event is forwarded as CloseClick, with the TabManager in Tag.
''' </summary>
Public Class UTL_UltraTabCreationFilter
    Implements Infragistics.Win.IUIElementCreationFilter

    ' The close button's image is made once and shared by the buttons made at each layout.
    Private ReadOnly m_imgClose As Image = My.Resources.Delete.ToBitmap.GetThumbnailImage(14, 14, Nothing, Nothing)

    ''' <summary>
    ''' Runs after the header's children are made: it finds or creates the tab row, narrows it by 24
    ''' pixels and adds a 16x16 close button near the right edge.
    ''' </summary>
    Public Sub AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements

        Try
            If TypeOf parent Is Infragistics.Win.UltraWinTabControl.TabHeaderAreaUIElement Then
                Dim TabHeaderAreaUIElement As Infragistics.Win.UltraWinTabControl.TabHeaderAreaUIElement = parent
                Dim TabRowUIElement As Infragistics.Win.UltraWinTabs.TabRowUIElement = Nothing

                '// Find TabRowUIElement
                Dim ChildElement As Infragistics.Win.UIElement
                ' If several tab rows exist, the last one found is the one resized.
                For Each ChildElement In TabHeaderAreaUIElement.ChildElements
                    If TypeOf ChildElement Is Infragistics.Win.UltraWinTabs.TabRowUIElement Then
                        TabRowUIElement = ChildElement
                    End If
                Next

                '// If not found, create new one
                If IsNothing(TabRowUIElement) Then TabRowUIElement = New Infragistics.Win.UltraWinTabs.TabRowUIElement(parent)

                '// Resize TabRowUIElement
                With TabRowUIElement
                    ' Shrinking the row by 24 pixels frees the strip where the button sits at
                    ' Right - 22, so tabs are not drawn beneath it.
                    .Rect = New Rectangle(TabRowUIElement.Rect.X, TabRowUIElement.Rect.Y, TabRowUIElement.Rect.Width - 24, TabRowUIElement.Rect.Height)
                End With

                '// Create New UIElement
                Dim btn As New UTL_UIElement(TabHeaderAreaUIElement)
                btn.Image = m_imgClose

                '// Save Tab Group
                Dim TabManager As Infragistics.Win.UltraWinTabs.TabManager = DirectCast(TabHeaderAreaUIElement, Infragistics.Win.UltraWinTabs.TabGroupUIElement).TabManager
                btn.Tag = TabManager

                '// Add Event Handler
                AddHandler btn.Clicked, AddressOf Me.RaiseCloseClick

                '// Add Sizing Info
                Dim scrollButtonAreaSize As Size = TabManager.ScrollButtonAreaSize
                Dim requiredSize As Size = TabManager.GetRequiredSize()
                Dim tabAreaSize As Size = TabManager.TabAreaSize

                Dim btnWidth As Integer = 16
                Dim btnHeight As Integer = 16
                Dim btnLeft As Integer
                ' When the tabs need more width than the area has, the button moves further left,
                ' to Right - 55 instead of Right - 22. For example, a right edge at 400 places it
                ' at 345 or at 378.
                If requiredSize.Width > tabAreaSize.Width Then
                    btnLeft = TabHeaderAreaUIElement.RectInsideBorders.Right - 55
                Else
                    btnLeft = TabHeaderAreaUIElement.RectInsideBorders.Right - 22
                End If
                Dim btnTop As Integer = TabHeaderAreaUIElement.RectInsideBorders.Y + 3

                '// Position Btn
                btn.Rect = New Rectangle(btnLeft, btnTop, btnWidth, btnHeight)

                '// Add To ChildElements
                TabHeaderAreaUIElement.ChildElements.Add(btn)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Event CloseClick(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs)
    ''' <summary>
    ''' Re-raises the button's Clicked event, so listeners subscribe once to the filter rather than
    ''' to each new button.
    ''' </summary>
    Public Sub RaiseCloseClick(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs)
        RaiseEvent CloseClick(sender, e)
    End Sub

    ''' <summary>
    ''' Returns the default False, so the control's normal child creation is not replaced and
    ''' AfterCreateChildElements works on its results.
    ''' </summary>
    Public Function BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements

    End Function
End Class
