''' <summary>
''' A footer strip kept along the bottom of its parent, with cmdOK and cmdCancel on the right and a
''' help button on the left. MONFooterMode sets the captions, icons and visibility of the two
''' buttons, and it also decides which event each click raises. SetupSizing redoes the layout on
''' load, on parent change and on resize. The help button opens a compiled help file named after the
''' product, at the topic in MONHelpTopic.
''' </summary>
Public Class CTL_Footer
    Public Enum enuFooterMode
        FM_OK_CANCEL
        FM_CLOSE
        FM_SAVE_CANCEL
        FM_PRINT_CANCEL
    End Enum

    Public Event MONCancel()
    Public Event MONOK()
    Public Event MONClose()
    Public Event MONSave()
    Public Event MONPrint()

    ''' <summary>
    ''' The property setter does not run for this initial value, so the buttons keep their designer
    ''' captions until MONFooterMode is assigned.
    ''' </summary>
    Private m_enuFooterMode As enuFooterMode = enuFooterMode.FM_OK_CANCEL
    Private m_strHelpTopic As String = ""

    ''' <summary>
    ''' The footer is fixed at 41 px high, stretched to the parent's client width and placed at its
    ''' bottom edge, with the buttons right-aligned and 10 px gaps between them. For example, with
    ''' Width 500 and both buttons 80 px wide, cmdCancel.Left is 410 and cmdOK.Left is 320.
    ''' </summary>
    Private Sub SetupSizing()
        Me.Height = 41
        If Not IsNothing(Me.Parent) Then
            Me.Width = Me.Parent.ClientSize.Width
            Me.Top = Me.Parent.ClientSize.Height - Me.Height
        End If

        Me.BackColor = Color.White
        cmdCancel.Left = Me.Width - 10 - cmdCancel.Width
        cmdOK.Left = cmdCancel.Left - 10 - cmdOK.Width
        linMain.Width = Me.Width
        linMain.Left = 0

        cmdHelp.Left = 5
        ' Help shows only when a topic is set. The check runs only in SetupSizing, so setting
        ' MONHelpTopic later has no effect until the next load, parent change or resize.
        If MONHelpTopic.Trim() = "" Then cmdHelp.Visible = False Else cmdHelp.Visible = True
    End Sub
    Public Property MONFooterMode() As enuFooterMode
        Get
            Return m_enuFooterMode
        End Get
        Set(ByVal value As enuFooterMode)
            m_enuFooterMode = value
            Select Case value
                Case enuFooterMode.FM_CLOSE
                    ' Close mode shows only the cancel button, with the caption Close.
                    cmdOK.Visible = False
                    cmdCancel.Visible = True
                    cmdCancel.Text = "&Close"
                    cmdCancel.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.ExitApplication))
                Case enuFooterMode.FM_OK_CANCEL
                    cmdOK.Visible = True
                    cmdCancel.Visible = True
                    cmdCancel.Text = "&Cancel"
                    cmdCancel.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Delete))
                    cmdOK.Text = "&OK"
                    cmdOK.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Save))


                Case enuFooterMode.FM_SAVE_CANCEL
                    cmdOK.Visible = True
                    cmdCancel.Visible = True
                    cmdCancel.Text = "&Cancel"
                    cmdCancel.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Delete))
                    cmdOK.Text = "&Save"
                    cmdOK.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Save))
                Case enuFooterMode.FM_PRINT_CANCEL
                    cmdOK.Visible = True
                    cmdCancel.Visible = True
                    cmdCancel.Text = "&Cancel"
                    cmdCancel.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Delete))
                    cmdOK.Text = "&Print"
                    cmdOK.MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Printer))
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The cancel button raises MONClose in close mode and MONCancel in every other mode.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Select Case m_enuFooterMode
            Case enuFooterMode.FM_CLOSE
                RaiseEvent MONClose()
            Case enuFooterMode.FM_OK_CANCEL
                RaiseEvent MONCancel()
            Case enuFooterMode.FM_SAVE_CANCEL
                RaiseEvent MONCancel()
            Case enuFooterMode.FM_PRINT_CANCEL
                RaiseEvent MONCancel()
        End Select

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Select Case m_enuFooterMode
            Case enuFooterMode.FM_CLOSE
            ' In close mode cmdOK is hidden, and a click on it raises nothing.
            Case enuFooterMode.FM_OK_CANCEL
                RaiseEvent MONOK()
            Case enuFooterMode.FM_SAVE_CANCEL
                RaiseEvent MONSave()
            Case enuFooterMode.FM_PRINT_CANCEL
                RaiseEvent MONPrint()
        End Select

    End Sub

    Public Property MONHelpTopic() As String
        Get
            Return m_strHelpTopic
        End Get
        Set(ByVal value As String)
            m_strHelpTopic = value
        End Set
    End Property
    ''' <summary>
    ''' SetupSizing runs first and then the help icon is scaled to 24x24.
    ''' </summary>
    Private Sub CTL_Footer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupSizing()

        '-- Setup help Icon
        cmdHelp.Image = My.Resources.Resources.Help.ToBitmap.GetThumbnailImage(24, 24, Nothing, Nothing)

    End Sub

    Private Sub CTL_Footer_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        SetupSizing()

    End Sub

    Private Sub CTL_Footer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetupSizing()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The path is the startup folder plus the product name with its spaces removed and ".chm"
        ' added, so a product "My App" looks for "MyApp.chm".
        Dim strFilename As String = Application.StartupPath & "\" & Application.ProductName.Replace(" ", "") & ".chm"
        Dim objFileInfo As New IO.FileInfo(strFilename)
        If objFileInfo.Exists = True Then
            Help.ShowHelp(Me, strFilename, HelpNavigator.TopicId, MONHelpTopic)
        Else
            MsgBox("Help file '" & strFilename & "' was not found!", MsgBoxStyle.OkOnly, "Help File Missing")
        End If
    End Sub

End Class
