Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Public Class BSC_MainForm
    Private MainMenu As UltraToolbar
    ''' <summary>
    ''' Layout is suspended here and only resumed in the Shown handler, so it stays suspended while
    ''' the host adds menus and explorer items.
    ''' </summary>
    Private Sub BSC_MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stop the layout routines from running (prevents flashing)
        Me.SuspendLayout()
        ' Set the main menu
        MainMenu = tbmMain.Toolbars(0)


        ' The title comes from the assembly's product name, the same name that builds the help
        ' file path.
        Me.Text = System.Windows.Forms.Application.ProductName

        Me.BackColor = System.Drawing.SystemColors.Control
        ' Set the form colors
        exbMain.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        exbMain.Appearance.BorderColor = System.Drawing.Color.Black
        tbmMain.Appearance.BorderColor = System.Drawing.Color.Black
        tbcMain.BackColor = System.Drawing.Color.White
        'Disable Dockable toolbars
        MainMenu.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        ' AllowDockTop is left unset, so the menu bar can stay docked only at the top, with no
        ' floating, hiding or customizing.
        MainMenu.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        MainMenu.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        MainMenu.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        MainMenu.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        MainMenu.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        MainMenu.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True

    End Sub
    ''' <summary>
    ''' This routine will add a Menu to the MainMenu
    ''' tbmMain.Tools.AddTool(key)
    ''' </summary>
    ''' <param name="p_strCaption">Caption to add</param>
    ''' <param name="p_strKey">Key to assign this menu</param>
    ''' <param name="p_strParent">Existing key of parent menu if not top level entry</param>
    Public Sub MONAddParentMenu(ByVal p_strCaption As String, ByVal p_strKey As String, Optional ByVal p_strParent As String = "", Optional ByVal p_bolSeparatorBefore As Boolean = False)
        ' Add menu 
        Dim popup As New PopupMenuTool(p_strKey)
        popup.SharedProps.Caption = p_strCaption
        popup.SharedProps.ToolTipText = p_strCaption
        ' A tool must be registered in the manager's Tools collection before AddTool can place an
        ' instance of it by key. Swapping these two steps breaks the placement.
        tbmMain.Tools.Add(popup)
        ' A non-empty parent must be the key of a menu already placed on MainMenu. The lookup
        ' result is used late bound because only a menu exposes Tools.
        If p_strParent.Length > 0 Then
            ' Add menu item to end of existing menu
            Dim itm As Object
            itm = GetToolItem(p_strParent)
            itm.Tools.AddTool(p_strKey)
            If p_bolSeparatorBefore Then
                ' IsFirstInGroup draws a separator above this instance only.
                itm.Tools(p_strKey).InstanceProps.IsFirstInGroup = True
            End If
        Else
            ' Add menu at end
            MainMenu.Tools.AddTool(p_strKey)

        End If
        ' Set this group/menu to the last added
        m_strLastParentMenu = p_strKey

    End Sub
    ''' <summary>
    ''' This is for the GetToolItem iteration routine
    ''' </summary>

    Private m_ToolItemToFind As ToolBase

    ''' <summary>
    ''' Local function used to get the ToolItem from the toolbar manager
    ''' </summary>
    ''' <param name="key">The Key of the ToolItem we are looking for</param>
    ''' <returns>The associated ToolBase item</returns>
    Private Function GetToolItem(ByVal key As String) As ToolBase
        ' The search result is kept in a field shared with IterateItems, so it must be cleared or
        ' an earlier match would be returned.
        m_ToolItemToFind = Nothing
        ' Only tools reachable from MainMenu are searched, depth first. Nothing is returned when
        ' no key matches. On duplicate keys the first match in menu order wins.
        For Each itm As ToolBase In MainMenu.Tools
            If itm.Key = key Then
                ' Got it
                Return itm
            End If
            IterateItems(itm, key)
            If Not IsNothing(m_ToolItemToFind) Then
                Return m_ToolItemToFind
            End If

        Next
        Return m_ToolItemToFind
    End Function

    ''' <summary>
    ''' Iterate to find any groups or menu items
    ''' This is a recursive function
    ''' </summary>
    ''' <param name="itm">ToolBase item to iterate over</param>
    ''' <param name="key">Key to check against</param>
    Private Sub IterateItems(ByVal itm As ToolBase, ByVal key As String)

        ' Stops the recursion as soon as any branch has found the key.
        If Not IsNothing(m_ToolItemToFind) Then
            Exit Sub
        End If

        If itm.Key = key Then
            ' Got it!
            m_ToolItemToFind = itm
            Exit Sub
        End If
        ' Look for a Menu or a group
        If itm.GetType.ToString = "Infragistics.Win.UltraWinToolbars.PopupMenuTool" Then

            Dim mnu As PopupMenuTool = itm

            For Each itm2 As ToolBase In mnu.Tools
                If Not IsNothing(m_ToolItemToFind) Then
                    Exit Sub
                End If
                IterateItems(itm2, key)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Only tested for single level items to a menu
    ''' </summary>
    Public Sub MONAddMenuItem(ByVal p_strName As String, ByVal p_strKey As String, Optional ByVal p_strParent As String = "", Optional ByVal p_ico As System.Drawing.Icon = Nothing, Optional ByVal p_bolSeparatorBefore As Boolean = False)

        ' Use a parent menu or the toolbar
        Dim newMenuItem As New ButtonTool(p_strKey)
        newMenuItem.SharedProps.Caption = p_strName
        newMenuItem.SharedProps.ToolTipText = p_strName
        If Not IsNothing(p_ico) Then
            ' The icon is set only for the small on-menu appearance, which is the one this menu
            ' bar shows.
            newMenuItem.SharedProps.AppearancesSmall.AppearanceOnMenu.Image = p_ico.ToBitmap

            newMenuItem.SharedProps.DisplayStyle = ToolDisplayStyle.ImageAndText
        End If

        ' Same order as in MONAddParentMenu: register the tool first, then place it by key.
        tbmMain.Tools.Add(newMenuItem)
        If p_strParent.Length > 0 Then
            ' Add menu item to end of existing menu
            Dim itm As Object
            itm = GetToolItem(p_strParent)
            itm.Tools.AddTool(p_strKey)
            If p_bolSeparatorBefore Then
                itm.Tools(p_strKey).InstanceProps.IsFirstInGroup = True
            End If
        Else
            ' Add menu at end
            MainMenu.Tools.AddTool(p_strKey)
        End If


    End Sub

    ''' <summary>
    ''' Store the last group added in case the AddHelpItem does not specify a group
    ''' </summary>
    Private m_strLastGroup As String
    ''' <summary>
    ''' Last menu added (for future use)
    ''' </summary>
    Private m_strLastParentMenu As String

    ''' <summary>
    ''' Adds a exbMain item group
    ''' </summary>
    Public Sub MONAddExplorerBarGroup(ByVal p_strCaption As String, ByVal p_strKey As String, Optional ByVal p_ico As System.Drawing.Icon = Nothing)
        Dim newExbItem As New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup

        newExbItem.Text = p_strCaption
        newExbItem.Key = p_strKey
        If Not IsNothing(p_ico) Then
            ' Every icon is scaled to 32x32 whatever its source size, and each call creates a
            ' separate bitmap.
            newExbItem.Settings.AppearancesLarge.HeaderAppearance.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_32, p_ico)

            newExbItem.Settings.AppearancesLarge.Appearance.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_32, p_ico)
            newExbItem.Settings.AppearancesSmall.Appearance.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_32, p_ico)
        End If
        newExbItem.Settings.Style = CType(4, Infragistics.Win.UltraWinExplorerBar.GroupStyle)
        exbMain.Groups.Add(newExbItem)
        ' Keep track of what this was so we can add subitems to it
        m_strLastGroup = p_strKey
    End Sub

    ''' <summary>
    ''' Use this to add an item to the last group you've created
    ''' </summary>
    ''' <param name="p_strCaption">Caption of the action</param>
    ''' <param name="p_strKey">Key of the exbMain item (will be passed back on a click)</param>
    ''' <param name="p_ico">Icon to show instead of the text</param>
    ''' <param name="p_strParent">Name of the Group to add this to (last Group added if not supplied)</param>
    ''' <remarks>Correct usage:
    ''' AddExplorerBarItem("New Caption","Key",,"Insert Code")
    ''' Is SIMILAR to 
    ''' AddExplorerBarItem("Insert first code step")
    ''' AddExplorerBarItem("New Caption","Key",,"Insert first code step")
    ''' </remarks>
    Public Sub MONAddExplorerBarItem(ByVal p_strCaption As String, ByVal p_strKey As String, Optional ByVal p_ico As System.Drawing.Icon = Nothing, Optional ByVal p_strParent As String = "")
        ' An empty parent falls back to the last group added by MONAddExplorerBarGroup.
        If p_strParent = "" Then
            ' Use last one added
            p_strParent = m_strLastGroup
        End If
        ' The group is looked up by key, so the parent must already have been added.
        Dim exgParent As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = exbMain.Groups(p_strParent)
        Dim newExbItem As New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        newExbItem.Text = p_strCaption
        newExbItem.Key = p_strKey
        If Not IsNothing(p_ico) Then
            newExbItem.Settings.AppearancesLarge.Appearance.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_32, p_ico)
            newExbItem.Settings.AppearancesSmall.Appearance.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_32, p_ico)
        End If
        exgParent.Items.Add(newExbItem)

    End Sub


    Private Sub exbMain_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles exbMain.ItemClick
        ' Only the key is passed on. Menu tools and explorer items can share a key, so one handler
        ' serves both.
        RaiseEvent MONExplorerBarItemClicked(e.Item.Key)
    End Sub

    Private Sub tbmMain_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbmMain.ToolClick
        RaiseEvent MONMenuItemClicked(e.Tool.Key)
    End Sub

    Public Event MONMenuItemClicked(ByVal p_strKey As String)
    Public Event MONExplorerBarItemClicked(ByVal p_strKey As String)

    ''' <summary>
    ''' Only the first control on the tab page is checked. A CTL_DataManager there is refreshed
    ''' every time its tab is clicked.
    ''' </summary>
    Private Sub tbcMain_MONTabPageClicked(ByRef Page As Infragistics.Win.UltraWinTabControl.UltraTab) Handles tbcMain.MONTabPageClicked
        If IsNothing(Page) Then
            Exit Sub
        End If
        If IsNothing(Page.TabPage) Then
            Exit Sub
        End If
        If Page.TabPage.Controls.Count = 0 Then
            Exit Sub
        End If

        ' Get the child classes that may need to have a Refresh performed automatically
        Dim ctlMy As Control
        ctlMy = Page.TabPage.Controls(0)
        If TypeOf ctlMy Is CTL_DataManager Then
            Dim ctlData As CTL_DataManager = ctlMy
            ctlData.MONRefresh()
            Exit Sub
        End If
    End Sub


    Public Sub MONHideMenu(ByVal p_strKey As String)

        ' Hide from the main
        Dim btn As ButtonTool

        ' Not found means a no-op, so hiding a key that was never added is ignored.
        btn = GetToolItem(p_strKey)
        If IsNothing(btn) Then
            Exit Sub
        End If
        ' SharedProps apply to every placement of the tool, so all its instances are hidden
        ' together.
        btn.SharedProps.Visible = False


    End Sub

    Public Sub MONShowMenu(ByVal p_strKey As String)
        ' Show the main
        Dim btn As ButtonTool
        btn = GetToolItem(p_strKey)
        If IsNothing(btn) Then
            Exit Sub
        End If
        btn.SharedProps.Visible = True


    End Sub

    ''' <summary>
    ''' Every item with this key is hidden, in every group. Groups themselves are not matched.
    ''' </summary>
    Public Sub MONHideExplorerItem(ByVal p_strKey As String)
        ' exbMain
        For Each group As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup In exbMain.Groups
            For Each itm As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem In group.Items
                If itm.Key = p_strKey Then
                    itm.Visible = False
                End If
            Next
        Next
    End Sub


    Public Sub MONShowExplorerItem(ByVal p_strKey As String)
        ' exbMain
        For Each group As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup In exbMain.Groups
            For Each itm As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem In group.Items
                If itm.Key = p_strKey Then
                    itm.Visible = True
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' The keys added here must match the cases in MONHandleItemClick and the keys toggled in
    ''' MONRefreshHelpMenu. The True arguments split the menu into five separated sections.
    ''' </summary>
    Public Sub MONAddHelpMenu()
        ' =============
        'Add the Help menu
        ' =============
        MONAddParentMenu("&Help", "Help")


        MONAddMenuItem("&Contents", "HelpContents", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.Contents))
        MONAddMenuItem("&Index", "HelpIndex", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.Contents))
        MONAddMenuItem("Sea&rch", "HelpSearch", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.Contents))
        MONAddMenuItem("Enter &Serial...", "HelpEnterSerial", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.SerialNumber), True)
        MONAddMenuItem("Acti&vate Product...", "HelpActivateProduct", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.Activation))
        MONAddMenuItem("&Buy Now...", "HelpBuyNow", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.BuyNow))
        MONAddMenuItem("Su&ggestion...", "HelpSuggestion", "Help", My.Resources.Suggestions, True)
        MONAddMenuItem("&Trouble Ticket...", "HelpTroubleTicket", "Help", My.Resources.TroubleTicket)
        MONAddMenuItem("&EVLARO Software Home...", "HelpFenviViaHome", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.Globe), True)
        MONAddMenuItem("&About...", "HelpAbout", "Help", My.Resources.Information, True)

        ' =============
        'Add the Help Explorer Bar Group
        ' =============

        MONAddExplorerBarGroup("Help", "Help", g.Resources.GetIcon(UTL_Resources.enuIcon.Help))

        MONAddExplorerBarItem("Contents", "HelpContents", g.Resources.GetIcon(UTL_Resources.enuIcon.Contents), "Help")


        MONAddExplorerBarItem("Index", "HelpIndex", g.Resources.GetIcon(UTL_Resources.enuIcon.Contents), "Help")

        MONAddExplorerBarItem("Search", "HelpSearch", g.Resources.GetIcon(UTL_Resources.enuIcon.Contents), "Help")

        MONAddExplorerBarItem("Enter Serial", "HelpEnterSerial", g.Resources.GetIcon(UTL_Resources.enuIcon.SerialNumber), "Help")


        MONAddExplorerBarItem("Activate Product", "HelpActivateProduct", g.Resources.GetIcon(UTL_Resources.enuIcon.Activation), "Help")

        MONAddExplorerBarItem("Buy Now", "HelpBuyNow", g.Resources.GetIcon(UTL_Resources.enuIcon.BuyNow), "Help")

        MONAddExplorerBarItem("Suggestion", "HelpSuggestion", My.Resources.Suggestions, "Help")

        MONAddExplorerBarItem("Trouble Ticket", "HelpTroubleTicket", My.Resources.TroubleTicket, "Help")

        MONAddExplorerBarItem("EVLARO Software Home", "HelpFenviViaHome", g.Resources.GetIcon(UTL_Resources.enuIcon.Globe), "Help")

        MONAddExplorerBarItem("About", "HelpAbout", My.Resources.Information, "Help")

    End Sub

    ''' <summary>
    ''' Handles keys from both the menu and the explorer bar. Unknown keys fall through and are
    ''' ignored. "FileExit" is handled here although it is not added here.
    ''' </summary>
    Public Sub MONHandleItemClick(ByVal p_strKey As String)
        Select Case p_strKey
            Case "HelpAbout" '?|&About...
                Dim frm As New UTF_About
                frm.ShowDialog()
            Case "FileExit" '&Exit
                System.Windows.Forms.Application.Exit()
            Case "HelpFenviViaHome"
                tbcMain.MONAddWebView("http://www.vendor.example/index.aspx", "EVLARO Software Home")
            Case "HelpBuyNow"
                tbcMain.MONAddWebView("http://www.vendor.example/Purchase.aspx", "Buy Now Page")
            Case "HelpActivateProduct"
                ' After an OK result the help items are re-evaluated so they match the new trial
                ' and activation state.
                Dim frm As New UTF_Activate(g.Security.GetTrialInfo)
                If frm.ShowDialog = DialogResult.OK Then
                    MONRefreshHelpMenu()
                End If
            Case "HelpEnterSerial"
                Dim frm As New UTF_SerialNumber
                If frm.ShowDialog = DialogResult.OK Then
                    MONRefreshHelpMenu()
                End If
            Case "HelpSuggestion"
                tbcMain.MONAddWebView("http://www.vendor.example/Suggestions.aspx", "Suggestions")
            Case "HelpTroubleTicket"
                tbcMain.MONAddWebView("http://www.vendor.example/Support.aspx", "Trouble Ticket")
            Case "HelpContents"
                ' The file is expected beside the executable, named after the product with its
                ' spaces removed. For example, the product name "My Tool" gives
                ' StartupPath\MyTool.chm.
                Dim strHelpFile As String = System.Windows.Forms.Application.StartupPath & "\" & System.Windows.Forms.Application.ProductName.Replace(" ", "") & ".chm"
                Dim fiHelp As New System.IO.FileInfo(strHelpFile)
                If fiHelp.Exists Then
                    System.Windows.Forms.Help.ShowHelp(Me, strHelpFile, System.Windows.Forms.HelpNavigator.TableOfContents)
                Else
                    MsgBox("Help file '" & strHelpFile & "' was not found!", MsgBoxStyle.OkOnly, "Help File Missing")
                End If
            Case "HelpIndex"
                Dim strHelpFile As String = System.Windows.Forms.Application.StartupPath & "\" & System.Windows.Forms.Application.ProductName.Replace(" ", "") & ".chm"
                Dim fiHelp As New System.IO.FileInfo(strHelpFile)
                If fiHelp.Exists Then
                    System.Windows.Forms.Help.ShowHelp(Me, strHelpFile, System.Windows.Forms.HelpNavigator.Index)
                Else
                    MsgBox("Help file '" & strHelpFile & "' was not found!", MsgBoxStyle.OkOnly, "Help File Missing")
                End If
            Case "HelpSearch"
                Dim strHelpFile As String = System.Windows.Forms.Application.StartupPath & "\" & System.Windows.Forms.Application.ProductName.Replace(" ", "") & ".chm"
                Dim fiHelp As New System.IO.FileInfo(strHelpFile)
                If fiHelp.Exists Then
                    System.Windows.Forms.Help.ShowHelp(Me, strHelpFile, System.Windows.Forms.HelpNavigator.Find, " ")
                Else
                    MsgBox("Help file '" & strHelpFile & "' was not found!", MsgBoxStyle.OkOnly, "Help File Missing")
                End If
        End Select
    End Sub


    ''' <summary>
    ''' This routine will hide the enter serial and purchase item unless you are an evaluation
    ''' </summary>
    Public Sub MONRefreshHelpMenu()
        MONShowMenu("HelpEnterSerial")
        MONShowExplorerItem("HelpEnterSerial")
        MONShowMenu("HelpBuyNow")
        MONShowExplorerItem("HelpBuyNow")
        Dim TrialInfo As UTL_Security.stuTrialInfo
        TrialInfo = g.Security.GetTrialInfo()
        If Not TrialInfo.TrialVersion Then
            ' Not evaluation (no need to enter serial number or buy rights)
            MONHideMenu("HelpEnterSerial")
            MONHideExplorerItem("HelpEnterSerial")
            MONHideMenu("HelpBuyNow")
            MONHideExplorerItem("HelpBuyNow")
            If TrialInfo.Activated Then
                MONHideMenu("HelpActivateProduct")
                MONHideExplorerItem("HelpActivateProduct")

            End If
        Else
            MONHideMenu("HelpActivateProduct")
            MONHideExplorerItem("HelpActivateProduct")
        End If
    End Sub

    Private Sub BSC_MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Show the form
        BackColor = Color.White
        g.DoEvents()
        ' Resumes the layout suspended in Load.
        MyBase.ResumeLayout()
        ' This runs after the host has added its items. If MONAddHelpMenu was never called, every
        ' show and hide here is a no-op.
        MONRefreshHelpMenu()
    End Sub


End Class
