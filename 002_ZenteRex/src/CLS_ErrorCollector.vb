''' <summary>
''' Gathers validation messages in the public MONErrors list, each paired with the control that
''' raised it, and MONErrorCount reports how many there are. The three Add methods differ only in
''' the message: a fixed required text, a fixed uniqueness text, or the caller's own. The control is
''' stored as IDataControl, so it must implement that interface or the assignment fails at run time.
''' MONShowErrors opens UTF_ErrorViewer over this collector, focuses the control it returns after
''' OK, and then disposes the dialog.
''' </summary>
Public Class CLS_ErrorCollector
    Structure stuError
        Dim Message As String
        Dim ctl As IDataControl
    End Structure


    Public MONErrors As New List(Of stuError)
    Private m_intErrorCount As Integer = 0

    Public Sub MonAddRequiredValidationError(ByRef p_ctl As Control)
        Dim l_Error As stuError

        l_Error.Message = "This field is required."
        l_Error.ctl = p_ctl

        MONErrors.Add(l_Error)
    End Sub

    Public Sub MONAddValidationError(ByVal p_strError As String, ByRef p_ctl As Control)
        Dim l_Error As stuError

        l_Error.Message = p_strError
        l_Error.ctl = p_ctl

        MONErrors.Add(l_Error)
    End Sub

    Public Sub MonAddUniquenessError(ByRef p_ctl As Control)
        Dim l_Error As stuError

        l_Error.Message = "This field must be a unique entry.  It was found in the database."
        l_Error.ctl = p_ctl

        MONErrors.Add(l_Error)
    End Sub

    Public ReadOnly Property MONErrorCount() As Integer
        Get
            Return MONErrors.Count
        End Get
    End Property

    Public Sub MONShowErrors()
        Dim l_frmErrors As New UTF_ErrorViewer(Me)

        If l_frmErrors.ShowDialog() = DialogResult.OK Then
            If Not IsNothing(l_frmErrors.m_ctl) Then
                Dim l_Ctl As Control = l_frmErrors.m_ctl

                l_Ctl.Focus()
            End If
        End If
        l_frmErrors.Dispose()
    End Sub
End Class
