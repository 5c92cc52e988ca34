''' <summary>
''' Edits one row of Contacts, with one of each bound control. The group is looked up in Groups.
''' </summary>
Public Class EDT_Contact
    Private Sub EDT_Contact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlHeader.MONSetImage(ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Edit))

        txtName.Focus()
    End Sub

    Private Sub ctlFooter_MONCancel() Handles ctlFooter.MONCancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ctlFooter_MONSave() Handles ctlFooter.MONSave
        ' MonValidate adds to MONErrors without clearing it, so every save starts a new collector.
        MONErrors = New ZenteRex.CLS_ErrorCollector
        If Not MonValidate() Then
            MONErrors.MONShowErrors()
            Return
        End If

        If MONSave() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
