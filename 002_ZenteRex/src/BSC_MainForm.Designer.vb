<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BSC_MainForm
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
        Me.components = New System.ComponentModel.Container
        Dim MainMenu As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.tbmMain = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.BSC_MainForm_Fill_Panel = New System.Windows.Forms.Panel
        Me.spcMain = New System.Windows.Forms.SplitContainer
        Me.exbMain = New ZenteRex.CTL_ExplorerBar
        Me.tbcMain = New ZenteRex.CTL_TabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._BSC_MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._BSC_MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._BSC_MainForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.tbmMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BSC_MainForm_Fill_Panel.SuspendLayout()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        CType(Me.exbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbmMain
        '
        Me.tbmMain.AlwaysShowFullMenus = True
        Me.tbmMain.DesignerFlags = 1
        Me.tbmMain.DockWithinContainer = Me
        Me.tbmMain.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        MainMenu.DockedColumn = 0
        MainMenu.DockedRow = 0
        MainMenu.Text = "Main"
        Me.tbmMain.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {MainMenu})
        '
        'BSC_MainForm_Fill_Panel
        '
        Me.BSC_MainForm_Fill_Panel.Controls.Add(Me.spcMain)
        Me.BSC_MainForm_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BSC_MainForm_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BSC_MainForm_Fill_Panel.Location = New System.Drawing.Point(4, 31)
        Me.BSC_MainForm_Fill_Panel.Name = "BSC_MainForm_Fill_Panel"
        Me.BSC_MainForm_Fill_Panel.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.BSC_MainForm_Fill_Panel.Size = New System.Drawing.Size(644, 411)
        Me.BSC_MainForm_Fill_Panel.TabIndex = 0
        '
        'spcMain
        '
        Me.spcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcMain.IsSplitterFixed = True
        Me.spcMain.Location = New System.Drawing.Point(0, 4)
        Me.spcMain.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.spcMain.Name = "spcMain"
        '
        'spcMain.Panel1
        '
        Me.spcMain.Panel1.Controls.Add(Me.exbMain)
        Me.spcMain.Panel1MinSize = 225
        '
        'spcMain.Panel2
        '
        Me.spcMain.Panel2.Controls.Add(Me.tbcMain)
        Me.spcMain.Size = New System.Drawing.Size(644, 407)
        Me.spcMain.SplitterDistance = 250
        Me.spcMain.TabIndex = 0
        '
        'exbMain
        '
        Appearance9.BorderColor = System.Drawing.Color.Black
        Me.exbMain.Appearance = Appearance9
        Me.exbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.exbMain.Location = New System.Drawing.Point(0, 0)
        Me.exbMain.Name = "exbMain"
        Me.exbMain.Size = New System.Drawing.Size(250, 407)
        Me.exbMain.TabIndex = 0
        Me.exbMain.UseLargeNavigationOverflowButtonImages = True
        Me.exbMain.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2003
        '
        'tbcMain
        '
        Appearance36.BorderColor = System.Drawing.Color.Black
        Me.tbcMain.Appearance = Appearance36
        Me.tbcMain.AutoSelect = True
        Me.tbcMain.AutoSelectDelay = 3000
        Me.tbcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tbcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcMain.FlatMode = True
        Me.tbcMain.Location = New System.Drawing.Point(0, 0)
        Me.tbcMain.Name = "tbcMain"
        Me.tbcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tbcMain.Size = New System.Drawing.Size(390, 407)
        Me.tbcMain.TabIndex = 0
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(386, 384)
        '
        '_BSC_MainForm_Toolbars_Dock_Area_Left
        '
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(4, 31)
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.Name = "_BSC_MainForm_Toolbars_Dock_Area_Left"
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 411)
        Me._BSC_MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbmMain
        '
        '_BSC_MainForm_Toolbars_Dock_Area_Right
        '
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(648, 31)
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.Name = "_BSC_MainForm_Toolbars_Dock_Area_Right"
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 411)
        Me._BSC_MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbmMain
        '
        '_BSC_MainForm_Toolbars_Dock_Area_Top
        '
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(4, 4)
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.Name = "_BSC_MainForm_Toolbars_Dock_Area_Top"
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(644, 27)
        Me._BSC_MainForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbmMain
        '
        '_BSC_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(4, 442)
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.Name = "_BSC_MainForm_Toolbars_Dock_Area_Bottom"
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(644, 0)
        Me._BSC_MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbmMain
        '
        'BSC_MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 446)
        Me.Controls.Add(Me.BSC_MainForm_Fill_Panel)
        Me.Controls.Add(Me._BSC_MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._BSC_MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._BSC_MainForm_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._BSC_MainForm_Toolbars_Dock_Area_Bottom)
        Me.DoubleBuffered = True
        Me.Name = "BSC_MainForm"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BSC_MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.tbmMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BSC_MainForm_Fill_Panel.ResumeLayout(False)
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        Me.spcMain.ResumeLayout(False)
        CType(Me.exbMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbmMain As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents BSC_MainForm_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _BSC_MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BSC_MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BSC_MainForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BSC_MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents exbMain As ZenteRex.CTL_ExplorerBar
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Public WithEvents tbcMain As ZenteRex.CTL_TabControl
End Class
