<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EDT_Contact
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlHeader = New ZenteRex.CTL_Header
        Me.ctlFooter = New ZenteRex.CTL_Footer
        Me.txtPrimaryKey = New ZenteRex.CTL_PrimaryKey
        Me.txtName = New ZenteRex.CTL_Text
        Me.chkActive = New ZenteRex.CTL_CheckBox
        Me.optKind = New ZenteRex.CTL_Option
        Me.cboTitle = New ZenteRex.CTL_ComboBox
        Me.txtPhone = New ZenteRex.CTL_MaskedText
        Me.dtpBirthday = New ZenteRex.CTL_DateTimePicker
        Me.dteNextCall = New ZenteRex.CTL_Date
        Me.lkpGroup = New ZenteRex.CTL_Lookup
        Me.txtNotes = New ZenteRex.CTL_RichEdit
        Me.lblName = New ZenteRex.CTL_Label
        Me.lblTitle = New ZenteRex.CTL_Label
        Me.lblPhone = New ZenteRex.CTL_Label
        Me.lblBirthday = New ZenteRex.CTL_Label
        Me.lblNextCall = New ZenteRex.CTL_Label
        Me.lblGroup = New ZenteRex.CTL_Label
        Me.lblNotes = New ZenteRex.CTL_Label
        Me.SuspendLayout()
        '
        'ctlHeader
        '
        Me.ctlHeader.BackColor = System.Drawing.Color.White
        Me.ctlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ctlHeader.MONCaption = "Use this form to add/edit a contact."
        Me.ctlHeader.Name = "ctlHeader"
        Me.ctlHeader.Size = New System.Drawing.Size(360, 60)
        '
        'ctlFooter
        '
        Me.ctlFooter.BackColor = System.Drawing.Color.White
        Me.ctlFooter.Location = New System.Drawing.Point(0, 319)
        Me.ctlFooter.MONFooterMode = ZenteRex.CTL_Footer.enuFooterMode.FM_SAVE_CANCEL
        Me.ctlFooter.Name = "ctlFooter"
        Me.ctlFooter.Size = New System.Drawing.Size(360, 41)
        '
        'txtPrimaryKey
        '
        Me.txtPrimaryKey.Location = New System.Drawing.Point(330, 70)
        Me.txtPrimaryKey.MONDatabaseField = "ID"
        Me.txtPrimaryKey.Name = "txtPrimaryKey"
        Me.txtPrimaryKey.Size = New System.Drawing.Size(18, 20)
        Me.txtPrimaryKey.Visible = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(110, 67)
        Me.txtName.MaxLength = 50
        Me.txtName.MONDatabaseField = "Name"
        Me.txtName.MONRequired = True
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(230, 20)
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(110, 93)
        Me.chkActive.MONDatabaseField = "Active"
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(100, 20)
        Me.chkActive.Text = "Active"
        '
        'optKind
        '
        ' An option saves and loads its caption, not whether it is checked.
        Me.optKind.Location = New System.Drawing.Point(220, 93)
        Me.optKind.MONDatabaseField = "Kind"
        Me.optKind.Name = "optKind"
        Me.optKind.Size = New System.Drawing.Size(120, 20)
        Me.optKind.Text = "Customer"
        '
        'cboTitle
        '
        Me.cboTitle.Items.AddRange(New Object() {"Mr", "Ms", "Dr"})
        Me.cboTitle.Location = New System.Drawing.Point(110, 121)
        Me.cboTitle.MONDatabaseField = "Title"
        Me.cboTitle.Name = "cboTitle"
        Me.cboTitle.Size = New System.Drawing.Size(100, 21)
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(110, 148)
        Me.txtPhone.Mask = "000-000-0000"
        Me.txtPhone.MONDatabaseField = "Phone"
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(100, 20)
        '
        'dtpBirthday
        '
        Me.dtpBirthday.Location = New System.Drawing.Point(110, 175)
        Me.dtpBirthday.MONDatabaseField = "Birthday"
        Me.dtpBirthday.Name = "dtpBirthday"
        Me.dtpBirthday.Size = New System.Drawing.Size(100, 20)
        '
        'dteNextCall
        '
        ' Only required controls are validated, and the date check is part of that.
        Me.dteNextCall.Location = New System.Drawing.Point(110, 202)
        Me.dteNextCall.MONDatabaseField = "NextCall"
        Me.dteNextCall.MONRequired = True
        Me.dteNextCall.Name = "dteNextCall"
        Me.dteNextCall.Size = New System.Drawing.Size(94, 20)
        '
        'lkpGroup
        '
        Me.lkpGroup.Location = New System.Drawing.Point(110, 229)
        Me.lkpGroup.MONDatabaseField = "GroupID"
        Me.lkpGroup.MONDisplayField = "Name"
        Me.lkpGroup.MONLookupSQL = "SELECT ID, Name FROM Groups ORDER BY Name"
        Me.lkpGroup.MONLookupTable = "Groups"
        Me.lkpGroup.Name = "lkpGroup"
        Me.lkpGroup.Size = New System.Drawing.Size(230, 22)
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(110, 256)
        Me.txtNotes.MONDatabaseField = "Notes"
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(230, 55)
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(10, 70)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(90, 13)
        Me.lblName.Text = "Name:"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(10, 124)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(90, 13)
        Me.lblTitle.Text = "Title:"
        '
        'lblPhone
        '
        Me.lblPhone.Location = New System.Drawing.Point(10, 151)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(90, 13)
        Me.lblPhone.Text = "Phone:"
        '
        'lblBirthday
        '
        Me.lblBirthday.Location = New System.Drawing.Point(10, 178)
        Me.lblBirthday.Name = "lblBirthday"
        Me.lblBirthday.Size = New System.Drawing.Size(90, 13)
        Me.lblBirthday.Text = "Birthday:"
        '
        'lblNextCall
        '
        Me.lblNextCall.Location = New System.Drawing.Point(10, 205)
        Me.lblNextCall.Name = "lblNextCall"
        Me.lblNextCall.Size = New System.Drawing.Size(90, 13)
        Me.lblNextCall.Text = "Next Call:"
        '
        'lblGroup
        '
        Me.lblGroup.Location = New System.Drawing.Point(10, 232)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(90, 13)
        Me.lblGroup.Text = "Group:"
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(10, 259)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(90, 13)
        Me.lblNotes.Text = "Notes:"
        '
        'EDT_Contact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 360)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.lblBirthday)
        Me.Controls.Add(Me.lblNextCall)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.optKind)
        Me.Controls.Add(Me.cboTitle)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.dtpBirthday)
        Me.Controls.Add(Me.dteNextCall)
        Me.Controls.Add(Me.lkpGroup)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtPrimaryKey)
        Me.Controls.Add(Me.ctlFooter)
        Me.Controls.Add(Me.ctlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MONTable = "Contacts"
        Me.Name = "EDT_Contact"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add/Edit Contact"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctlHeader As ZenteRex.CTL_Header
    Friend WithEvents ctlFooter As ZenteRex.CTL_Footer
    Friend WithEvents txtPrimaryKey As ZenteRex.CTL_PrimaryKey
    Friend WithEvents txtName As ZenteRex.CTL_Text
    Friend WithEvents chkActive As ZenteRex.CTL_CheckBox
    Friend WithEvents optKind As ZenteRex.CTL_Option
    Friend WithEvents cboTitle As ZenteRex.CTL_ComboBox
    Friend WithEvents txtPhone As ZenteRex.CTL_MaskedText
    Friend WithEvents dtpBirthday As ZenteRex.CTL_DateTimePicker
    Friend WithEvents dteNextCall As ZenteRex.CTL_Date
    Friend WithEvents lkpGroup As ZenteRex.CTL_Lookup
    Friend WithEvents txtNotes As ZenteRex.CTL_RichEdit
    Friend WithEvents lblName As ZenteRex.CTL_Label
    Friend WithEvents lblTitle As ZenteRex.CTL_Label
    Friend WithEvents lblPhone As ZenteRex.CTL_Label
    Friend WithEvents lblBirthday As ZenteRex.CTL_Label
    Friend WithEvents lblNextCall As ZenteRex.CTL_Label
    Friend WithEvents lblGroup As ZenteRex.CTL_Label
    Friend WithEvents lblNotes As ZenteRex.CTL_Label
End Class
