<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UTF_Activate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UTF_Activate))
        Me.lblTrialInfo = New CTL_Label
        Me.cmdEnterKey = New CTL_Button
        Me.cmdExit = New CTL_Button
        Me.cmdActivate = New CTL_Button
        Me.cmdKeepUsing = New CTL_Button
        Me.ctlHeader = New CTL_Header
        Me.SuspendLayout()
        '
        'lblTrialInfo
        '
        Me.lblTrialInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrialInfo.Location = New System.Drawing.Point(12, 126)
        Me.lblTrialInfo.MONDatabaseField = ""
        Me.lblTrialInfo.MONDefaultValue = ""
        Me.lblTrialInfo.MONDirty = False
        Me.lblTrialInfo.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblTrialInfo.MONRequired = False
        Me.lblTrialInfo.Name = "lblTrialInfo"
        Me.lblTrialInfo.Size = New System.Drawing.Size(284, 180)
        Me.lblTrialInfo.TabIndex = 12
        Me.lblTrialInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdEnterKey
        '
        Me.cmdEnterKey.Image = CType(resources.GetObject("cmdEnterKey.Image"), System.Drawing.Image)
        Me.cmdEnterKey.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnterKey.Location = New System.Drawing.Point(326, 77)
        Me.cmdEnterKey.Name = "cmdEnterKey"
        Me.cmdEnterKey.Size = New System.Drawing.Size(171, 30)
        Me.cmdEnterKey.TabIndex = 11
        Me.cmdEnterKey.Text = "&Enter Activation Number"
        Me.cmdEnterKey.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExit.Location = New System.Drawing.Point(326, 276)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(171, 30)
        Me.cmdExit.TabIndex = 10
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdActivate
        '
        Me.cmdActivate.Image = CType(resources.GetObject("cmdActivate.Image"), System.Drawing.Image)
        Me.cmdActivate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdActivate.Location = New System.Drawing.Point(326, 113)
        Me.cmdActivate.Name = "cmdActivate"
        Me.cmdActivate.Size = New System.Drawing.Size(171, 30)
        Me.cmdActivate.TabIndex = 9
        Me.cmdActivate.Text = "&Activate Over Internet"
        Me.cmdActivate.UseVisualStyleBackColor = True
        '
        'cmdKeepUsing
        '
        Me.cmdKeepUsing.Image = CType(resources.GetObject("cmdKeepUsing.Image"), System.Drawing.Image)
        Me.cmdKeepUsing.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdKeepUsing.Location = New System.Drawing.Point(326, 149)
        Me.cmdKeepUsing.Name = "cmdKeepUsing"
        Me.cmdKeepUsing.Size = New System.Drawing.Size(171, 30)
        Me.cmdKeepUsing.TabIndex = 8
        Me.cmdKeepUsing.Text = "&Keep Using"
        Me.cmdKeepUsing.UseVisualStyleBackColor = True
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to keep testing the software, enter a serial number, purchase a se" & _
            "rial number, or exit the application."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(509, 60)
        Me.ctlHeader.TabIndex = 7
        '
        'UTF_Activate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 317)
        Me.Controls.Add(Me.lblTrialInfo)
        Me.Controls.Add(Me.cmdEnterKey)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdActivate)
        Me.Controls.Add(Me.cmdKeepUsing)
        Me.Controls.Add(Me.ctlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UTF_Activate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activate Product"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTrialInfo As CTL_Label
    Friend WithEvents cmdEnterKey As CTL_Button
    Friend WithEvents cmdExit As CTL_Button
    Friend WithEvents cmdActivate As CTL_Button
    Friend WithEvents cmdKeepUsing As CTL_Button
    Friend WithEvents ctlHeader As CTL_Header

End Class
