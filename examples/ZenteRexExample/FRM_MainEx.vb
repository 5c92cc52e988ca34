''' <summary>
''' A short example of the ZenteRex calls that neither program makes: the data manager's extras,
''' the report window, the report warm-up and the settings store.
''' </summary>
Public Class FRM_MainEx
    Inherits ZenteRex.BSC_MainForm

    Private WithEvents m_dmContacts As ZenteRex.CTL_DataManager

    Private Sub FRM_MainEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'SET APPLICATION SPECIFIC SETTINGS
        Me.Text = "ZenteRex Example"

        'ADD THE MENU ITEMS
        MONAddParentMenu("&File", "File", "", False)
        MONAddMenuItem("E&xit", "FileExit", "File", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.ExitApplication), False)

        MONAddParentMenu("&View", "View", "", False)
        MONAddMenuItem("&Contacts", "ViewContacts", "View", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Documents), False)

        MONAddParentMenu("&Tools", "Tools", "", False)
        MONAddMenuItem("&Report Window", "ReportWindow", "Tools", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), False)
        MONAddMenuItem("&Warm Up Reports", "WarmUpReports", "Tools", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Report), False)
        MONAddMenuItem("&Store Setting...", "StoreSetting", "Tools", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Save), True)
        MONAddMenuItem("Re&ad Setting", "ReadSetting", "Tools", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Information), False)

        'ADD STANDARD STUFF
        MONAddHelpMenu()

        'DO THE INITIAL START UP
        ZenteRex.g.App.LoadDefaults("ZXMPL")
        If ZenteRex.g.App.LoadDatabase Then
            CreateTables()
        End If
    End Sub

    ''' <summary>
    ''' Contacts holds one column for each bound control of EDT_Contact. Its GroupID is the ID of a
    ''' row of Groups, which the lookup offers.
    ''' </summary>
    Private Sub CreateTables()
        Dim tblGroups As New ZenteRex.CLS_DatabaseTable("Groups")
        tblGroups.AddTextColumn("Name", 50)
        tblGroups.Create()
        For Each strGroup As String In New String() {"Family", "Friends", "Work"}
            ZenteRex.g.Data.DoCommand("INSERT INTO Groups ([Name]) VALUES ('" & strGroup & "')")
        Next

        Dim tblContacts As New ZenteRex.CLS_DatabaseTable("Contacts")
        With tblContacts
            .AddTextColumn("Name", 50)
            .AddBooleanColumn("Active")
            .AddTextColumn("Title", 10)
            .AddTextColumn("Kind", 20)
            .AddTextColumn("Phone", 12)
            .AddMemoColumn("Notes")
            .AddDateColumn("Birthday")
            .AddDateColumn("NextCall")
            .AddIntegerColumn("GroupID")
            .Create()
        End With
    End Sub

    Private Sub HandleItemClick(ByVal p_strKey As String)
        Dim viw As ZenteRex.CLS_GridViewSettings

        Select Case p_strKey
            Case "ViewContacts"
                viw = New ZenteRex.CLS_GridViewSettings
                viw.MONRenameColumn("NextCall", "Next Call")
                viw.MONResizeColumn("Name", 150)
                m_dmContacts = tbcMain.MONAddManager("SELECT * FROM Contacts", "Contacts", GetType(EDT_Contact), _
                                                     "Contacts", GetType(RPT_Contacts), viw)
                m_dmContacts.MONSetupCustom1("Show ID", ZenteRex.g.Resources.GetIcon(ZenteRex.UTL_Resources.enuIcon.Information))
                ' A hidden column takes effect at the next load of the list. That load rebuilds the
                ' grid's columns, so the grid settings are applied to them again.
                m_dmContacts.MONHideColumn("Notes")
                m_dmContacts.MONRefresh()
                viw.MONApplySettings(m_dmContacts.dtgMain)
            Case "ReportWindow"
                Dim frm As New ZenteRex.UTF_ReportViewer(New RPT_Contacts, ZenteRex.g.Data.GetData("SELECT Name, Phone FROM Contacts"))
                frm.Show()
            Case "WarmUpReports"
                ZenteRex.g.App.LoadActiveReports()
            Case "StoreSetting"
                ' InputBox gives "" when cancelled, which leaves the stored value alone.
                Dim strValue As String = InputBox("Value to store:", "Store Setting", ZenteRex.g.Settings.MONGetValue("Example", ""))
                If strValue <> "" Then ZenteRex.g.Settings.MONSetValue("Example", strValue)
            Case "ReadSetting"
                MsgBox("Stored value: " & ZenteRex.g.Settings.MONGetValue("Example", "(none)"), MsgBoxStyle.Information, "Read Setting")
            Case Else
                MONHandleItemClick(p_strKey)
        End Select
    End Sub

    ''' <summary>
    ''' The custom button and its context menu item pass the ID of the selected row.
    ''' </summary>
    Private Sub m_dmContacts_MONCustom1Clicked(ByVal p_intPrimaryKey As Integer) Handles m_dmContacts.MONCustom1Clicked
        MsgBox("Selected contact ID: " & p_intPrimaryKey, MsgBoxStyle.Information, "Show ID")
    End Sub

    Private Sub FRM_MainEx_MONExplorerBarItemClicked(ByVal p_strKey As String) Handles MyBase.MONExplorerBarItemClicked
        HandleItemClick(p_strKey)
    End Sub

    Private Sub FRM_MainEx_MONMenuItemClicked(ByVal p_strKey As String) Handles MyBase.MONMenuItemClicked
        HandleItemClick(p_strKey)
    End Sub
End Class
