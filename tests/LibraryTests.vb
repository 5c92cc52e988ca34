Imports ZenteRex

''' <summary>
''' The library's jobs, through the programs' main windows and the example, and the
''' rules they rest on.
''' </summary>
Public Class LibraryTests

    ''' <summary>Shows the Credit Card Manager; the trial dialog gets these answers, or Keep Testing.</summary>
    Private Shared Function StartCreditCards(ByVal ParamArray p_answers() As Object) As CreditCardManager.FRM_MainEx
        Dim main As New CreditCardManager.FRM_MainEx
        ' With no answers the trial dialog gets Keep Testing; answers that are passed replace that
        ' default entirely, so their first entry must handle whatever dialog the start shows
        ' first.
        Ui.Answer(If(p_answers.Length = 0, New Object() {"Keep Testing"}, p_answers))
        main.Show()
        ' DoEvents processes the messages still queued after Show, so the start has finished its
        ' work before the window is returned.
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Shows the example past the trial dialog, with its Contacts tab.</summary>
    Private Shared Function StartExampleContacts() As ZenteRexExample.FRM_MainEx
        Dim main As New ZenteRexExample.FRM_MainEx
        Ui.Answer("Keep Testing")
        main.Show()
        Application.DoEvents()
        ' Manager and Tabs read the selected tab, so the Contacts tab is opened here, before any
        ' test looks for its data manager.
        MenuItem(main, "View", "Contacts").PerformClick()
        Return main
    End Function

    ''' <summary>The menu item reached through these captions (without the &amp;).</summary>
    Private Shared Function MenuItem(ByVal p_main As Form, ByVal ParamArray p_path() As String) As ToolStripMenuItem
        ' The captions are matched one level at a time with ampersands removed, and each match's
        ' drop-down becomes the next level, e.g. ("File", "New", "Credit Card...") goes strip,
        ' File, New, Credit Card...; First throws when a caption is not found, and an empty path
        ' returns Nothing.
        Dim items As ToolStripItemCollection = FindStrip(p_main).Items
        Dim itm As ToolStripMenuItem = Nothing
        For Each caption As String In p_path
            itm = items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.Replace("&", "") = caption)
            items = itm.DropDownItems
        Next
        Return itm
    End Function

    Private Shared Function FindStrip(ByVal p_ctl As Control) As MenuStrip
        If TypeOf p_ctl Is MenuStrip Then Return CType(p_ctl, MenuStrip)
        ' Depth-first: the first child subtree that holds a MenuStrip wins, and Nothing comes back
        ' when every child search yields Nothing.
        Return p_ctl.Controls.Cast(Of Control).Select(Function(c) FindStrip(c)).FirstOrDefault(Function(m) m IsNot Nothing)
    End Function

    Private Shared Function Tabs(ByVal p_main As Form) As CTL_TabControl
        Return CType(Ui.Find(p_main, "tbcMain"), CTL_TabControl)
    End Function

    Private Shared Function Manager(ByVal p_main As Form) As CTL_DataManager
        ' The data manager is taken to be the first control of the selected tab's page, so the
        ' right tab must be selected first; on any other tab the cast throws.
        Return CType(Tabs(p_main).SelectedTab.TabPage.Controls(0), CTL_DataManager)
    End Function

    ''' <summary>A mouse press at a point of the control, as a click gives it.</summary>
    Private Shared Sub MouseDown(ByVal p_ctl As Control, ByVal p_x As Integer, ByVal p_y As Integer)
        ' OnMouseDown is protected, so it is reached through reflection; the control then handles
        ' a left-button single press at that point with no real mouse or window message involved.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(p_ctl, New Object() {New MouseEventArgs(MouseButtons.Left, 1, p_x, p_y, 0)})
    End Sub

    ''' <summary>
    ''' The answer for a dialog of type T. Another dialog that comes in its place, or the dialog
    ''' left open by the action, is closed, and an error is added to Ui.Seen, so that a broken job
    ''' fails its test without a hang.
    ''' </summary>
    Private Shared Function Given(Of T As Form)(ByVal p_action As Action(Of T)) As Action(Of Form)
        Return Sub(f)
                   Try
                       If TypeOf f Is T Then p_action(CType(f, T))
                   Catch ex As Exception
                       ' The error is recorded rather than thrown so that the dialog still gets
                       ' closed below, and the extra entry makes the test's comparison of Ui.Seen
                       ' fail.
                       Ui.Seen.Add("Error: " & ex.Message)
                   End Try
                   ' A button that sets a DialogResult has already ended the modal dialog;
                   ' DialogResult.None means nothing closed it, so it is closed here rather than
                   ' left to wait.
                   If f.DialogResult = DialogResult.None Then f.Close()
               End Sub
    End Function

    ''' <summary>Closes a message box (or whatever dialog came instead).</summary>
    Private Shared ReadOnly Dismiss As Action(Of Form) = Sub(f) f.Close()

    ''' <summary>
    ''' Cancel follows OK so that the dialog is closed even when OK leaves it open after refusing
    ''' the serial; the refusal message in between takes the next queued answer, which callers give
    ''' as Dismiss.
    ''' </summary>
    Private Shared Function TypeSerial(ByVal p_serial As String) As Action(Of Form)
        Return Given(Of UTF_SerialNumber)(Sub(f)
            Ui.Find(f, "txtSerial").Text = p_serial
            Ui.Click(f, "OK")
            Ui.Click(f, "Cancel")
        End Sub)
    End Function

    ''' <summary>The query's first column, its values joined by commas.</summary>
    Private Shared Function Values(ByVal p_sql As String) As String
        ' Every row of the first column is read as text; an empty string in an assert thus means
        ' either no rows or a single empty value.
        Return String.Join(",", g.Data.GetData(p_sql).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    Private Shared Sub AddCard(ByVal p_name As String)
        ' The row is written straight to the table without any form, so an open grid shows it only
        ' after it reloads, as the tab test relies on.
        g.Data.DoCommand("INSERT INTO CreditCards (Nickname, Balance, InterestRate, MinimumPayment) VALUES ('" & p_name & "', 1000, 12, 50)")
    End Sub

    Private Shared Sub AddContact(ByVal p_name As String)
        ' Every contact added this way has the same phone number, which the report window test
        ' expects to see next to the name.
        g.Data.DoCommand("INSERT INTO Contacts (Name, Active, Title, Kind, Phone, Notes, GroupID) VALUES ('" & p_name & "', 1, 'Dr', 'Customer', '555-000-0000', 'n', 1)")
    End Sub

    ''' <summary>The non-blank text lines of a report viewer's pages.</summary>
    Private Shared Function ReportLines(ByVal p_viewer As Control) As String
        Dim doc As DataDynamics.ActiveReports.Document.Document = CType(p_viewer, DataDynamics.ActiveReports.Viewer.Viewer).Document
        ' The trimmed, non-blank lines of all pages are joined with "|" in page order, so that one
        ' pattern such as "Ann.*\|Bob" can check their order across lines.
        Return String.Join("|", doc.Pages.SelectMany(Function(p) p.Lines).Select(Function(l) l.Text.Trim).Where(Function(t) t <> ""))
    End Function

    ''' <summary>
    ''' Reads the four labels of the About dialog opened from the Help menu.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsProductVersionCopyrightCompany()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards()
            Dim texts As New List(Of String)
            Ui.Answer(Given(Of UTF_About)(Sub(f)
                For Each name As String In {"lblProduct", "lblVersion", "lblCopyright", "lblCompany"}
                    texts.Add(Ui.Find(f, name).Text)
                Next
                Ui.Click(f, "Close")
            End Sub))
            MenuItem(main, "Help", "About...").PerformClick()
            ' Entry 0 of Seen is the trial dialog from the start, so entry 1 belongs to the About
            ' dialog.
            Assert.Matches("^About \S+", Ui.Seen(1))
            Assert.Matches("^Product:  \S+", texts(0))
            Assert.Matches("^Version \d+\.\d+\.\d+\.\d+$", texts(1))
            Assert.NotEqual("CtL_Label1", texts(2))
            Assert.Equal("Company:  Northwind Tools, A division of Example Holdings Inc.", texts(3))
        End Sub)
    End Sub

    ''' <summary>
    ''' A serial is refused both from the trial dialog and from the Help menu.
    ''' </summary>
    <Fact>
    Public Sub EnterSerialRefusesABadSerial()
        Ui.Run(Sub()
            Ui.NewDatabase()
            ' Enter Serial Number on the trial dialog opens the serial dialog, which TypeSerial
            ' fills with a short serial, and Dismiss takes the refusal; Keep Testing then closes
            ' the trial dialog. The answers are used in the order the dialogs open.
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards(Given(Of UTF_TrialVersion)(Sub(f)
                Ui.Click(f, "Enter Serial Number")
                Ui.Click(f, "Keep Testing")
            End Sub), TypeSerial("1234-5678-9012"), Dismiss)
            ' The same refusal through Help > Enter Serial..., this time with a 20-character
            ' serial.
            Ui.Answer(TypeSerial("ABCDEFGHIJKLMNOPQRST"), Dismiss)
            MenuItem(main, "Help", "Enter Serial...").PerformClick()
            ' Each dialog appears in Seen as its title, a colon and its message: the trial dialog,
            ' then the serial dialog and its refusal twice.
            Assert.Equal(New String() {"Trial Version: ", "Serial Number: ", "Invalid: Invalid Serial Number",
                                       "Serial Number: ", "Invalid: Invalid Serial Number"}, Ui.Seen)
            ' Neither serial was taken, so the program is still a trial version.
            Assert.True(g.Security.GetTrialInfo.TrialVersion)
        End Sub)
    End Sub

    ''' <summary>
    ''' Starts the licence service stand-in on a loopback port and points the library's setting at
    ''' it, in memory: Mono reads application settings only from the entry assembly's .config.
    ''' </summary>
    Private Shared Function StartLicenceService() As Diagnostics.Process
        Dim settings As Configuration.ApplicationSettingsBase = CType(GetType(g).Assembly.GetType("ZenteRex.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        settings("ZenteRex_com_fenvivia_www_WSFenviVia") = "http://127.0.0.1:8739/wsvendor.asmx"
        ' The test assembly's own folder, from its CodeBase, anchors the relative path to the
        ' service executable.
        Dim dir As String = IO.Path.GetDirectoryName(New Uri(GetType(LibraryTests).Assembly.CodeBase).LocalPath)
        Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(dir, "../../../../stubs/LicenseServer/bin/Release/net48/LicenseServer.exe"))
        Dim p As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """ http://127.0.0.1:8739/") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading one line waits until the process has written its first output, so no activation
        ' call goes out before then.
        p.StandardOutput.ReadLine()
        Return p
    End Function

    ''' <summary>
    ''' One start during the trial, then a start with a serial entered, which opens the activation
    ''' dialog against the local service.
    ''' </summary>
    <Fact>
    Public Sub ActivationShowsTheServiceRefusalAndRefusesAWrongKey()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards()
            Dim helpItems() As String = {"Enter Serial...", "Buy Now...", "Activate Product..."}
            ' During the trial, Enter Serial and Buy Now are shown and Activate Product is not:
            ' the first three expected values.
            Dim shown As List(Of Boolean) = helpItems.Select(Function(c) MenuItem(main, "Help", c).Available).ToList
            main.Close()
            ' A serial was entered (not a valid one), so the next start asks for activation.
            g.Data.DoCommand("UPDATE Application SET SerialNumber = 'ABCDEFGHIJKLMNOPQRST', SerialEnteredDate = '" & Now.ToShortDateString & "'")
            g.App.LoadDatabase = False
            Dim results As New List(Of DialogResult)
            Dim service As Diagnostics.Process = StartLicenceService()
            Try
                ' The activation dialog's three buttons in turn: the service's refusal message
                ' (Dismiss), the key dialog with a wrong key, whose refusal is also dismissed
                ' before Cancel, and finally Keep Using, whose result is kept.
                main = StartCreditCards(Given(Of UTF_Activate)(Sub(f)
                    Ui.Click(f, "Activate Over Internet")
                    Ui.Click(f, "Enter Activation Number")
                    Ui.Click(f, "Keep Using")
                    results.Add(f.DialogResult)
                End Sub), Dismiss, Given(Of UTF_EnterActivationKey)(Sub(f)
                    Ui.Find(f, "txtActivationKey").Text = "ABCDEFGHIJKLMNOPQRST"
                    Ui.Click(f, "OK")
                    Ui.Click(f, "Cancel")
                End Sub), Dismiss)
            Finally
                ' Killing the process in Finally ends it even when the start throws, and
                ' WaitForExit lets it finish before the test goes on.
                service.Kill()
                service.WaitForExit()
            End Try
            ' Once a serial is entered, only Activate Product is shown: the last three expected
            ' values.
            shown.AddRange(helpItems.Select(Function(c) MenuItem(main, "Help", c).Available))
            Ui.Answer(Given(Of UTF_Activate)(Sub(f)
                Ui.Click(f, "Exit")
                results.Add(f.DialogResult)
            End Sub))
            MenuItem(main, "Help", "Activate Product...").PerformClick()

            ' The first three values come from the trial start and the last three from the start
            ' after the serial was entered.
            Assert.Equal(New Boolean() {True, True, False, False, False, True}, shown)
            Assert.Equal(New String() {"Trial Version: ", "Activate Product: ", "Activation Failed: Activation is refused: this licence service issues no activation keys.",
                                       "Enter Activation Key: ", "Invalid: Invalid Activation Key", "Activate Product: "}, Ui.Seen)
            ' Keep Using ends the dialog with OK, Exit with Cancel.
            Assert.Equal("OK,Cancel", String.Join(",", results))
            Assert.False(g.Security.GetTrialInfo.Activated)
        End Sub)
    End Sub

    ''' <summary>
    ''' Vendor pages open a window from the trial dialog but a tab from the menu.
    ''' </summary>
    <Fact>
    Public Sub VendorPagesOpenOrReselectTheirBrowserTab()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim browsers As Integer
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards(Given(Of UTF_TrialVersion)(Sub(f)
                Ui.Click(f, "Buy Now")
                ' From the trial dialog, Buy Now opens a separate visible browser window, counted
                ' before Keep Testing closes the dialog.
                browsers = Ui.OpenForms.Where(Function(w) TypeOf w Is UTF_WebBrowser AndAlso w.Visible).Count
                Ui.Click(f, "Keep Testing")
            End Sub))
            ' Four different pages give four tabs; the second Suggestion... selects its existing
            ' tab instead of adding a fifth, which is why Suggestions ends up selected.
            For Each caption As String In {"Buy Now...", "Suggestion...", "Trouble Ticket...", "EVLARO Software Home...", "Suggestion..."}
                MenuItem(main, "Help", caption).PerformClick()
            Next
            Assert.Equal(1, browsers)
            Assert.Equal(New String() {"Buy Now Page", "Suggestions", "Trouble Ticket", "EVLARO Software Home"}, Tabs(main).Tabs.Select(Function(t) t.Text))
            Assert.Equal("Suggestions", Tabs(main).SelectedTab.Text)
            ' The tab's page holds the embedded browser control.
            Assert.IsType(Of CTL_WebBrowser)(Tabs(main).SelectedTab.TabPage.Controls(0))
        End Sub)
    End Sub

    <Fact>
    Public Sub HelpSaysTheHelpFileIsMissing()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards()
            ' The answers in order: three missing-help messages for Contents, Index and Search,
            ' then the credit card edit form, whose Help button raises a fourth message, taken by
            ' the last Dismiss, before Cancel closes the form.
            Ui.Answer(Dismiss, Dismiss, Dismiss, Given(Of CreditCardManager.EDT_CreditCard)(Sub(f)
                Ui.Click(f, "cmdHelp")
                Ui.Click(f, "Cancel")
            End Sub), Dismiss)
            For Each caption As String In {"Contents", "Index", "Search"}
                MenuItem(main, "Help", caption).PerformClick()
            Next
            MenuItem(main, "File", "New", "Credit Card...").PerformClick()
            ' The expected text joins the startup path with a backslash and the product name
            ' without spaces, plus .chm, so a product named "A B" gives "AB.chm".
            Dim missing As String = "Help File Missing: Help file '" & Application.StartupPath & "\" & Application.ProductName.Replace(" ", "") & ".chm' was not found!"
            ' The edit form shows up in Seen between the menu messages and its own missing-help
            ' message.
            Assert.Equal(New String() {"Trial Version: ", missing, missing, missing, "Add/Edit Credit Card: ", missing}, Ui.Seen)
        End Sub)
    End Sub

    <Fact>
    Public Sub TabCloseButtonClosesTheSelectedTabAndAManagerTabRefreshes()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards()
            MenuItem(main, "View", "Credit Cards").PerformClick()
            ' The manager is captured while its tab is selected, because opening the Suggestions
            ' page next moves the selection away.
            Dim dm As CTL_DataManager = Manager(main)
            MenuItem(main, "Help", "Suggestion...").PerformClick()
            Dim tbc As CTL_TabControl = Tabs(main)
            Dim before As Integer = dm.dtgMain.Rows.Count
            AddCard("Visa")
            ' A press near the left end of the header row lands on the first tab, Credit Cards;
            ' selecting it reloads its grid, which is how the card written behind its back shows
            ' up (0 rows before, 1 after).
            MouseDown(tbc, 8, 12)
            Assert.Equal("Credit Cards", tbc.SelectedTab.Text)
            Assert.Equal(New Integer() {0, 1}, New Integer() {before, dm.dtgMain.Rows.Count})
            ' The close button sits at the right end of the tab header.
            MouseDown(tbc, tbc.Width - 15, 12)
            ' Closing acts on the selected tab, so Credit Cards goes and Suggestions remains.
            Assert.Equal(New String() {"Suggestions"}, tbc.Tabs.Select(Function(t) t.Text))
        End Sub)
    End Sub

    ''' <summary>
    ''' Two values are stored through the example's input dialog and read back.
    ''' </summary>
    <Fact>
    Public Sub SettingsKeepValuesInTheSettingsTable()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As ZenteRexExample.FRM_MainEx = StartExampleContacts()
            Dim typed As New List(Of String)
            For Each v As String In {"blue", "Bob's red"}
                ' The copy gives each queued answer its own value rather than the shared loop
                ' variable.
                Dim value As String = v
                Ui.Answer(New Action(Of Form)(Sub(f)
                    ' A plain action rather than Given, so whatever dialog comes is expected to
                    ' hold a text box; its text before typing shows what was stored before, ""
                    ' then "blue".
                    Dim box As TextBox = f.Controls.OfType(Of TextBox).First
                    typed.Add(box.Text)
                    box.Text = value
                    Ui.Click(f, "OK")
                End Sub))
                MenuItem(main, "Tools", "Store Setting...").PerformClick()
            Next
            Ui.Answer(Dismiss)
            MenuItem(main, "Tools", "Read Setting").PerformClick()
            Assert.Equal(New String() {"", "blue"}, typed)
            ' Read Setting shows the last value stored, its apostrophe kept.
            Assert.Equal("Read Setting: Stored value: Bob's red", Ui.Seen.Last)
            ' One row for the key Example: the second store replaced the first instead of adding
            ' another row, since Values would join two rows with a comma.
            Assert.Equal("Example=Bob's red", Values("SELECT [Key] || '=' || [Value] FROM Settings"))
        End Sub)
    End Sub

    ''' <summary>Fills every bound control of the contact form, the group through the lookup's search dialog, and saves.</summary>
    Private Shared Sub FillContact(ByVal f As Form, ByVal p_name As String, ByVal p_active As Boolean, ByVal p_title As String, ByVal p_phone As String, ByVal p_born As Date, ByVal p_nextCall As String, ByVal p_notes As String)
        Ui.Find(f, "txtName").Text = p_name
        CType(Ui.Find(f, "chkActive"), CheckBox).Checked = p_active
        Ui.Find(f, "cboTitle").Text = p_title
        Ui.Find(f, "txtPhone").Text = p_phone
        CType(Ui.Find(f, "dtpBirthday"), DateTimePicker).Value = p_born
        Ui.Find(f, "dteNextCall").Text = p_nextCall
        Ui.Find(f, "txtNotes").Text = p_notes
        ' The search button inside the lookup opens a lookup dialog, which must be the next answer
        ' in the queue, as PickGroup gives it.
        Ui.Click(Ui.Find(f, "lkpGroup"), "cmdSearch")
        Ui.Click(f, "Save")
    End Sub

    Private Shared Function PickGroup(ByVal p_name As String) As Action(Of Form)
        Return Given(Of UTF_Lookup)(Sub(f)
            For Each r As DataGridViewRow In CType(Ui.Find(f, "grdMain"), DataGridView).Rows
                ' Only the row whose second cell holds the name stays selected and every other row
                ' is cleared, so OK returns that group.
                r.Selected = CStr(r.Cells(1).Value) = p_name
            Next
            Ui.Click(f, "OK")
        End Sub)
    End Function

    Private Shared Function ContactRow() As String
        ' The first contact and its group name, with fields joined by "|" in column order, so that
        ' a whole record compares as one string.
        Return String.Join("|", g.Data.GetData("SELECT c.*, g.Name FROM Contacts c JOIN Groups g ON g.ID = c.GroupID").Tables(0).Rows(0).ItemArray)
    End Function

    <Fact>
    Public Sub EditFormLoadsInsertsAndUpdatesEveryBoundControl()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As ZenteRexExample.FRM_MainEx = StartExampleContacts()
            Dim born As New Date(1980, 5, 6)
            ' The edit form and then the lookup dialog that FillContact opens from it.
            Ui.Answer(Given(Of ZenteRexExample.EDT_Contact)(Sub(f) FillContact(f, "Ann O'Neil", True, "Dr", "5551234567", born, "12/24/2030", "Tea, no sugar")), PickGroup("Work"))
            Ui.Click(Manager(main), "cmdAdd")
            Dim inserted As String = ContactRow()
            Dim loaded As New List(Of String)
            Ui.Answer(Given(Of ZenteRexExample.EDT_Contact)(Sub(f)
                For Each name As String In {"txtPrimaryKey", "txtName", "optKind", "cboTitle", "txtPhone", "dteNextCall", "txtNotes"}
                    loaded.Add(Ui.Find(f, name).Text)
                Next
                loaded.Add(Ui.Find(Ui.Find(f, "lkpGroup"), "txtMain").Text)
                loaded.Add(CType(Ui.Find(f, "chkActive"), CheckBox).Checked.ToString)
                loaded.Add(CType(Ui.Find(f, "dtpBirthday"), DateTimePicker).Value.ToShortDateString)
                FillContact(f, "Ann Smith", False, "Ms", "5559876543", born.AddDays(1), "1/2/2031", "Coffee")
            End Sub), PickGroup("Family"))
            Ui.Click(Manager(main), "cmdEdit")
            ' The inserted record: ID 1, the phone stored with dashes, Kind Customer although
            ' FillContact never sets it, and the group Work with ID 3.
            Assert.Equal("1|Ann O'Neil|True|Dr|Customer|555-123-4567|Tea, no sugar|" & born.ToShortDateString & "|12/24/2030|3|Work", inserted)
            ' The loaded texts follow the order read above: seven boxes, the group text, the check
            ' box and the birthday.
            Assert.Equal(New String() {"1", "Ann O'Neil", "Customer", "Dr", "555-123-4567", "12/24/2030", "Tea, no sugar", "Work", "True", born.ToShortDateString}, loaded)
            ' After the edit, every field FillContact sets is replaced and the group becomes
            ' Family, ID 1.
            Assert.Equal("1|Ann Smith|False|Ms|Customer|555-987-6543|Coffee|" & born.AddDays(1).ToShortDateString & "|1/2/2031|1|Family", ContactRow())
            ' The grid shows the edited name without a refresh click.
            Assert.Equal("Ann Smith", Manager(main).dtgMain.Rows(0).Cells("Name").Value)
        End Sub)
    End Sub

    ''' <summary>
    ''' A new contact with an empty name and a bad date goes through the error viewer twice.
    ''' </summary>
    <Fact>
    Public Sub ValidationErrorsShowInTheViewerAndGotoControlFocusesTheControl()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As ZenteRexExample.FRM_MainEx = StartExampleContacts()
            Dim shown As New List(Of String)
            Ui.Answer(Given(Of ZenteRexExample.EDT_Contact)(Sub(f)
                ' The required name stays empty and the date is invalid, so Save finds two errors;
                ' after Goto Control the focused control's name is recorded, then Save runs again.
                Ui.Find(f, "dteNextCall").Text = "13/45/2030"
                Ui.Click(f, "Save")
                shown.Add(f.ActiveControl.Name)
                Ui.Click(f, "Save")
                f.Close()
            End Sub), Given(Of UTF_ErrorViewer)(Sub(v)
                shown.Add(Ui.Find(v, "lblError").Text)
                Ui.Click(v, "Next")
                shown.Add(Ui.Find(v, "lblError").Text)
                Ui.Click(v, "Goto Control")
            End Sub), Given(Of UTF_ErrorViewer)(Sub(v)
                shown.Add(Ui.Find(v, "lblError").Text)
                Ui.Click(v, "Close")
            End Sub), "Yes")
            Ui.Click(Manager(main), "cmdAdd")
            Dim required As String = "Error 1 of 2:" & vbCrLf & vbCrLf & "This field is required."
            ' First viewer: both errors, then Goto Control focuses dteNextCall; the second viewer
            ' again starts with the required error.
            Assert.Equal(New String() {required, "Error 2 of 2:" & vbCrLf & vbCrLf & "The date '13/45/2030' is invalid", "dteNextCall", required}, shown)
            ' No contact was saved.
            Assert.Equal("0", g.Data.GetSingleValue("SELECT COUNT(*) FROM Contacts"))
        End Sub)
    End Sub

    ''' <summary>An edit form of Things whose bound controls sit in a group box, a bound control last.</summary>
    Private Class EDT_Thing
        Inherits BSC_Edit
        Public ReadOnly Caption As New CTL_Label With {.MONDatabaseField = "Name"}
        Public ReadOnly Kind As New CTL_Option With {.MONDatabaseField = "Kind"}
        Public ReadOnly Group As New CTL_Lookup With {.MONDatabaseField = "GroupID", .MONLookupTable = "Groups", .MONDisplayField = "Name"}
        Public ReadOnly Seen As New CTL_DateTimePicker With {.MONDatabaseField = "Seen"}
        Public ReadOnly Amount As New CTL_CurrencyEdit With {.MONDatabaseField = "Pay"}
        Public ReadOnly Count As New CTL_Numeric With {.MONDatabaseField = "Age", .MONDecimalPlaces = 0, .MONWholeDigitPlaces = 3}
        ''' <summary>
        ''' Listed in the order the tests index: label, option, lookup, picker, amount, count; the
        ''' fourth, the picker, is the one that passes the required check.
        ''' </summary>
        Public ReadOnly Bound() As IDataControl = {Caption, Kind, Group, Seen, Amount, Count}

        Public Sub New()
            MONTable = "Things"
            ' Set as the designer sets them on an edit form, so that loading changes no window style.
            Text = "Add/Edit Thing"
            FormBorderStyle = FormBorderStyle.FixedSingle
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            Dim box As New GroupBox
            ' The bound controls sit one level down inside the box, while the primary key control
            ' is added to the form itself.
            box.Controls.AddRange(Bound.Cast(Of Control).ToArray)
            Controls.Add(New CTL_PrimaryKey)
            Controls.Add(box)
        End Sub

        ''' <summary>The texts shown: label, option, lookup, amount, count.</summary>
        Public Function Texts() As String()
            ' The lookup's shown name is read from its inner txtMain box.
            Return New String() {Caption.Text, Kind.Text, Ui.Find(Group, "txtMain").Text, Amount.Text, Count.Text}
        End Function
    End Class

    ''' <summary>Opens the form as the data manager does; the answer acts on it and closes it.</summary>
    Private Shared Sub OpenThing(ByVal p_frm As EDT_Thing, ByVal p_act As Action(Of EDT_Thing))
        ' The answer is queued before ShowDialog, which returns once the action, or Given, has
        ' closed the form.
        Ui.Answer(Given(p_act))
        p_frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Bound controls in a group box: marking one dirty reaches the form; insert, view and update
    ''' save and load them; each control's check tells its result; NULL fields load empty.
    ''' </summary>
    <Fact>
    Public Sub EditFormSavesGroupedControlsAndLoadsNullFields()
        Ui.Run(Sub()
            Ui.NewDatabase()
            ' A fresh database gets the Groups and Things tables written here by hand, with Groups
            ' row 1 named Work.
            g.Data.CreateDatabase("ZXMPL")
            g.Data.DoCommand("CREATE TABLE Groups ([ID] Int32 IDENTITY(1,1), [Name] Varchar(20))")
            g.Data.DoCommand("INSERT INTO Groups ([Name]) VALUES ('Work')")
            g.Data.DoCommand("CREATE TABLE Things ([ID] Int32 IDENTITY(1,1), [Name] Varchar(20), [Kind] Varchar(20), [GroupID] Int32, [Seen] Date, [Pay] Currency, [Age] Int32)")
            Dim row As String = "SELECT Name || '|' || Kind || '|' || GroupID || '|' || Seen || '|' || Pay || '|' || Age FROM Things"
            OpenThing(New EDT_Thing, Sub(f)
                For Each c As IDataControl In f.Bound
                    ' Marking every bound control dirty must make the form report itself dirty.
                    c.MONDirty = True
                Next
                Assert.True(f.MONDirty)
                f.Caption.Text = "Ann"
                f.Kind.Text = "Customer"
                f.Group.MONPrimaryKey = 1
                f.Seen.Value = #1/2/2030#
                f.Amount.Text = "12.5"
                f.Count.Text = "42"
                Assert.True(f.MONSave())
                ' Save in the default mode inserts the row, and Pay comes back as 12.5.
                Assert.Equal("Ann|Customer|1|" & #1/2/2030#.ToShortDateString & "|12.5|42", Values(row))
            End Sub)
            OpenThing(New EDT_Thing With {.MONMode = BSC_Edit.enuMode.MD_VIEW, .MONPrimaryKey = 1}, Sub(f)
                ' View mode with key 1 loads every control, and the lookup turns GroupID 1 into
                ' the name Work.
                Assert.Equal(New String() {"Ann", "Customer", "Work", "12.5", "42"}, f.Texts)
                Assert.Equal(#1/2/2030#, f.Seen.Value.Date)
                Assert.True(f.Bound.All(Function(c) c.MONValidate(New CLS_ErrorCollector)))
            End Sub)
            OpenThing(New EDT_Thing With {.MONMode = BSC_Edit.enuMode.MD_EDIT, .MONPrimaryKey = 1}, Sub(f)
                ' Edit mode with key 1 saves back to the same row, so only Age changes.
                f.Count.Text = "43"
                Assert.True(f.MONSave())
                Assert.EndsWith("|43", Values(row))
            End Sub)
            ' Required and empty, each control fails its check; the picker always holds a date.
            OpenThing(New EDT_Thing, Sub(f)
                For Each c As IDataControl In f.Bound
                    c.MONRequired = True
                Next
                ' In Bound order: label, option and lookup fail, the picker passes, and amount and
                ' count fail.
                Assert.Equal(New Boolean() {False, False, False, True, False, False}, f.Bound.Select(Function(c) c.MONValidate(New CLS_ErrorCollector)))
            End Sub)
            ' This row holds only an ID, 2, with every other field NULL.
            g.Data.DoCommand("INSERT INTO Things ([Name]) VALUES (NULL)")
            OpenThing(New EDT_Thing With {.MONMode = BSC_Edit.enuMode.MD_EDIT, .MONPrimaryKey = 2}, Sub(f)
                ' NULL fields load as empty text in every control that shows text.
                Assert.Equal(New String() {"", "", "", "", ""}, f.Texts)
            End Sub)
            ' Each of the five opens of the form is recorded with the form's own caption as its
            ' title.
            Assert.Equal(New String() {"Add/Edit Thing: ", "Add/Edit Thing: ", "Add/Edit Thing: ", "Add/Edit Thing: ", "Add/Edit Thing: "}, Ui.Seen)
        End Sub)
    End Sub

    ''' <summary>
    ''' The Contacts manager's column setup, its custom command with and without a selection, its
    ''' report and a grid filter.
    ''' </summary>
    <Fact>
    Public Sub ManagerCustomButtonHiddenColumnsGridSettingsAndReport()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As ZenteRexExample.FRM_MainEx = StartExampleContacts()
            Dim dm As CTL_DataManager = Manager(main)
            Dim cols As DataGridViewColumnCollection = dm.dtgMain.Columns
            ' The header and width come from the manager's column setup: NextCall is headed "Next
            ' Call" and Name is 150 wide.
            Assert.Equal(New Object() {"Next Call", 150}, New Object() {cols("NextCall").HeaderText, cols("Name").Width})
            ' With no row selected, Edit says so and the custom menu item raises nothing.
            Ui.Answer(Dismiss)
            Ui.Click(dm, "cmdEdit")
            dm.dtgMain.ContextMenuStrip.Items("mniCustom1").PerformClick()
            ' Skip(1) drops the trial entry, which leaves only Edit's message; the menu item
            ' raised none.
            Assert.Equal(New String() {"Invalid Row: You must select a valid row first"}, Ui.Seen.Skip(1))
            AddContact("Ann")
            AddContact("Bob")
            ' Refresh loads the two contacts written behind the grid's back.
            Ui.Click(dm, "cmdRefresh")
            cols = dm.dtgMain.Columns
            ' After the reload, ID and Notes are hidden and Phone is shown.
            Assert.Equal(New Boolean() {False, False, True}, New Boolean() {cols("ID").Visible, cols("Notes").Visible, cols("Phone").Visible})
            dm.dtgMain.ClearSelection()
            ' Row 1 is Bob, the second contact, ID 2.
            dm.dtgMain.Rows(1).Selected = True
            Ui.Answer(Dismiss, Dismiss)
            dm.cmdCustom1.PerformClick()
            dm.dtgMain.ContextMenuStrip.Items("mniCustom1").PerformClick()
            ' The button and the menu item each show the selected ID 2; Skip(2) drops the trial
            ' entry and the earlier message.
            Assert.Equal(New String() {"Show ID: Selected contact ID: 2", "Show ID: Selected contact ID: 2"}, Ui.Seen.Skip(2))
            dm.cmdReport.PerformClick()
            Assert.Equal("Contacts Report", Tabs(main).SelectedTab.Text)
            ' The manager's report opens in its own tab, Ann's line before Bob's.
            Assert.Matches("Ann.*\|Bob", ReportLines(Tabs(main).SelectedTab.TabPage.Controls(0)))
            ' A filter in the grid settings keeps only the rows it names.
            Dim viw As New CLS_GridViewSettings With {.MONFilter = "Name = 'Bob'"}
            ' Applied to the loaded grid, the filter leaves only the rows that match.
            viw.MONApplySettings(dm.dtgMain)
            Assert.Equal(New String() {"Bob"}, dm.dtgMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)))
        End Sub)
    End Sub

    ''' <summary>
    ''' Tools &gt; Report Window shows the contacts in a separate viewer form, and Warm Up Reports
    ''' ends with a message.
    ''' </summary>
    <Fact>
    Public Sub ReportWindowShowsTheRowsAndReportsWarmUp()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As ZenteRexExample.FRM_MainEx = StartExampleContacts()
            AddContact("Ann")
            MenuItem(main, "Tools", "Report Window").PerformClick()
            ' Single requires exactly one report viewer form to be open.
            Dim viewer As Form = Ui.OpenForms.OfType(Of UTF_ReportViewer).Single
            ' A header line and one line per contact, with runs of spaces collapsed.
            Assert.Equal("Name Phone|Ann 555-000-0000", Text.RegularExpressions.Regex.Replace(ReportLines(viewer.Controls.OfType(Of DataDynamics.ActiveReports.Viewer.Viewer).Single), " +", " "))
            Ui.Answer(Dismiss)
            MenuItem(main, "Tools", "Warm Up Reports").PerformClick()
            ' The last dialog's entry, its title and message, ends in ": Done".
            Assert.EndsWith(": Done", Ui.Seen.Last)
        End Sub)
    End Sub

    <Fact>
    Public Sub SqlStatementsQuoteValuesAndTheTableStatementRuns()
        Ui.Run(Sub()
            Ui.NewDatabase()
            g.Data.CreateDatabase("CCMGR")
            ' One column of each kind the table builder offers, created in a fresh database.
            Dim t As New CLS_DatabaseTable("People")
            t.AddTextColumn("Name", 20)
            t.AddBooleanColumn("Active")
            t.AddCurrencyColumn("Pay")
            t.AddDateColumn("Born")
            t.AddDateTimeColumn("Seen")
            t.AddDoubleColumn("Rate")
            t.AddIntegerColumn("Age")
            t.AddMemoColumn("Notes")
            t.Create()
            ' A row without any one of the NOT NULL columns is refused; the dates may be left out.
            Dim counts As New List(Of Integer)
            ' Each pass leaves out one column, and the last, "", leaves out none; AddValue writes
            ' "1" unquoted into every column it is given.
            For Each skip As String In {"Name", "Active", "Pay", "Rate", "Age", "Notes", ""}
                Dim row As New CLS_SQLInsert("People")
                For Each c As String In {"Name", "Active", "Pay", "Rate", "Age"}.Where(Function(n) n <> skip)
                    row.AddValue(c, "1")
                Next
                If skip <> "Notes" Then row.AddString("Notes", "O'Brien")
                ' Dismiss is queued before each command for the error message that a refused
                ' insert shows.
                Ui.Answer(Dismiss)
                counts.Add(row.DoSQLCommand)
            Next
            ' DoSQLCommand gives -1 for a refused insert and the number of rows written, 1,
            ' otherwise.
            Assert.Equal(New Integer() {-1, -1, -1, -1, -1, -1, 1}, counts)

            Dim ins As New CLS_SQLInsert("People")
            ins.AddString("Name", "O'Brien")
            ins.AddString("Notes", "")
            ins.AddValue("Age", "42")
            ' With False as the second argument column names come out without brackets, and a
            ' Nothing string is written as an empty quoted one.
            Dim plain As New CLS_SQLInsert("People", False)
            plain.AddString("Notes", Nothing)
            Dim upd As New CLS_SQLUpdate("People")
            upd.AddString("Name", "D'Arcy")
            upd.AddValue("Age", "43")
            ' Apostrophes are doubled inside quoted strings; the update's argument becomes its
            ' WHERE clause, and a blank argument leaves the clause off.
            Assert.Equal(New String() {"INSERT INTO People ([Name], [Notes], [Age]) VALUES ('O''Brien', '', 42)", "INSERT INTO People (Notes) VALUES ('')",
                                       "UPDATE People SET [Name] = 'D''Arcy', [Age] = 43 WHERE ID = 7", "UPDATE People SET [Name] = 'D''Arcy', [Age] = 43"},
                         New String() {ins.GetSQLStatement, plain.GetSQLStatement, upd.GetSQLStatement("ID = 7"), upd.GetSQLStatement(" ")})
            upd.PrimaryKeyValue = 1
            ' With PrimaryKeyValue set, the update reaches the table's single row, whose ID is 1.
            Assert.Equal(1, upd.DoSQLCommand)
            ' Name and Age changed, Notes still holds O'Brien, and both dates are empty after
            ' IFNULL.
            Assert.Equal("1|D'Arcy|43|O'Brien|", Values("SELECT ID || '|' || Name || '|' || Age || '|' || Notes || '|' || IFNULL(Born, '') || IFNULL(Seen, '') FROM People"))
        End Sub)
    End Sub

    <Fact>
    Public Sub DataManagerReselectsANeighbourAfterADelete()
        Ui.Run(Sub()
            Ui.NewDatabase()
            Dim main As CreditCardManager.FRM_MainEx = StartCreditCards()
            For Each n As String In {"A", "B", "C", "D"}
                AddCard(n)
            Next
            MenuItem(main, "View", "Credit Cards").PerformClick()
            Dim grid As DataGridView = Manager(main).dtgMain
            Dim selected As New List(Of Boolean)
            ' B goes and the row below it (C) is selected; then the last row (D) goes and the row above it (C).
            For Each i As Integer In {1, 2}
                ' Clearing first leaves row i as the only selected row when Delete runs.
                grid.ClearSelection()
                grid.Rows(i).Selected = True
                ' "OK" answers the confirmation that Delete asks for.
                Ui.Answer("OK")
                ' The Delete button lives on the grid's parent, the data manager.
                Ui.Click(grid.Parent, "cmdDelete")
                selected.Add(grid.Rows(1).Selected)
            Next
            Assert.Equal(New Boolean() {True, True}, selected)
            Assert.Equal("C", grid.Rows(1).Cells("Nickname").Value)
            ' Only A and C remain in the table.
            Assert.Equal("A,C", Values("SELECT Nickname FROM CreditCards ORDER BY ID"))
        End Sub)
    End Sub

    <Fact>
    Public Sub MoneyShowsTwoDecimals()
        Dim m As New UTL_Math
        ' Two decimals, rounded, with no thousands separator: 3.14159 gives 3.14, 0.1 + 0.2 gives
        ' 0.30 and -2.009 gives -2.01.
        Assert.Equal(New String() {"10.00", "1234.50", "3.14", "0.30", "-2.01"},
                     New String() {m.Money(10), m.Money(1234.5), m.Money(3.14159), m.Money(0.1 + 0.2), m.Money(-2.009)})
        ' A culture that writes a comma for the decimal point gives the same text.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("1234.50", m.Money(1234.5))
        Finally
            ' The culture is restored in Finally so that later code on this thread keeps it even
            ' when the assert fails.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>A serial from its groups (key, six digits, version, tail), each at the places the check reads.</summary>
    Private Shared Function Serial(ByVal p_key As String, ByVal p_digits As String, ByVal p_version As String, ByVal p_tail As String) As String
        ' All 20 places start as X; the four groups fill 5 + 6 + 2 + 4 = 17 of them, so places 3,
        ' 16 and 19 stay X.
        Dim c() As Char = New String("X"c, 20).ToCharArray
        Dim places()() As Integer = {New Integer() {11, 1, 8, 13, 9}, New Integer() {4, 12, 6, 0, 17, 7}, New Integer() {10, 5}, New Integer() {2, 14, 15, 18}}
        Dim parts() As String = {p_key, p_digits, p_version, p_tail}
        For i As Integer = 0 To 3
            For j As Integer = 0 To places(i).Length - 1
                ' The group's j-th character goes to its j-th listed place, e.g. the key's first
                ' character to index 11 and its second to index 1; a group shorter than its list
                ' throws.
                c(places(i)(j)) = parts(i)(j)
            Next
        Next
        Return New String(c)
    End Function

    <Fact>
    Public Sub SecurityChecksRefuseWrongSerialsAndKeys()
        Ui.Run(Sub()
            Ui.NewDatabase()
            g.Data.CreateDatabase("CCMGR")
            ' The major version as two digits, e.g. "3" becomes "03", and other is the next one,
            ' "04".
            Dim ver As String = CInt(Application.ProductVersion.Split("."c)(0)).ToString("00")
            Dim other As String = (CInt(ver) + 1).ToString("00")
            ' Each serial fails one check only: length, key, digits, version, tail. None is valid.
            For Each s As String In {Serial("CCMGR", "123456", ver, "KPZX").Substring(1), Serial("CCMGX", "123456", ver, "KPZN"),
                                     Serial("CCMGR", "12345A", ver, "KPZN"), Serial("CCMGR", "123456", other, "KPZN"), Serial("CCMGR", "123456", ver, "KPZX")}
                ' The serial itself is the failure message, so a failing case names its serial.
                Assert.False(g.Security.IsSerialValid(s), s)
            Next
            Dim hardware As String = g.Security.GetHardwareKey
            ' An empty key, the hardware key itself and 20 As are all refused for this serial.
            For Each k As String In {"", hardware, New String("A"c, 20)}
                Assert.False(g.Security.IsActivationKeyValid("ABCDEFGHIJKLMNOPQRST", hardware, k), k)
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub TrialInfoCountsDaysLeftAndExpires()
        Ui.Run(Sub()
            Ui.NewDatabase()
            g.Data.CreateDatabase("CCMGR")
            Dim found As New List(Of Object)
            ' Install dates 10 and 30 days back give 20 and 0 days left, the second one expired.
            For Each d As Integer In {-10, -30}
                g.Data.DoCommand("UPDATE Application SET InstallDate = '" & Now.AddDays(d).ToShortDateString & "'")
                Dim info As UTL_Security.stuTrialInfo = g.Security.GetTrialInfo
                found.AddRange(New Object() {info.TrialVersion, info.DaysLeftInTrial, info.TrialExpired})
            Next
            ' Serials entered 25 and 40 days back end the trial and give 5 and -10 days left to
            ' activate, the second one expired.
            For Each d As Integer In {-25, -40}
                g.Data.DoCommand("UPDATE Application SET SerialNumber = 'ABCDEFGHIJKLMNOPQRST', SerialEnteredDate = '" & Now.AddDays(d).ToShortDateString & "'")
                Dim info As UTL_Security.stuTrialInfo = g.Security.GetTrialInfo
                found.AddRange(New Object() {info.TrialVersion, info.DaysLeftInActivation, info.ActivationExpired})
            Next
            Assert.Equal(New Object() {True, 20, False, True, 0, True, False, 5, False, False, -10, True}, found)

            ' An activation whose key does not fit this serial and hardware is dropped.
            g.Data.DoCommand("UPDATE Application SET ActivationKey = 'ABCDEFGHIJKLMNOPQRST', ActivationDate = '" & Now.ToShortDateString & "'")
            ' Dismiss takes the reactivation message that the check shows.
            Ui.Answer(Dismiss)
            Assert.False(g.Security.GetTrialInfo.Activated)
            Assert.Equal(New String() {"Reactivate Necessary: Your hardware has changed which requires you to reactivate your product."}, Ui.Seen)
            ' The dropped activation leaves ActivationDate NULL or empty.
            Assert.Equal("", Values("SELECT IFNULL(ActivationDate, '') FROM Application"))
        End Sub)
    End Sub
End Class
