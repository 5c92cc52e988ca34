Partial Class FRM_MainEx
    Inherits ZenteRex.BSC_MainForm

    Private Sub InitializeComponent()
        CType(Me.tbcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcMain
        '
        Me.tbcMain.BackColor = System.Drawing.Color.White
        Me.tbcMain.Size = New System.Drawing.Size(390, 413)
        '
        'FRM_MainEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(652, 446)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "FRM_MainEx"
        Me.Text = "Microsoft® Visual Studio® 2005"
        CType(Me.tbcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
