Public NotInheritable Class UTF_About

    Private Sub UTF_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTitle As String
        ' Initialize all of the text displayed on the About Box.

        'Title label.
        If My.Application.Info.Title <> "" Then
            strTitle = My.Application.Info.Title
        Else
            ' When the assembly has no Title set, the caption falls back to the assembly name with
            ' anything after its last dot removed, so a name like Tools.Report yields the caption
            ' About Tools.
            strTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", strTitle)

        'Setup Product data.
        Me.lblProduct.Text = "Product:  " & My.Application.Info.ProductName
        'Version information.
        Me.lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        'Copyright information.
        Me.lblCopyright.Text = My.Application.Info.Copyright

        'Setup Company data.
        Me.lblCompany.Text = "Company: " & " Northwind Tools, A division of Example Holdings Inc."

        Me.ctlHeader.MONSetImage(My.Resources.Information)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub ctlFooter_MONClose() Handles ctlFooter.MONClose
        Me.Close()
    End Sub
End Class
