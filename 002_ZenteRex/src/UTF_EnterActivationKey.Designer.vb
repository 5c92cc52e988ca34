<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_EnterActivationKey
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
        Me.txtHardwareKey = New ZenteRex.CTL_Label
        Me.txtSerialNumber = New ZenteRex.CTL_Label
        Me.txtActivationKey = New ZenteRex.CTL_Text
        Me.CtL_Label2 = New ZenteRex.CTL_Label
        Me.CtL_Label1 = New ZenteRex.CTL_Label
        Me.lblSerial = New ZenteRex.CTL_Label
        Me.ctlFooter = New ZenteRex.CTL_Footer
        Me.ctlHeader = New ZenteRex.CTL_Header
        Me.SuspendLayout()
        '
        'txtHardwareKey
        '
        Me.txtHardwareKey.Location = New System.Drawing.Point(105, 103)
        Me.txtHardwareKey.MONDatabaseField = ""
        Me.txtHardwareKey.MONDefaultValue = ""
        Me.txtHardwareKey.MONDirty = False
        Me.txtHardwareKey.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtHardwareKey.MONRequired = False
        Me.txtHardwareKey.Name = "txtHardwareKey"
        Me.txtHardwareKey.Size = New System.Drawing.Size(159, 17)
        Me.txtHardwareKey.TabIndex = 13
        Me.txtHardwareKey.Text = "<>"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Location = New System.Drawing.Point(105, 77)
        Me.txtSerialNumber.MONDatabaseField = ""
        Me.txtSerialNumber.MONDefaultValue = ""
        Me.txtSerialNumber.MONDirty = False
        Me.txtSerialNumber.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtSerialNumber.MONRequired = False
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(159, 17)
        Me.txtSerialNumber.TabIndex = 12
        Me.txtSerialNumber.Text = "<>"
        '
        'txtActivationKey
        '
        Me.txtActivationKey.Location = New System.Drawing.Point(105, 126)
        Me.txtActivationKey.MONDatabaseField = ""
        Me.txtActivationKey.MONDefaultValue = ""
        Me.txtActivationKey.MONDirty = True
        Me.txtActivationKey.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtActivationKey.MONRequired = False
        Me.txtActivationKey.Name = "txtActivationKey"
        Me.txtActivationKey.Size = New System.Drawing.Size(150, 20)
        Me.txtActivationKey.TabIndex = 11
        '
        'CtL_Label2
        '
        Me.CtL_Label2.Location = New System.Drawing.Point(12, 129)
        Me.CtL_Label2.MONDatabaseField = ""
        Me.CtL_Label2.MONDefaultValue = ""
        Me.CtL_Label2.MONDirty = False
        Me.CtL_Label2.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.CtL_Label2.MONRequired = False
        Me.CtL_Label2.Name = "CtL_Label2"
        Me.CtL_Label2.Size = New System.Drawing.Size(87, 17)
        Me.CtL_Label2.TabIndex = 10
        Me.CtL_Label2.Text = "Activation Key:"
        '
        'CtL_Label1
        '
        Me.CtL_Label1.Location = New System.Drawing.Point(12, 103)
        Me.CtL_Label1.MONDatabaseField = ""
        Me.CtL_Label1.MONDefaultValue = ""
        Me.CtL_Label1.MONDirty = False
        Me.CtL_Label1.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.CtL_Label1.MONRequired = False
        Me.CtL_Label1.Name = "CtL_Label1"
        Me.CtL_Label1.Size = New System.Drawing.Size(87, 17)
        Me.CtL_Label1.TabIndex = 8
        Me.CtL_Label1.Text = "Hardware Key:"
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
        Me.lblSerial.TabIndex = 6
        Me.lblSerial.Text = "Serial Number:"
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 158)
        Me.ctlFooter.MONFooterMode = ZenteRex.CTL_Footer.enuFooterMode.FM_OK_CANCEL
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(276, 41)
        Me.ctlFooter.TabIndex = 5
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to enter a serial number given when this product was purchased.  "
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(276, 60)
        Me.ctlHeader.TabIndex = 4
        '
        'UTF_EnterActivationKey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 199)
        Me.Controls.Add(Me.txtHardwareKey)
        Me.Controls.Add(Me.txtSerialNumber)
        Me.Controls.Add(Me.txtActivationKey)
        Me.Controls.Add(Me.CtL_Label2)
        Me.Controls.Add(Me.CtL_Label1)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.ctlFooter)
        Me.Controls.Add(Me.ctlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UTF_EnterActivationKey"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Activation Key"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSerial As ZenteRex.CTL_Label
    Friend WithEvents ctlFooter As ZenteRex.CTL_Footer
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
    Friend WithEvents CtL_Label1 As ZenteRex.CTL_Label
    Friend WithEvents txtActivationKey As ZenteRex.CTL_Text
    Friend WithEvents CtL_Label2 As ZenteRex.CTL_Label
    Friend WithEvents txtHardwareKey As ZenteRex.CTL_Label
    Friend WithEvents txtSerialNumber As ZenteRex.CTL_Label
End Class
