<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_ErrorViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UTF_ErrorViewer))
        Me.cmdPrevious = New ZenteRex.CTL_Button
        Me.cmdNext = New ZenteRex.CTL_Button
        Me.cmdFocus = New ZenteRex.CTL_Button
        Me.cmdClose = New ZenteRex.CTL_Button
        Me.lblError = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Image = CType(resources.GetObject("cmdPrevious.Image"), System.Drawing.Image)
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(12, 224)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(100, 30)
        Me.cmdPrevious.TabIndex = 0
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.Location = New System.Drawing.Point(118, 224)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(100, 30)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdFocus
        '
        Me.cmdFocus.Image = CType(resources.GetObject("cmdFocus.Image"), System.Drawing.Image)
        Me.cmdFocus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFocus.Location = New System.Drawing.Point(224, 224)
        Me.cmdFocus.Name = "cmdFocus"
        Me.cmdFocus.Size = New System.Drawing.Size(100, 30)
        Me.cmdFocus.TabIndex = 2
        Me.cmdFocus.Text = "&Goto Control"
        Me.cmdFocus.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(330, 224)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 30)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblError
        '
        Me.lblError.Location = New System.Drawing.Point(12, 12)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(412, 200)
        Me.lblError.TabIndex = 4
        '
        'UTF_ErrorViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 266)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdFocus)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Name = "UTF_ErrorViewer"
        Me.Text = "UTF_ErrorViewer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdPrevious As ZenteRex.CTL_Button
    Friend WithEvents cmdNext As ZenteRex.CTL_Button
    Friend WithEvents cmdFocus As ZenteRex.CTL_Button
    Friend WithEvents cmdClose As ZenteRex.CTL_Button
    Friend WithEvents lblError As System.Windows.Forms.Label
End Class
