Imports System.Windows.Forms

Public Class UTL_Form

    ''' <summary>
    ''' Walks up at most four parent levels from ctl and returns the first one that is a BSC_Edit.
    ''' It returns Nothing when a level is missing or when no BSC_Edit is found within four levels.
    ''' For example, a textbox inside two nested panels on a BSC_Edit is found at the third level.
    ''' </summary>
    Public Function GetBaseEditForm(ByRef ctl As Control) As BSC_Edit

        '// NOTE: Some controls are buried within more than one panel 

        If TypeOf ctl.Parent Is BSC_Edit Then
            ' The Control is narrowed to BSC_Edit on return, which the TypeOf test has just
            ' confirmed.
            Return ctl.Parent
        End If

        If IsNothing(ctl.Parent.Parent) Then
            Return Nothing
        Else
            If TypeOf ctl.Parent.Parent Is BSC_Edit Then
                Return ctl.Parent.Parent
            End If
        End If

        If IsNothing(ctl.Parent.Parent.Parent) Then
            Return Nothing
        Else
            If TypeOf ctl.Parent.Parent.Parent Is BSC_Edit Then
                Return ctl.Parent.Parent.Parent
            End If
        End If


        If IsNothing(ctl.Parent.Parent.Parent.Parent) Then
            Return Nothing
        Else
            If TypeOf ctl.Parent.Parent.Parent.Parent Is BSC_Edit Then
                Return ctl.Parent.Parent.Parent.Parent
            End If
        End If

        Return Nothing

    End Function

End Class
