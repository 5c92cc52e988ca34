<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_WebBrowser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UTF_WebBrowser))
        Me.wwwMain = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'wwwMain
        '
        Me.wwwMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wwwMain.Location = New System.Drawing.Point(0, 0)
        Me.wwwMain.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wwwMain.Name = "wwwMain"
        Me.wwwMain.Size = New System.Drawing.Size(727, 458)
        Me.wwwMain.TabIndex = 0
        '
        'UTF_WebBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 458)
        Me.Controls.Add(Me.wwwMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "UTF_WebBrowser"
        Me.Text = "Web Browser"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wwwMain As System.Windows.Forms.WebBrowser
End Class
