<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTL_Header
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
        Me.linMain = New ZenteRex.CTL_3DLine()
        Me.lblHeader = New ZenteRex.CTL_Label()
        Me.picMain = New ZenteRex.CTL_PictureBox()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'linMain
        '
        Me.linMain.DarkColor = System.Drawing.SystemColors.ControlDark
        Me.linMain.LightColor = System.Drawing.SystemColors.ControlLight
        Me.linMain.Location = New System.Drawing.Point(3, 57)
        Me.linMain.Name = "linMain"
        Me.linMain.Size = New System.Drawing.Size(533, 2)
        Me.linMain.TabIndex = 1
        Me.linMain.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(38, 0)
        Me.lblHeader.MONDatabaseField = ""
        Me.lblHeader.MONDefaultValue = ""
        Me.lblHeader.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(461, 54)
        Me.lblHeader.TabIndex = 0
        '
        'picMain
        '
        Me.picMain.Location = New System.Drawing.Point(3, 13)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(32, 32)
        Me.picMain.TabIndex = 2
        Me.picMain.TabStop = False
        '
        'CTL_Header
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.picMain)
        Me.Controls.Add(Me.linMain)
        Me.Controls.Add(Me.lblHeader)
        Me.Name = "CTL_Header"
        Me.Size = New System.Drawing.Size(533, 60)
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeader As ZenteRex.CTL_Label
    Friend WithEvents linMain As ZenteRex.CTL_3DLine
    Friend WithEvents picMain As ZenteRex.CTL_PictureBox

End Class
