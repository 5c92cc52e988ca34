''' <summary>
''' Builds the main window's menus and explorer bar when the form loads, then prepares the database.
''' Menu items and explorer bar items share string keys such as NewCreditCard. Both click events
''' funnel into HandleItemClick, which opens the card dialog, a card list tab, the card report or
''' the payoff dialog. Any other key goes to the base form's MONHandleItemClick, so a key added here
''' must match a Case label for this form to act on it.
''' </summary>
Public Class FRM_MainEx

    Private Sub FRM_MainEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'SET APPLICATION SPECIFIC SETTINGS
        Me.Text = "Credit Card Manager In A Box"
        Me.Icon = My.Resources.Payment

        'ADD THE MENU ITEMS
        MONAddParentMenu("&File", "File", "", False)
        ' The third argument is the parent key: FileNew nests under File, and an empty parent
        ' string makes a top-level menu.
        MONAddParentMenu("&New", "FileNew", "File", False)
        MONAddMenuItem("&Credit Card...", "NewCreditCard", "FileNew", My.Resources.Payment, False)
        MONAddMenuItem("E&xit", "FileExit", "File", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.ExitApplication), False)

        MONAddParentMenu("&View", "View", "", False)
        MONAddMenuItem("&Credit Cards", "ViewCreditCards", "View", My.Resources.Payment, False)

        MONAddParentMenu("&Report", "Report", "", False)
        MONAddMenuItem("&Credit Card", "CreditCardReport", "Report", My.Resources.Payment, False)
        MONAddMenuItem("&Payoff", "PayoffReport", "Report", My.Resources.Chart_Line, False)

        'ADD THE EXPLORER BAR GROUPS
        MONAddExplorerBarGroup("New Items", "NewItems", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.NewFolder))
        ' Reuses the menu item keys, so either click path reaches the same Case in
        ' HandleItemClick.
        MONAddExplorerBarItem("New Credit Card", "NewCreditCard", My.Resources.Payment, "")

        MONAddExplorerBarGroup("Views", "Views", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Documents))
        MONAddExplorerBarItem("Credit Cards", "ViewCreditCards", My.Resources.Payment, "")

        MONAddExplorerBarGroup("Reports", "Reports", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report))
        MONAddExplorerBarItem("Credit Card", "CreditCardReport", My.Resources.Payment, "")
        MONAddExplorerBarItem("Payoff Report", "PayoffReport", My.Resources.Chart_Line, "")

        'ADD STANDARD STUFF
        MONAddHelpMenu()

        'DO THE INITIAL START UP
        ZenteRex.g.App.LoadDefaults("CCMGR")
        ' CreateDatabase runs only when LoadDatabase returns True, and LoadDefaults is called
        ' before it.
        If ZenteRex.g.App.LoadDatabase Then
            DatabaseLoader.CreateDatabase()
        End If
    End Sub

    Private Sub HandleItemClick(ByVal p_strKey As String)
        Dim bForm As EDT_CreditCard
        Dim bReport As FRP_PayoffSchedule


        Select Case p_strKey
            Case "NewCreditCard"
                bForm = New EDT_CreditCard
                bForm.ShowDialog()
                ' ShowDialog blocks until the dialog closes, so Dispose runs only after the user
                ' has finished with it.
                bForm.Dispose()
            Case "ViewCreditCards"
                ' Opens a tab listing every CreditCards row, passing EDT_CreditCard as the form
                ' type.
                tbcMain.MONAddManager("SELECT * FROM CreditCards", "Credit Cards", GetType(EDT_CreditCard), _
                                      "CreditCards", Nothing, Nothing)
            Case "CreditCardReport"
                tbcMain.MONAddReport("Credit Card Report", GetType(RPT_CreditCard), _
                                     "SELECT Nickname, Balance, InterestRate/100 as InterestRate, MinimumPayment FROM CreditCards")
            Case "PayoffReport"
                ' The payoff dialog is constructed with the main tab control.
                bReport = New FRP_PayoffSchedule(tbcMain)
                bReport.ShowDialog()
                bReport.Dispose()
            Case Else
                ' Keys with no Case here, such as FileExit, go to the base form's handler.
                MONHandleItemClick(p_strKey)
        End Select
    End Sub

    Private Sub FRM_MainEx_MONExplorerBarItemClicked(ByVal p_strKey As String) Handles MyBase.MONExplorerBarItemClicked
        HandleItemClick(p_strKey)
    End Sub

    Private Sub FRM_MainEx_MONMenuItemClicked(ByVal p_strKey As String) Handles MyBase.MONMenuItemClicked
        HandleItemClick(p_strKey)
    End Sub
End Class
