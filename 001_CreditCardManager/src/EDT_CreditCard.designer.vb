<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EDT_CreditCard
    Inherits ZenteRex.BSC_Edit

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
        Me.ctlHeader = New ZenteRex.CTL_Header
        Me.ctlFooter = New ZenteRex.CTL_Footer
        Me.txtPrimaryKey = New ZenteRex.CTL_PrimaryKey
        Me.txtNickname = New ZenteRex.CTL_Text
        Me.lblNickname = New ZenteRex.CTL_Label
        Me.lblDescription = New ZenteRex.CTL_Label
        Me.CtL_Label1 = New ZenteRex.CTL_Label
        Me.CtL_Label2 = New ZenteRex.CTL_Label
        Me.txtMinimumPayment = New ZenteRex.CTL_CurrencyEdit
        Me.txtBalance = New ZenteRex.CTL_CurrencyEdit
        Me.txtInterestRate = New ZenteRex.CTL_Numeric
        Me.SuspendLayout()
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to add/edit your credit cards."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(318, 60)
        Me.ctlHeader.TabIndex = 0
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 175)
        Me.ctlFooter.MONFooterMode = ZenteRex.CTL_Footer.enuFooterMode.FM_SAVE_CANCEL
        Me.ctlFooter.MONHelpTopic = "Credit Cards"
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(318, 41)
        Me.ctlFooter.TabIndex = 10
        '
        'txtPrimaryKey
        '
        Me.txtPrimaryKey.Location = New System.Drawing.Point(250, 116)
        Me.txtPrimaryKey.MONDatabaseField = "ID"
        Me.txtPrimaryKey.MONDefaultValue = ""
        Me.txtPrimaryKey.MONDirty = False
        Me.txtPrimaryKey.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtPrimaryKey.MONRequired = False
        Me.txtPrimaryKey.Name = "txtPrimaryKey"
        Me.txtPrimaryKey.Size = New System.Drawing.Size(18, 20)
        Me.txtPrimaryKey.TabIndex = 9
        Me.txtPrimaryKey.Visible = False
        '
        'txtNickname
        '
        Me.txtNickname.BackColor = System.Drawing.Color.Orange
        Me.txtNickname.Location = New System.Drawing.Point(131, 65)
        Me.txtNickname.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNickname.MaxLength = 50
        Me.txtNickname.MONDatabaseField = "Nickname"
        Me.txtNickname.MONDefaultValue = ""
        Me.txtNickname.MONDirty = False
        Me.txtNickname.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtNickname.MONRequired = True
        Me.txtNickname.Name = "txtNickname"
        Me.txtNickname.Size = New System.Drawing.Size(168, 20)
        Me.txtNickname.TabIndex = 2
        Me.txtNickname.Tag = ""
        '
        'lblNickname
        '
        Me.lblNickname.Location = New System.Drawing.Point(10, 68)
        Me.lblNickname.MONDatabaseField = ""
        Me.lblNickname.MONDefaultValue = ""
        Me.lblNickname.MONDirty = False
        Me.lblNickname.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblNickname.MONRequired = False
        Me.lblNickname.Name = "lblNickname"
        Me.lblNickname.Size = New System.Drawing.Size(61, 13)
        Me.lblNickname.TabIndex = 1
        Me.lblNickname.Text = "Nickname:"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(10, 92)
        Me.lblDescription.MONDatabaseField = ""
        Me.lblDescription.MONDefaultValue = ""
        Me.lblDescription.MONDirty = False
        Me.lblDescription.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.lblDescription.MONRequired = False
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(80, 13)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Balance:"
        '
        'CtL_Label1
        '
        Me.CtL_Label1.Location = New System.Drawing.Point(10, 116)
        Me.CtL_Label1.MONDatabaseField = ""
        Me.CtL_Label1.MONDefaultValue = ""
        Me.CtL_Label1.MONDirty = False
        Me.CtL_Label1.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.CtL_Label1.MONRequired = False
        Me.CtL_Label1.Name = "CtL_Label1"
        Me.CtL_Label1.Size = New System.Drawing.Size(98, 13)
        Me.CtL_Label1.TabIndex = 5
        Me.CtL_Label1.Text = "Minimum Payment:"
        '
        'CtL_Label2
        '
        Me.CtL_Label2.Location = New System.Drawing.Point(10, 144)
        Me.CtL_Label2.MONDatabaseField = ""
        Me.CtL_Label2.MONDefaultValue = ""
        Me.CtL_Label2.MONDirty = False
        Me.CtL_Label2.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.CtL_Label2.MONRequired = False
        Me.CtL_Label2.Name = "CtL_Label2"
        Me.CtL_Label2.Size = New System.Drawing.Size(80, 13)
        Me.CtL_Label2.TabIndex = 7
        Me.CtL_Label2.Text = "Interest Rate:"
        '
        'txtMinimumPayment
        '
        Me.txtMinimumPayment.BackColor = System.Drawing.Color.Orange
        Me.txtMinimumPayment.Location = New System.Drawing.Point(131, 115)
        Me.txtMinimumPayment.MaxLength = 11
        Me.txtMinimumPayment.MONDatabaseField = "MinimumPayment"
        Me.txtMinimumPayment.MONDecimalCount = 2
        Me.txtMinimumPayment.MONDefaultValue = ""
        Me.txtMinimumPayment.MONDirty = False
        Me.txtMinimumPayment.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtMinimumPayment.MONRequired = True
        Me.txtMinimumPayment.MONWholeNumberCount = 8
        Me.txtMinimumPayment.Name = "txtMinimumPayment"
        Me.txtMinimumPayment.Size = New System.Drawing.Size(100, 20)
        Me.txtMinimumPayment.TabIndex = 6
        '
        'txtBalance
        '
        Me.txtBalance.BackColor = System.Drawing.Color.Orange
        Me.txtBalance.Location = New System.Drawing.Point(131, 90)
        Me.txtBalance.MaxLength = 11
        Me.txtBalance.MONDatabaseField = "Balance"
        Me.txtBalance.MONDecimalCount = 2
        Me.txtBalance.MONDefaultValue = ""
        Me.txtBalance.MONDirty = False
        Me.txtBalance.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtBalance.MONRequired = True
        Me.txtBalance.MONWholeNumberCount = 8
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(100, 20)
        Me.txtBalance.TabIndex = 4
        '
        'txtInterestRate
        '
        Me.txtInterestRate.BackColor = System.Drawing.Color.Orange
        Me.txtInterestRate.Location = New System.Drawing.Point(131, 140)
        Me.txtInterestRate.MaxLength = 7
        Me.txtInterestRate.MONDatabaseField = "InterestRate"
        Me.txtInterestRate.MONDecimalPlaces = 4
        Me.txtInterestRate.MONDefaultValue = "9.25"
        Me.txtInterestRate.MONDirty = False
        Me.txtInterestRate.MONReadWrite = ZenteRex.IDataControl.enuReadWriteType.WT_READWRITE
        Me.txtInterestRate.MONRequired = True
        Me.txtInterestRate.MONTextMode = False
        Me.txtInterestRate.MONWholeDigitPlaces = 2
        Me.txtInterestRate.Name = "txtInterestRate"
        Me.txtInterestRate.Size = New System.Drawing.Size(100, 20)
        Me.txtInterestRate.TabIndex = 8
        '
        'EDT_CreditCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 216)
        Me.Controls.Add(Me.txtInterestRate)
        Me.Controls.Add(Me.txtBalance)
        Me.Controls.Add(Me.txtMinimumPayment)
        Me.Controls.Add(Me.CtL_Label2)
        Me.Controls.Add(Me.CtL_Label1)
        Me.Controls.Add(Me.txtPrimaryKey)
        Me.Controls.Add(Me.txtNickname)
        Me.Controls.Add(Me.lblNickname)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.ctlFooter)
        Me.Controls.Add(Me.ctlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MONTable = "CreditCards"
        Me.Name = "EDT_CreditCard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add/Edit Credit Card"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
    Friend WithEvents ctlFooter As ZenteRex.CTL_Footer
    Friend WithEvents txtPrimaryKey As ZenteRex.CTL_PrimaryKey
    Friend WithEvents txtNickname As ZenteRex.CTL_Text
    Friend WithEvents lblNickname As ZenteRex.CTL_Label
    Friend WithEvents lblDescription As ZenteRex.CTL_Label
    Friend WithEvents CtL_Label1 As ZenteRex.CTL_Label
    Friend WithEvents CtL_Label2 As ZenteRex.CTL_Label
    Friend WithEvents txtMinimumPayment As ZenteRex.CTL_CurrencyEdit
    Friend WithEvents txtBalance As ZenteRex.CTL_CurrencyEdit
    Friend WithEvents txtInterestRate As ZenteRex.CTL_Numeric
End Class
