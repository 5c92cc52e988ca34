''' <summary>
''' Sets up the home inventory main window. On load it titles the window and adds a File menu, a
''' Report menu and a Reports explorer bar group. It then loads the defaults under "HIMGR" and calls
''' CreateDatabase only when LoadDatabase returns True. Menu clicks and explorer bar clicks both go
''' to HandleItemClick, which opens one of three reports in a tab of tbcMain, each with its own SQL.
''' Any other key, such as FileExit, goes to the base form's MONHandleItemClick.
''' </summary>
Public Class FRM_MainEx
    Inherits ZenteRex.BSC_MainForm

    Private Sub FRM_MainEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'SET APPLICATION SPECIFIC SETTINGS
        Me.Text = "Home Inventory Manager"

        'ADD THE MENU ITEMS
        MONAddParentMenu("&File", "File", "", False)
        MONAddMenuItem("E&xit", "FileExit", "File", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.ExitApplication), False)

        MONAddParentMenu("&Report", "Report", "", False)
        MONAddMenuItem("&Categories", "CategoriesReport", "Report", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), False)
        MONAddMenuItem("&Items", "ItemsReport", "Report", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), False)
        MONAddMenuItem("&Manufacturers", "ManufacturersReport", "Report", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), False)

        'ADD THE EXPLORER BAR GROUPS
        MONAddExplorerBarGroup("Reports", "Reports", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report))
        MONAddExplorerBarItem("Categories", "CategoriesReport", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), "")
        MONAddExplorerBarItem("Items", "ItemsReport", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), "")
        MONAddExplorerBarItem("Manufacturers", "ManufacturersReport", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), "")

        'ADD STANDARD STUFF
        MONAddHelpMenu()

        'DO THE INITIAL START UP
        ZenteRex.g.App.LoadDefaults("HIMGR")
        If ZenteRex.g.App.LoadDatabase Then
            DatabaseLoader.CreateDatabase()
        End If
    End Sub

    ''' <summary>
    ''' The keys are the second arguments given to MONAddMenuItem and MONAddExplorerBarItem, so a
    ''' menu item and the explorer bar item with the same key open the same report.
    ''' </summary>
    Private Sub HandleItemClick(ByVal p_strKey As String)
        Select Case p_strKey
            Case "CategoriesReport"
                tbcMain.MONAddReport("Categories Report", GetType(RPT_Categories), _
                                     "SELECT Category, [Description] FROM Categories ORDER BY Category")
            Case "ItemsReport"
                ' The inner joins drop any item whose Category or Manufacturer ID has no matching
                ' row. The joined names are aliased so they don't clash with the Items columns
                ' Category and Manufacturer, which hold the IDs.
                tbcMain.MONAddReport("Items Report", GetType(RPT_Item), _
                                     "SELECT Items.*, Categories.Category AS CategoryName, Manufacturers.Name AS ManufacturerName " & _
                                     "FROM Items INNER JOIN Categories ON Items.Category = Categories.ID " & _
                                     "INNER JOIN Manufacturers ON Items.Manufacturer = Manufacturers.ID ORDER BY Categories.Category")
            Case "ManufacturersReport"
                tbcMain.MONAddReport("Manufacturers Report", GetType(RPT_Manufacturers), _
                                     "SELECT Name, Website, [Description] FROM Manufacturers ORDER BY Name")
            Case Else
                MONHandleItemClick(p_strKey)
        End Select
    End Sub

    ''' <summary>
    ''' Both click events go through HandleItemClick, so the menu and the explorer bar share one
    ''' dispatch.
    ''' </summary>
    Private Sub FRM_MainEx_MONExplorerBarItemClicked(ByVal p_strKey As String) Handles MyBase.MONExplorerBarItemClicked
        HandleItemClick(p_strKey)
    End Sub

    Private Sub FRM_MainEx_MONMenuItemClicked(ByVal p_strKey As String) Handles MyBase.MONMenuItemClicked
        HandleItemClick(p_strKey)
    End Sub
End Class
