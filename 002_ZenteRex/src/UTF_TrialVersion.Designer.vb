<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_TrialVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UTF_TrialVersion))
        Me.lblTrialInfo = New ZenteRex.CTL_Label
        Me.cmdSerial = New ZenteRex.CTL_Button
        Me.cmdExit = New ZenteRex.CTL_Button
        Me.cmdBuyNow = New ZenteRex.CTL_Button
        Me.cmdKeepTesting = New ZenteRex.CTL_Button
        Me.ctlHeader = New ZenteRex.CTL_Header
        Me.SuspendLayout()
        '
        'lblTrialInfo
        '
        Me.lblTrialInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrialInfo.Location = New System.Drawing.Point(12, 115)
        Me.lblTrialInfo.MONDatabaseField = ""
        Me.lblTrialInfo.MONDefaultValue = ""
        Me.lblTrialInfo.MONDirty = False
        Me.lblTrialInfo.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblTrialInfo.MONRequired = False
        Me.lblTrialInfo.Name = "lblTrialInfo"
        Me.lblTrialInfo.Size = New System.Drawing.Size(324, 180)
        Me.lblTrialInfo.TabIndex = 6
        Me.lblTrialInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdSerial
        '
        Me.cmdSerial.Image = CType(resources.GetObject("cmdSerial.Image"), System.Drawing.Image)
        Me.cmdSerial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSerial.Location = New System.Drawing.Point(342, 66)
        Me.cmdSerial.Name = "cmdSerial"
        Me.cmdSerial.Size = New System.Drawing.Size(149, 30)
        Me.cmdSerial.TabIndex = 4
        Me.cmdSerial.Text = "&Enter Serial Number"
        Me.cmdSerial.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExit.Location = New System.Drawing.Point(342, 265)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(149, 30)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdBuyNow
        '
        Me.cmdBuyNow.Image = CType(resources.GetObject("cmdBuyNow.Image"), System.Drawing.Image)
        Me.cmdBuyNow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBuyNow.Location = New System.Drawing.Point(342, 102)
        Me.cmdBuyNow.Name = "cmdBuyNow"
        Me.cmdBuyNow.Size = New System.Drawing.Size(149, 30)
        Me.cmdBuyNow.TabIndex = 2
        Me.cmdBuyNow.Text = "&Buy Now"
        Me.cmdBuyNow.UseVisualStyleBackColor = True
        '
        'cmdKeepTesting
        '
        Me.cmdKeepTesting.Image = CType(resources.GetObject("cmdKeepTesting.Image"), System.Drawing.Image)
        Me.cmdKeepTesting.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdKeepTesting.Location = New System.Drawing.Point(342, 138)
        Me.cmdKeepTesting.Name = "cmdKeepTesting"
        Me.cmdKeepTesting.Size = New System.Drawing.Size(149, 30)
        Me.cmdKeepTesting.TabIndex = 1
        Me.cmdKeepTesting.Text = "&Keep Testing"
        Me.cmdKeepTesting.UseVisualStyleBackColor = True
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to keep testing the software, enter a serial number, purchase a ser" & _
            "ial number, or exit the application."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(503, 60)
        Me.ctlHeader.TabIndex = 0
        '
        'UTF_TrialVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 307)
        Me.Controls.Add(Me.lblTrialInfo)
        Me.Controls.Add(Me.cmdSerial)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdBuyNow)
        Me.Controls.Add(Me.cmdKeepTesting)
        Me.Controls.Add(Me.ctlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UTF_TrialVersion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trial Version"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
    Friend WithEvents cmdKeepTesting As ZenteRex.CTL_Button
    Friend WithEvents cmdBuyNow As ZenteRex.CTL_Button
    Friend WithEvents cmdExit As ZenteRex.CTL_Button
    Friend WithEvents cmdSerial As ZenteRex.CTL_Button
    Friend WithEvents lblTrialInfo As ZenteRex.CTL_Label
End Class
