<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTL_Date
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.dtpMain = New ZenteRex.CTL_DateTimePicker
        Me.txtDate = New ZenteRex.CTL_Text
        Me.SuspendLayout()
        '
        'dtpMain
        '
        Me.dtpMain.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMain.Location = New System.Drawing.Point(70, 0)
        Me.dtpMain.MONDatabaseField = ""
        Me.dtpMain.MONDefaultValue = ""
        Me.dtpMain.MONDirty = False
        Me.dtpMain.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.dtpMain.MONRequired = False
        Me.dtpMain.Name = "dtpMain"
        Me.dtpMain.Size = New System.Drawing.Size(21, 20)
        Me.dtpMain.TabIndex = 2
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(0, 0)
        Me.txtDate.MaxLength = 10
        Me.txtDate.MONDatabaseField = ""
        Me.txtDate.MONDefaultValue = ""
        Me.txtDate.MONDirty = True
        Me.txtDate.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtDate.MONRequired = False
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(69, 20)
        Me.txtDate.TabIndex = 3
        '
        'CTL_Date
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.dtpMain)
        Me.Name = "CTL_Date"
        Me.Size = New System.Drawing.Size(94, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpMain As ZenteRex.CTL_DateTimePicker
    Friend WithEvents txtDate As ZenteRex.CTL_Text

End Class
