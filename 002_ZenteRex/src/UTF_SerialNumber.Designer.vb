<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_SerialNumber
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
        Me.txtSerial = New ZenteRex.CTL_Text
        Me.lblSerial = New ZenteRex.CTL_Label
        Me.ctlFooter = New ZenteRex.CTL_Footer
        Me.ctlHeader = New ZenteRex.CTL_Header
        Me.SuspendLayout()
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(105, 74)
        Me.txtSerial.MONDatabaseField = ""
        Me.txtSerial.MONDefaultValue = ""
        Me.txtSerial.MONDirty = True
        Me.txtSerial.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtSerial.MONRequired = False
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(150, 20)
        Me.txtSerial.TabIndex = 3
        '
        'lblSerial
        '
        Me.lblSerial.Location = New System.Drawing.Point(12, 77)
        Me.lblSerial.MONDatabaseField = ""
        Me.lblSerial.MONDefaultValue = ""
        Me.lblSerial.MONDirty = False
        Me.lblSerial.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblSerial.MONRequired = False
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(87, 17)
        Me.lblSerial.TabIndex = 2
        Me.lblSerial.Text = "Serial Number:"
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 107)
        Me.ctlFooter.MONFooterMode = ZenteRex.CTL_Footer.enuFooterMode.FM_OK_CANCEL
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(271, 41)
        Me.ctlFooter.TabIndex = 1
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to enter a serial number given when this product was purchased.  "
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(271, 60)
        Me.ctlHeader.TabIndex = 0
        '
        'UTF_SerialNumber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 148)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.ctlFooter)
        Me.Controls.Add(Me.ctlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UTF_SerialNumber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serial Number"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
    Friend WithEvents ctlFooter As ZenteRex.CTL_Footer
    Friend WithEvents lblSerial As ZenteRex.CTL_Label
    Friend WithEvents txtSerial As ZenteRex.CTL_Text
End Class
