<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRP_PayoffSchedule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRP_PayoffSchedule))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.optBoth = New ZenteRex.CTL_Option
        Me.cmdReset = New ZenteRex.CTL_Button
        Me.lblPayoffTotal = New ZenteRex.CTL_Label
        Me.CtL_Label3 = New ZenteRex.CTL_Label
        Me.cmdRemove = New ZenteRex.CTL_Button
        Me.cmdMoveDown = New ZenteRex.CTL_Button
        Me.cmdMoveUp = New ZenteRex.CTL_Button
        Me.grdCreditCards = New ZenteRex.CTL_ReadOnlyGrid
        Me.optDetailed = New ZenteRex.CTL_Option
        Me.optSummary = New ZenteRex.CTL_Option
        Me.txtExtraPayment = New ZenteRex.CTL_CurrencyEdit
        Me.CtL_Label2 = New ZenteRex.CTL_Label
        Me.CtL_Label1 = New ZenteRex.CTL_Label
        Me.txtStartDate = New ZenteRex.CTL_DateTimePicker
        Me.ctlHeader = New ZenteRex.CTL_Header
        Me.ctlFooter = New ZenteRex.CTL_Footer
        CType(Me.grdCreditCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optBoth
        '
        Me.optBoth.AutoSize = True
        Me.optBoth.Location = New System.Drawing.Point(210, 175)
        Me.optBoth.MONDatabaseField = ""
        Me.optBoth.MONDefaultValue = ""
        Me.optBoth.MONDirty = False
        Me.optBoth.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.optBoth.MONRequired = False
        Me.optBoth.Name = "optBoth"
        Me.optBoth.Size = New System.Drawing.Size(47, 17)
        Me.optBoth.TabIndex = 14
        Me.optBoth.Text = "Both"
        Me.optBoth.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
        Me.cmdReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReset.Location = New System.Drawing.Point(402, 356)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(100, 30)
        Me.cmdReset.TabIndex = 13
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'lblPayoffTotal
        '
        Me.lblPayoffTotal.Location = New System.Drawing.Point(123, 92)
        Me.lblPayoffTotal.MONDatabaseField = ""
        Me.lblPayoffTotal.MONDefaultValue = ""
        Me.lblPayoffTotal.MONDirty = False
        Me.lblPayoffTotal.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.lblPayoffTotal.MONRequired = False
        Me.lblPayoffTotal.Name = "lblPayoffTotal"
        Me.lblPayoffTotal.Size = New System.Drawing.Size(251, 17)
        Me.lblPayoffTotal.TabIndex = 12
        Me.lblPayoffTotal.Text = "Your minimum payments total:"
        '
        'CtL_Label3
        '
        Me.CtL_Label3.Location = New System.Drawing.Point(12, 199)
        Me.CtL_Label3.MONDatabaseField = ""
        Me.CtL_Label3.MONDefaultValue = ""
        Me.CtL_Label3.MONDirty = False
        Me.CtL_Label3.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.CtL_Label3.MONRequired = False
        Me.CtL_Label3.Name = "CtL_Label3"
        Me.CtL_Label3.Size = New System.Drawing.Size(91, 17)
        Me.CtL_Label3.TabIndex = 11
        Me.CtL_Label3.Text = "Payoff Order"
        '
        'cmdRemove
        '
        Me.cmdRemove.Image = CType(resources.GetObject("cmdRemove.Image"), System.Drawing.Image)
        Me.cmdRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRemove.Location = New System.Drawing.Point(402, 264)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(100, 30)
        Me.cmdRemove.TabIndex = 10
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Image = CType(resources.GetObject("cmdMoveDown.Image"), System.Drawing.Image)
        Me.cmdMoveDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMoveDown.Location = New System.Drawing.Point(402, 309)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(100, 30)
        Me.cmdMoveDown.TabIndex = 9
        Me.cmdMoveDown.Text = "Move Down"
        Me.cmdMoveDown.UseVisualStyleBackColor = True
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Image = CType(resources.GetObject("cmdMoveUp.Image"), System.Drawing.Image)
        Me.cmdMoveUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMoveUp.Location = New System.Drawing.Point(402, 219)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(100, 30)
        Me.cmdMoveUp.TabIndex = 8
        Me.cmdMoveUp.Text = "Move Up"
        Me.cmdMoveUp.UseVisualStyleBackColor = True
        '
        'grdCreditCards
        '
        Me.grdCreditCards.AllowUserToAddRows = False
        Me.grdCreditCards.AllowUserToDeleteRows = False
        Me.grdCreditCards.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.grdCreditCards.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdCreditCards.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdCreditCards.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grdCreditCards.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCreditCards.Location = New System.Drawing.Point(12, 219)
        Me.grdCreditCards.MultiSelect = False
        Me.grdCreditCards.Name = "grdCreditCards"
        Me.grdCreditCards.ReadOnly = True
        Me.grdCreditCards.RowHeadersVisible = False
        Me.grdCreditCards.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCreditCards.Size = New System.Drawing.Size(384, 167)
        Me.grdCreditCards.TabIndex = 5
        '
        'optDetailed
        '
        Me.optDetailed.AutoSize = True
        Me.optDetailed.Location = New System.Drawing.Point(210, 156)
        Me.optDetailed.MONDatabaseField = ""
        Me.optDetailed.MONDefaultValue = ""
        Me.optDetailed.MONDirty = False
        Me.optDetailed.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.optDetailed.MONRequired = False
        Me.optDetailed.Name = "optDetailed"
        Me.optDetailed.Size = New System.Drawing.Size(205, 17)
        Me.optDetailed.TabIndex = 7
        Me.optDetailed.Text = "Detailed Report (Includes Payoff Plan)"
        Me.optDetailed.UseVisualStyleBackColor = True
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.Checked = True
        Me.optSummary.Location = New System.Drawing.Point(210, 138)
        Me.optSummary.MONDatabaseField = ""
        Me.optSummary.MONDefaultValue = ""
        Me.optSummary.MONDirty = False
        Me.optSummary.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.optSummary.MONRequired = False
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(103, 17)
        Me.optSummary.TabIndex = 6
        Me.optSummary.TabStop = True
        Me.optSummary.Text = "Summary Report"
        Me.optSummary.UseVisualStyleBackColor = True
        '
        'txtExtraPayment
        '
        Me.txtExtraPayment.Location = New System.Drawing.Point(210, 112)
        Me.txtExtraPayment.MaxLength = 11
        Me.txtExtraPayment.MONDatabaseField = ""
        Me.txtExtraPayment.MONDecimalCount = 2
        Me.txtExtraPayment.MONDefaultValue = ""
        Me.txtExtraPayment.MONDirty = False
        Me.txtExtraPayment.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.txtExtraPayment.MONRequired = False
        Me.txtExtraPayment.MONWholeNumberCount = 8
        Me.txtExtraPayment.Name = "txtExtraPayment"
        Me.txtExtraPayment.Size = New System.Drawing.Size(100, 20)
        Me.txtExtraPayment.TabIndex = 5
        Me.txtExtraPayment.Text = "0"
        '
        'CtL_Label2
        '
        Me.CtL_Label2.Location = New System.Drawing.Point(123, 115)
        Me.CtL_Label2.MONDatabaseField = ""
        Me.CtL_Label2.MONDefaultValue = ""
        Me.CtL_Label2.MONDirty = False
        Me.CtL_Label2.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.CtL_Label2.MONRequired = False
        Me.CtL_Label2.Name = "CtL_Label2"
        Me.CtL_Label2.Size = New System.Drawing.Size(91, 17)
        Me.CtL_Label2.TabIndex = 4
        Me.CtL_Label2.Text = "Extra Payment:"
        '
        'CtL_Label1
        '
        Me.CtL_Label1.Location = New System.Drawing.Point(123, 70)
        Me.CtL_Label1.MONDatabaseField = ""
        Me.CtL_Label1.MONDefaultValue = ""
        Me.CtL_Label1.MONDirty = False
        Me.CtL_Label1.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.CtL_Label1.MONRequired = False
        Me.CtL_Label1.Name = "CtL_Label1"
        Me.CtL_Label1.Size = New System.Drawing.Size(61, 17)
        Me.CtL_Label1.TabIndex = 3
        Me.CtL_Label1.Text = "Start Date:"
        '
        'txtStartDate
        '
        Me.txtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtStartDate.Location = New System.Drawing.Point(210, 66)
        Me.txtStartDate.MONDatabaseField = ""
        Me.txtStartDate.MONDefaultValue = ""
        Me.txtStartDate.MONDirty = False
        Me.txtStartDate.MONReadWrite = CType(2, ZenteRex.IDataControl.enuReadWriteType)
        Me.txtStartDate.MONRequired = False
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(100, 20)
        Me.txtStartDate.TabIndex = 2
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to calculate when your credit cards can be paid off.  A payoff plan" & _
            " can be generated by selecting the detailed report."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(508, 60)
        Me.ctlHeader.TabIndex = 1
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 392)
        Me.ctlFooter.MONFooterMode = CType(0, ZenteRex.CTL_Footer.enuFooterMode)
        Me.ctlFooter.MONHelpTopic = "Payoff Schedule"
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(508, 41)
        Me.ctlFooter.TabIndex = 0
        '
        'FRP_PayoffSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 433)
        Me.Controls.Add(Me.optBoth)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.lblPayoffTotal)
        Me.Controls.Add(Me.CtL_Label3)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdMoveDown)
        Me.Controls.Add(Me.cmdMoveUp)
        Me.Controls.Add(Me.grdCreditCards)
        Me.Controls.Add(Me.optDetailed)
        Me.Controls.Add(Me.optSummary)
        Me.Controls.Add(Me.txtExtraPayment)
        Me.Controls.Add(Me.CtL_Label2)
        Me.Controls.Add(Me.CtL_Label1)
        Me.Controls.Add(Me.txtStartDate)
        Me.Controls.Add(Me.ctlHeader)
        Me.Controls.Add(Me.ctlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRP_PayoffSchedule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payoff Schedule"
        CType(Me.grdCreditCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctlFooter As ZenteRex.CTL_Footer
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
    Friend WithEvents txtStartDate As ZenteRex.CTL_DateTimePicker
    Friend WithEvents CtL_Label1 As ZenteRex.CTL_Label
    Friend WithEvents CtL_Label2 As ZenteRex.CTL_Label
    Friend WithEvents txtExtraPayment As ZenteRex.CTL_CurrencyEdit
    Friend WithEvents optSummary As ZenteRex.CTL_Option
    Friend WithEvents optDetailed As ZenteRex.CTL_Option
    Friend WithEvents grdCreditCards As ZenteRex.CTL_ReadOnlyGrid
    Friend WithEvents cmdMoveUp As ZenteRex.CTL_Button
    Friend WithEvents cmdMoveDown As ZenteRex.CTL_Button
    Friend WithEvents cmdRemove As ZenteRex.CTL_Button
    Friend WithEvents CtL_Label3 As ZenteRex.CTL_Label
    Friend WithEvents lblPayoffTotal As ZenteRex.CTL_Label
    Friend WithEvents cmdReset As ZenteRex.CTL_Button
    Friend WithEvents optBoth As ZenteRex.CTL_Option
End Class
