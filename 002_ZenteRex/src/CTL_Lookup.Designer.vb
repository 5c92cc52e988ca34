<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTL_Lookup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CTL_Lookup))
        Me.cmdClear = New ZenteRex.CTL_Button()
        Me.cmdSearch = New ZenteRex.CTL_Button()
        Me.txtMain = New ZenteRex.CTL_Text()
        Me.SuspendLayout()
        '
        'cmdClear
        '
        Me.cmdClear.Image = CType(resources.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClear.Location = New System.Drawing.Point(175, -1)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(24, 23)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdSearch
        '
        Me.cmdSearch.Image = CType(resources.GetObject("cmdSearch.Image"), System.Drawing.Image)
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearch.Location = New System.Drawing.Point(149, -1)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(24, 23)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtMain
        '
        Me.txtMain.BackColor = System.Drawing.Color.White
        Me.txtMain.ForeColor = System.Drawing.Color.Black
        Me.txtMain.Location = New System.Drawing.Point(0, 1)
        Me.txtMain.MONDatabaseField = ""
        Me.txtMain.MONDefaultValue = ""
        Me.txtMain.MONDirty = False
        Me.txtMain.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtMain.MONRequired = False
        Me.txtMain.Name = "txtMain"
        Me.txtMain.ReadOnly = True
        Me.txtMain.Size = New System.Drawing.Size(143, 20)
        Me.txtMain.TabIndex = 0
        '
        'CTL_Lookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtMain)
        Me.Name = "CTL_Lookup"
        Me.Size = New System.Drawing.Size(202, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMain As ZenteRex.CTL_Text
    Friend WithEvents cmdSearch As ZenteRex.CTL_Button
    Friend WithEvents cmdClear As ZenteRex.CTL_Button

End Class
