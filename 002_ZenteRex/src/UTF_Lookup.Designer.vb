<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_Lookup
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
        Me.grdMain = New ZenteRex.CTL_ReadOnlyGrid
        Me.ctlFooter = New ZenteRex.CTL_Footer
        Me.ctlHeader = New ZenteRex.CTL_Header
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMain
        '
        Me.grdMain.AllowUserToAddRows = False
        Me.grdMain.AllowUserToDeleteRows = False
        Me.grdMain.AllowUserToOrderColumns = True
        Me.grdMain.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdMain.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grdMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMain.Location = New System.Drawing.Point(12, 66)
        Me.grdMain.MultiSelect = False
        Me.grdMain.Name = "grdMain"
        Me.grdMain.ReadOnly = True
        Me.grdMain.RowHeadersVisible = False
        Me.grdMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMain.Size = New System.Drawing.Size(595, 359)
        Me.grdMain.TabIndex = 5
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 431)
        Me.ctlFooter.MONFooterMode = ZenteRex.CTL_Footer.enuFooterMode.FM_OK_CANCEL
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(625, 41)
        Me.ctlFooter.TabIndex = 6
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Select an item from the list below by double clicking the item or pressing OK."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(625, 60)
        Me.ctlHeader.TabIndex = 7
        '
        'UTF_Lookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 472)
        Me.Controls.Add(Me.ctlHeader)
        Me.Controls.Add(Me.ctlFooter)
        Me.Controls.Add(Me.grdMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UTF_Lookup"
        Me.ShowInTaskbar = False
        Me.Text = "Lookup"
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdMain As ZenteRex.CTL_ReadOnlyGrid
    Friend WithEvents ctlFooter As ZenteRex.CTL_Footer
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
End Class
