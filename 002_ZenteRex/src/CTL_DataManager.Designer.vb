<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTL_DataManager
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
        Me.components = New System.ComponentModel.Container
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CTL_DataManager))
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.panButtons = New System.Windows.Forms.Panel
        Me.cmsMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mniEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mniDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mniRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mniReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mniCustom1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniCustom2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniCustom3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniCustom4 = New System.Windows.Forms.ToolStripMenuItem
        Me.dtgMain = New ZenteRex.CTL_ReadOnlyGrid
        Me.cmdReport = New ZenteRex.CTL_Button
        Me.cmdCustom4 = New ZenteRex.CTL_Button
        Me.cmdCustom3 = New ZenteRex.CTL_Button
        Me.cmdCustom2 = New ZenteRex.CTL_Button
        Me.cmdCustom1 = New ZenteRex.CTL_Button
        Me.cmdRefresh = New ZenteRex.CTL_Button
        Me.panButtons.SuspendLayout()
        Me.cmsMain.SuspendLayout()
        CType(Me.dtgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAdd
        '
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.Location = New System.Drawing.Point(3, 7)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(128, 30)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "&Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEdit.Location = New System.Drawing.Point(3, 43)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(128, 30)
        Me.cmdEdit.TabIndex = 2
        Me.cmdEdit.Text = "&Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(3, 79)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(128, 30)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'panButtons
        '
        Me.panButtons.Controls.Add(Me.cmdReport)
        Me.panButtons.Controls.Add(Me.cmdCustom4)
        Me.panButtons.Controls.Add(Me.cmdCustom3)
        Me.panButtons.Controls.Add(Me.cmdCustom2)
        Me.panButtons.Controls.Add(Me.cmdCustom1)
        Me.panButtons.Controls.Add(Me.cmdRefresh)
        Me.panButtons.Controls.Add(Me.cmdDelete)
        Me.panButtons.Controls.Add(Me.cmdAdd)
        Me.panButtons.Controls.Add(Me.cmdEdit)
        Me.panButtons.Location = New System.Drawing.Point(461, 3)
        Me.panButtons.Name = "panButtons"
        Me.panButtons.Size = New System.Drawing.Size(150, 473)
        Me.panButtons.TabIndex = 4
        '
        'cmsMain
        '
        Me.cmsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniNew, Me.mniEdit, Me.mniDelete, Me.mniRefresh, Me.mniReport, Me.mniCustom1, Me.mniCustom2, Me.mniCustom3, Me.mniCustom4})
        Me.cmsMain.Name = "cmsMain"
        Me.cmsMain.Size = New System.Drawing.Size(129, 202)
        '
        'mniNew
        '
        Me.mniNew.Name = "mniNew"
        Me.mniNew.Size = New System.Drawing.Size(128, 22)
        Me.mniNew.Text = "&Add..."
        '
        'mniEdit
        '
        Me.mniEdit.Name = "mniEdit"
        Me.mniEdit.Size = New System.Drawing.Size(128, 22)
        Me.mniEdit.Text = "&Edit..."
        '
        'mniDelete
        '
        Me.mniDelete.Name = "mniDelete"
        Me.mniDelete.Size = New System.Drawing.Size(128, 22)
        Me.mniDelete.Text = "&Delete..."
        '
        'mniRefresh
        '
        Me.mniRefresh.Name = "mniRefresh"
        Me.mniRefresh.Size = New System.Drawing.Size(128, 22)
        Me.mniRefresh.Text = "&Refresh"
        '
        'mniReport
        '
        Me.mniReport.Name = "mniReport"
        Me.mniReport.Size = New System.Drawing.Size(128, 22)
        Me.mniReport.Text = "Re&port"
        Me.mniReport.Visible = False
        '
        'mniCustom1
        '
        Me.mniCustom1.Name = "mniCustom1"
        Me.mniCustom1.Size = New System.Drawing.Size(128, 22)
        Me.mniCustom1.Text = "Custom1"
        Me.mniCustom1.Visible = False
        '
        'mniCustom2
        '
        Me.mniCustom2.Name = "mniCustom2"
        Me.mniCustom2.Size = New System.Drawing.Size(128, 22)
        Me.mniCustom2.Text = "Custom2"
        Me.mniCustom2.Visible = False
        '
        'mniCustom3
        '
        Me.mniCustom3.Name = "mniCustom3"
        Me.mniCustom3.Size = New System.Drawing.Size(128, 22)
        Me.mniCustom3.Text = "Custom3"
        Me.mniCustom3.Visible = False
        '
        'mniCustom4
        '
        Me.mniCustom4.Name = "mniCustom4"
        Me.mniCustom4.Size = New System.Drawing.Size(128, 22)
        Me.mniCustom4.Text = "Custom4"
        Me.mniCustom4.Visible = False
        '
        'dtgMain
        '
        Me.dtgMain.AllowUserToAddRows = False
        Me.dtgMain.AllowUserToDeleteRows = False
        Me.dtgMain.AllowUserToOrderColumns = True
        Me.dtgMain.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dtgMain.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        dataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgMain.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1
        Me.dtgMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgMain.ContextMenuStrip = Me.cmsMain
        dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        dataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgMain.DefaultCellStyle = dataGridViewCellStyle2
        Me.dtgMain.Location = New System.Drawing.Point(6, 6)
        Me.dtgMain.MultiSelect = False
        Me.dtgMain.Name = "dtgMain"
        Me.dtgMain.ReadOnly = True
        dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        dataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgMain.RowHeadersDefaultCellStyle = dataGridViewCellStyle3
        Me.dtgMain.RowHeadersVisible = False
        Me.dtgMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgMain.Size = New System.Drawing.Size(452, 467)
        Me.dtgMain.TabIndex = 5
        '
        'cmdReport
        '
        Me.cmdReport.Image = CType(ComponentResourceManager.GetObject("cmdReport.Image"), System.Drawing.Image)
        Me.cmdReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReport.Location = New System.Drawing.Point(3, 151)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(128, 30)
        Me.cmdReport.TabIndex = 15
        Me.cmdReport.Text = "View Report"
        Me.cmdReport.UseVisualStyleBackColor = True
        Me.cmdReport.Visible = False
        '
        'cmdCustom4
        '
        Me.cmdCustom4.Image = CType(ComponentResourceManager.GetObject("cmdCustom4.Image"), System.Drawing.Image)
        Me.cmdCustom4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCustom4.Location = New System.Drawing.Point(3, 295)
        Me.cmdCustom4.Name = "cmdCustom4"
        Me.cmdCustom4.Size = New System.Drawing.Size(128, 30)
        Me.cmdCustom4.TabIndex = 14
        Me.cmdCustom4.Text = "Custom1"
        Me.cmdCustom4.UseVisualStyleBackColor = True
        Me.cmdCustom4.Visible = False
        '
        'cmdCustom3
        '
        Me.cmdCustom3.Image = CType(ComponentResourceManager.GetObject("cmdCustom3.Image"), System.Drawing.Image)
        Me.cmdCustom3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCustom3.Location = New System.Drawing.Point(3, 259)
        Me.cmdCustom3.Name = "cmdCustom3"
        Me.cmdCustom3.Size = New System.Drawing.Size(128, 30)
        Me.cmdCustom3.TabIndex = 13
        Me.cmdCustom3.Text = "Custom1"
        Me.cmdCustom3.UseVisualStyleBackColor = True
        Me.cmdCustom3.Visible = False
        '
        'cmdCustom2
        '
        Me.cmdCustom2.Image = CType(ComponentResourceManager.GetObject("cmdCustom2.Image"), System.Drawing.Image)
        Me.cmdCustom2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCustom2.Location = New System.Drawing.Point(3, 223)
        Me.cmdCustom2.Name = "cmdCustom2"
        Me.cmdCustom2.Size = New System.Drawing.Size(128, 30)
        Me.cmdCustom2.TabIndex = 12
        Me.cmdCustom2.Text = "Custom2"
        Me.cmdCustom2.UseVisualStyleBackColor = True
        Me.cmdCustom2.Visible = False
        '
        'cmdCustom1
        '
        Me.cmdCustom1.Image = CType(ComponentResourceManager.GetObject("cmdCustom1.Image"), System.Drawing.Image)
        Me.cmdCustom1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCustom1.Location = New System.Drawing.Point(3, 187)
        Me.cmdCustom1.Name = "cmdCustom1"
        Me.cmdCustom1.Size = New System.Drawing.Size(128, 30)
        Me.cmdCustom1.TabIndex = 11
        Me.cmdCustom1.Text = "Custom1"
        Me.cmdCustom1.UseVisualStyleBackColor = True
        Me.cmdCustom1.Visible = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = CType(ComponentResourceManager.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(3, 115)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(128, 30)
        Me.cmdRefresh.TabIndex = 10
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'CTL_DataManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dtgMain)
        Me.Controls.Add(Me.panButtons)
        Me.Name = "CTL_DataManager"
        Me.Size = New System.Drawing.Size(665, 479)
        Me.panButtons.ResumeLayout(False)
        Me.cmsMain.ResumeLayout(False)
        CType(Me.dtgMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents panButtons As System.Windows.Forms.Panel
    Friend WithEvents cmdRefresh As ZenteRex.CTL_Button
    Friend WithEvents cmsMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniRefresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdCustom1 As ZenteRex.CTL_Button
    Public WithEvents cmdCustom4 As ZenteRex.CTL_Button
    Public WithEvents cmdCustom3 As ZenteRex.CTL_Button
    Public WithEvents cmdCustom2 As ZenteRex.CTL_Button
    Friend WithEvents mniCustom1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniCustom2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniCustom3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniCustom4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdReport As ZenteRex.CTL_Button
    Friend WithEvents mniReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents dtgMain As ZenteRex.CTL_ReadOnlyGrid

End Class
