Partial Class BSC_Edit
    Inherits ZenteRex.BSC_Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'BSC_Edit
        '
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Name = "BSC_Edit"
        Me.ResumeLayout(False)

    End Sub
End Class
