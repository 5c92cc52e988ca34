<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_About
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
        Me.lblCopyright = New CTL_Label
        Me.lblCompany = New CTL_Label
        Me.lblVersion = New CTL_Label
        Me.lblProduct = New CTL_Label
        Me.ctlHeader = New CTL_Header
        Me.ctlFooter = New CTL_Footer
        Me.picObtania = New CTL_PictureBox
        CType(Me.picObtania, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(12, 156)
        Me.lblCopyright.MONDatabaseField = ""
        Me.lblCopyright.MONDefaultValue = ""
        Me.lblCopyright.MONDirty = False
        Me.lblCopyright.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblCopyright.MONRequired = False
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(333, 20)
        Me.lblCopyright.TabIndex = 9
        Me.lblCopyright.Text = "CtL_Label1"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 125)
        Me.lblCompany.MONDatabaseField = ""
        Me.lblCompany.MONDefaultValue = ""
        Me.lblCompany.MONDirty = False
        Me.lblCompany.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblCompany.MONRequired = False
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(333, 20)
        Me.lblCompany.TabIndex = 8
        Me.lblCompany.Text = "CtL_Label1"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(12, 96)
        Me.lblVersion.MONDatabaseField = ""
        Me.lblVersion.MONDefaultValue = ""
        Me.lblVersion.MONDirty = False
        Me.lblVersion.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblVersion.MONRequired = False
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(333, 20)
        Me.lblVersion.TabIndex = 7
        Me.lblVersion.Text = "CtL_Label1"
        '
        'lblProduct
        '
        Me.lblProduct.Location = New System.Drawing.Point(12, 67)
        Me.lblProduct.MONDatabaseField = ""
        Me.lblProduct.MONDefaultValue = ""
        Me.lblProduct.MONDirty = False
        Me.lblProduct.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblProduct.MONRequired = False
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(333, 20)
        Me.lblProduct.TabIndex = 6
        Me.lblProduct.Text = "CtL_Label1"
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "This form contains information about the application you are using."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(414, 60)
        Me.ctlHeader.TabIndex = 5
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 262)
        Me.ctlFooter.MONFooterMode = CTL_Footer.enuFooterMode.FM_CLOSE
        Me.ctlFooter.MONHelpTopic = ""
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(414, 41)
        Me.ctlFooter.TabIndex = 4
        '
        'picObtania
        '
        Me.picObtania.Image = My.Resources.Resources.FenviVia
        Me.picObtania.Location = New System.Drawing.Point(156, 179)
        Me.picObtania.Name = "picObtania"
        Me.picObtania.Size = New System.Drawing.Size(246, 76)
        Me.picObtania.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picObtania.TabIndex = 1
        Me.picObtania.TabStop = False
        '
        'UTF_About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 303)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.ctlHeader)
        Me.Controls.Add(Me.ctlFooter)
        Me.Controls.Add(Me.picObtania)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UTF_About"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        CType(Me.picObtania, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picObtania As CTL_PictureBox
    Friend WithEvents ctlFooter As CTL_Footer
    Friend WithEvents ctlHeader As CTL_Header
    Friend WithEvents lblProduct As CTL_Label
    Friend WithEvents lblVersion As CTL_Label
    Friend WithEvents lblCompany As CTL_Label
    Friend WithEvents lblCopyright As CTL_Label

End Class
