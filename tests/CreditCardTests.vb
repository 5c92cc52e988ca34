Imports CreditCardManager
Imports ZenteRex
Imports DataDynamics.ActiveReports.Document
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The main window's routes as a user takes them (menu bar, explorer bar) and its report tabs.</summary>
Friend Module Shell
    ''' <summary>Clicks the menu item reached through these captions (without the &amp;).</summary>
    Public Sub ClickMenu(ByVal p_frm As Form, ByVal ParamArray p_path() As String)
        ' Walks the captions from the menu bar down one drop-down level per caption, with mnemonic
        ' ampersands stripped before comparing. First throws if a level has no item with the
        ' caption. An empty path leaves itm Nothing, so the final click fails.
        Dim items As ToolStripItemCollection = FindMenu(p_frm).Items
        Dim itm As ToolStripMenuItem = Nothing
        For Each cap As String In p_path
            itm = items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.Replace("&", "") = cap)
            items = itm.DropDownItems
        Next
        itm.PerformClick()
    End Sub

    Public Function MenuCaptions(ByVal p_frm As Form) As String()
        Return FindMenu(p_frm).Items.OfType(Of ToolStripMenuItem).Select(Function(i) i.Text.Replace("&", "")).ToArray
    End Function

    Private Function FindMenu(ByVal p_ctl As Control) As MenuStrip
        If TypeOf p_ctl Is MenuStrip Then Return CType(p_ctl, MenuStrip)
        ' Depth-first search through nested controls. Select is lazy, so FirstOrDefault stops at
        ' the first MenuStrip found. The result is Nothing when the form holds none.
        Return p_ctl.Controls.Cast(Of Control).Select(Function(c) FindMenu(c)).FirstOrDefault(Function(m) m IsNot Nothing)
    End Function

    Public Function GroupCaptions(ByVal p_frm As Form) As String()
        ' Group captions in the explorer bar's own order, found by the control name "exbMain".
        Return CType(Ui.Find(p_frm, "exbMain"), UltraExplorerBar).Groups.Select(Function(grp) grp.Text).ToArray
    End Function

    ''' <summary>Raises the explorer bar's ItemClick for the item with this caption.</summary>
    Public Sub ClickExplorer(ByVal p_frm As Form, ByVal p_caption As String)
        Dim bar As UltraExplorerBar = CType(Ui.Find(p_frm, "exbMain"), UltraExplorerBar)
        ' Searches the items of every group, so the caption must be unique across groups to reach
        ' the intended item.
        Dim itm As UltraExplorerBarItem = bar.Groups.SelectMany(Function(grp) grp.Items).First(Function(i) i.Text = p_caption)
        ' A Visual Basic event is stored in a private field named after the event plus "Event".
        ' Reading it and invoking the delegate runs the form's handlers without a mouse click.
        ' With no handler attached the field is Nothing and DynamicInvoke fails.
        Dim handler As [Delegate] = CType(GetType(UltraExplorerBar).GetField("ItemClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(bar), [Delegate])
        handler.DynamicInvoke(bar, New ItemEventArgs(itm))
    End Sub

    ''' <summary>The lines of the report in the selected tab, which must have this caption.</summary>
    Public Function ReportLines(ByVal p_frm As BSC_MainForm, ByVal p_caption As String) As List(Of PageLine)
        ' Checking the selected tab first makes a wrong tab fail with its caption rather than with
        ' report text that does not match.
        Assert.Equal(p_caption, p_frm.tbcMain.SelectedTab.Text)
        ' The report viewer is taken to be the first control on the selected tab's page.
        Return Lines(CType(p_frm.tbcMain.SelectedTab.TabPage.Controls(0), DataDynamics.ActiveReports.Viewer.Viewer).Document)
    End Function

    Public Function Lines(ByVal p_doc As Document) As List(Of PageLine)
        ' Flattens every page, so callers search the whole report regardless of page breaks.
        Return p_doc.Pages.SelectMany(Function(p) p.Lines).ToList
    End Function

    ''' <summary>The first line holding all these texts.</summary>
    Public Function LineWith(ByVal p_lines As List(Of PageLine), ByVal ParamArray p_texts() As String) As PageLine
        ' A line matches only if it contains every text, e.g. "Amex" and "$300.00" together. The
        ' first such line wins.
        Dim l As PageLine = p_lines.FirstOrDefault(Function(x) p_texts.All(Function(t) x.Text.Contains(t)))
        Assert.True(l IsNot Nothing, "No line with " & String.Join(", ", p_texts))
        Return l
    End Function

    ''' <summary>Runs the report on three rows: grey, white, grey, and a "Printed: ... Page 1 of 1" footer.</summary>
    Public Sub AssertShadingAndFooter(ByVal p_rpt As DataDynamics.ActiveReports.ActiveReport, ByVal p_dat As DataSet, ByVal p_col As String)
        p_rpt.DataSource = p_dat
        p_rpt.Run(False)
        Dim l As List(Of PageLine) = Lines(p_rpt.Document)
        ' Each row's value in p_col locates its printed line. Its back color must alternate
        ' starting with grey, so the data set needs exactly three rows in this order.
        Assert.Equal({Color.LightGray, Color.White, Color.LightGray}, p_dat.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) LineWith(l, CStr(r(p_col))).BackColor))
        ' The print date is today's short date in the current culture, escaped because it may hold
        ' regex characters such as dots. The footer must end the last line of the document.
        Assert.Matches("^Printed:  " & Text.RegularExpressions.Regex.Escape(Now.ToShortDateString) & ".*Page 1 of 1$", l.Last.Text)
    End Sub

    ''' <summary>An answer that runs the action, then cancels the dialog if it is still open.</summary>
    Public Function Closing(ByVal p_act As Action(Of Form)) As Action(Of Form)
        Return Sub(frm)
            ' The Finally closes a dialog that is still visible even when an assertion inside the
            ' action throws. Without it, the modal dialog would stay open and the test would hang
            ' instead of failing.
            Try
                p_act(frm)
            Finally
                ' Setting DialogResult on a modal form ends its ShowDialog call.
                If frm.Visible Then frm.DialogResult = DialogResult.Cancel
            End Try
        End Sub
    End Function
End Module

Public Class CreditCardTests

    ''' <summary>
    ''' Every test using this gets a fresh database and answers the trial dialog with
    ''' "cmdKeepTesting". The main window's load is then expected to show exactly one message, the
    ''' trial dialog, before anything else.
    ''' </summary>
    Private Shared Function Start() As FRM_MainEx
        Ui.NewDatabase()
        Ui.Answer("cmdKeepTesting")
        Dim f As New FRM_MainEx
        f.Show()
        Assert.Equal({"Trial Version: "}, Ui.Seen)
        Return f
    End Function

    ''' <summary>A database as the first start makes it, holding these cards.</summary>
    Private Shared Sub NewDatabase(ByVal ParamArray p_cards() As String)
        ' Unlike Start, builds the tables directly through the database layer without opening the
        ' main window, so the form tests start with no shown messages.
        Ui.NewDatabase()
        g.Data.CreateDatabase("CCMGR")
        DatabaseLoader.CreateDatabase()
        AddCards(p_cards)
    End Sub

    ''' <summary>Stores cards given as "Nickname,Balance,InterestRate,MinimumPayment".</summary>
    Private Shared Sub AddCards(ByVal ParamArray p_cards() As String)
        For Each c As String In p_cards
            ' Each card string has four comma-separated fields. The nickname is quoted and the
            ' numbers go into the SQL as they stand. The assertion requires exactly one inserted
            ' row per card.
            Dim v As String() = c.Split(","c)
            Assert.Equal(1, g.Data.DoCommand("INSERT INTO CreditCards (Nickname, Balance, InterestRate, MinimumPayment) VALUES ('" & v(0) & "'," & String.Join(",", v.Skip(1)) & ")"))
        Next
    End Sub

    ''' <summary>An answer that fills the card form and clicks Save.</summary>
    Private Shared Function Card(ByVal p_card As String) As Action(Of Form)
        Return Closing(Sub(frm) FillAndSave(frm, p_card))
    End Function

    Private Shared Sub FillAndSave(ByVal p_frm As Form, ByVal p_card As String)
        ' The fields are in the order Nickname, Balance, InterestRate, MinimumPayment, as in
        ' AddCards. A missing fourth field, e.g. "A,100,10,", becomes an empty text box.
        Dim v As String() = p_card.Split(","c)
        Ui.Find(p_frm, "txtNickname").Text = v(0)
        Ui.Find(p_frm, "txtBalance").Text = v(1)
        Ui.Find(p_frm, "txtInterestRate").Text = v(2)
        Ui.Find(p_frm, "txtMinimumPayment").Text = v(3)
        Ui.Click(p_frm, "cmdOK")
    End Sub

    Private Shared Function Column(ByVal p_grd As DataGridView, ByVal p_col As String) As String()
        ' Reads the cells in displayed row order, so a grid sort changes the result.
        Return p_grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(p_col).Value)).ToArray
    End Function

    ''' <summary>Selects the row as a click on it does.</summary>
    Private Shared Sub Pick(ByVal p_grd As DataGridView, ByVal p_row As Integer)
        ' Setting CurrentCell moves the current row. Clearing and reselecting then leaves only
        ' that row selected, which the Edit, Delete and Move buttons read.
        p_grd.CurrentCell = p_grd.Rows(p_row).Cells("Nickname")
        p_grd.ClearSelection()
        p_grd.Rows(p_row).Selected = True
    End Sub

    Private Shared Function Stored(ByVal p_sql As String) As String()
        ' Each row's values are joined with spaces in the current culture's number format, e.g.
        ' "Visa 1200 9.25 50".
        Return g.Data.GetData(p_sql).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray
    End Function

    ''' <summary>The first start makes the database, asks through the trial dialog, builds the shell.</summary>
    <Fact>
    Public Sub StartCreatesDatabaseAndAsksTrial()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            Assert.True(f.Visible)
            Assert.Equal("Credit Card Manager In A Box", f.Text)
            Assert.True(IO.File.Exists(g.App.Database))
            For Each t As String In {"Application", "Settings", "CreditCards"}
                ' GetData returning a data set for each table shows the first start created all
                ' three.
                Assert.NotNull(g.Data.GetData("SELECT * FROM " & t))
            Next
            Assert.Equal({"Trial Version: "}, Ui.Seen)
            Assert.Equal({"File", "View", "Report", "Help"}, MenuCaptions(f))
            Assert.Equal({"New Items", "Views", "Reports", "Help"}, GroupCaptions(f))

            ' The trial dialog's Exit quits: the window closes while it loads.
            Ui.NewDatabase()
            Ui.Answer("cmdExit")
            Dim f2 As New FRM_MainEx
            Try
                ' Exit disposes the form while Show is still running, which can surface as
                ' ObjectDisposedException. That is the expected outcome here, so it is swallowed.
                f2.Show()
            Catch ex As ObjectDisposedException
            End Try
            Application.DoEvents() ' takes the quit message that Exit posts
            Assert.True(f2.IsDisposed)
        End Sub)
    End Sub

    ''' <summary>File > New > Credit Card and the explorer item each save a card.</summary>
    <Fact>
    Public Sub AddCardFromMenuAndExplorer()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ' Each answer is set up just before the click that opens its dialog, so the menu and
            ' the explorer item each save one card.
            Ui.Answer(Card("Visa,1200,9.25,50"))
            ClickMenu(f, "File", "New", "Credit Card...")
            Ui.Answer(Card("Amex,300.5,0,20"))
            ClickExplorer(f, "New Credit Card")
            ' Balance 300.5 keeps its fraction when read back, and ORDER BY ID gives insertion
            ' order.
            Assert.Equal({"Visa 1200 9.25 50", "Amex 300.5 0 20"}, Stored("SELECT Nickname, Balance, InterestRate, MinimumPayment FROM CreditCards ORDER BY ID"))
            Assert.Equal({"Trial Version: ", "Add/Edit Credit Card: ", "Add/Edit Credit Card: "}, Ui.Seen)
        End Sub)
    End Sub

    ''' <summary>View > Credit Cards lists the cards; add, edit, unsaved close, refresh, delete.</summary>
    <Fact>
    Public Sub ViewCardsAddEditRefreshDelete()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ' The card is stored before the view opens so the grid's first load shows it.
            AddCards("Visa,100,10,5")
            ClickMenu(f, "View", "Credit Cards")
            Assert.Equal("Credit Cards", f.tbcMain.SelectedTab.Text)
            Dim dm As CTL_DataManager = CType(f.tbcMain.SelectedTab.TabPage.Controls(0), CTL_DataManager)
            Dim grd As DataGridView = dm.dtgMain
            Assert.Equal({"Visa"}, Column(grd, "Nickname"))

            Ui.Answer(Card("Amex,200,20,10"))
            Ui.Click(dm, "cmdAdd")
            Assert.Equal({"Visa", "Amex"}, Column(grd, "Nickname"))

            Pick(grd, 0)
            Ui.Answer(Closing(Sub(frm)
                Assert.Equal("Visa", Ui.Find(frm, "txtNickname").Text)
                Ui.Find(frm, "txtBalance").Text = "150"
                Ui.Click(frm, "cmdOK")
            End Sub))
            Ui.Click(dm, "cmdEdit")
            Assert.Equal({"150", "200"}, Column(grd, "Balance"))

            ' Leaving an edited form unsaved asks first; Yes closes it unsaved.
            Pick(grd, 1)
            Ui.Answer(Closing(Sub(frm)
                Ui.Find(frm, "txtNickname").Text = "Gold"
                Ui.Click(frm, "cmdCancel")
            End Sub), "Yes")
            Ui.Click(dm, "cmdEdit")
            Assert.StartsWith("Confirm Close: You have edited this form", Ui.Seen.Last)
            Assert.Equal({"Visa", "Amex"}, Column(grd, "Nickname"))

            ' Stored behind the grid's back, so it appears only after Refresh reloads.
            AddCards("Gold,300,5,10")
            Ui.Click(dm, "cmdRefresh")
            Assert.Equal({"Visa", "Amex", "Gold"}, Column(grd, "Nickname"))

            Pick(grd, 1)
            ' "OK" answers the delete confirmation. The delete is reached through the grid's
            ' context menu rather than a button.
            Ui.Answer("OK")
            grd.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "&Delete...").PerformClick()
            Assert.StartsWith("Confirm Delete: Are you sure", Ui.Seen.Last)
            Assert.Equal({"Visa", "Gold"}, Column(grd, "Nickname"))
            ' The deletion reaches the database as well as the grid.
            Assert.Equal({"Visa", "Gold"}, Stored("SELECT Nickname FROM CreditCards ORDER BY ID"))
        End Sub)
    End Sub

    ''' <summary>Report > Credit Card (and the explorer item) shows each card in a report tab.</summary>
    <Fact>
    Public Sub CreditCardReportListsCards()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ' Amounts print as currency with two decimals and a thousands separator, and rates as
            ' percentages, e.g. 1200 becomes "$1,200.00" and 18 becomes "18.00%".
            AddCards("Visa,1200,9.25,50", "Amex,300,18,20")
            ClickMenu(f, "Report", "Credit Card")
            Dim l As List(Of PageLine) = ReportLines(f, "Credit Card Report")
            Assert.Matches("^Visa +\$1,200\.00 +9\.25% +\$50\.00$", LineWith(l, "Visa").Text)
            Assert.Matches("^Amex +\$300\.00 +18\.00% +\$20\.00$", LineWith(l, "Amex").Text)
            ClickExplorer(f, "Credit Card")
            ' A second request opens another tab rather than reusing the first.
            Assert.Equal(2, f.tbcMain.Tabs.Count)
            LineWith(ReportLines(f, "Credit Card Report"), "Amex", "$300.00")
            ' A report that fails to load says why and closes its progress window.
            Assert.Null(f.tbcMain.MONAddReport("Broken", GetType(RPT_CreditCard), New DataSet))
            Assert.StartsWith("Error Showing Report: ", Ui.Seen.Last)
            ' No visible TopMost window may remain, which means the progress window was closed on
            ' the failure path.
            Assert.Empty(Ui.OpenForms.Where(Function(w) w.TopMost AndAlso w.Visible))
        End Sub)
    End Sub

    ''' <summary>Report > Payoff lists the cards highest rate first and opens both payoff reports.</summary>
    <Fact>
    Public Sub PayoffReportOpensSummaryAndSchedule()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ' Amex has the higher rate (20% against 10%), so the dialog lists it first. The
            ' minimums total 30 + 50 = 80.
            AddCards("Visa,1000,10,50", "Amex,100,20,30")
            Dim order As String() = Nothing
            Dim total As String = Nothing
            Ui.Answer(Closing(Sub(frm)
                order = Column(CType(Ui.Find(frm, "grdCreditCards"), DataGridView), "Nickname")
                total = Ui.Find(frm, "lblPayoffTotal").Text
                Ui.Find(frm, "txtExtraPayment").Text = "100"
                ' VB date literals are always month/day/year. The expected report text is built
                ' with ToShortDateString so it follows the running culture.
                CType(Ui.Find(frm, "txtStartDate"), DateTimePicker).Value = #1/1/2030#
                CType(Ui.Find(frm, "optBoth"), RadioButton).Checked = True
                Ui.Click(frm, "cmdOK")
            End Sub))
            ClickMenu(f, "Report", "Payoff")
            Assert.Equal({"Amex", "Visa"}, order)
            Assert.Equal("Your minimum payments total:  $80", total)
            ' Both reports open as tabs, Schedule first. The Summary is left selected, as the next
            ' ReportLines call requires.
            Assert.Equal({"Payoff Schedule", "Payoff Summary"}, f.tbcMain.Tabs.Select(Function(t) t.Text))

            Dim l As List(Of PageLine) = ReportLines(f, "Payoff Summary")
            LineWith(l, "Extra Payment Amount:  $100.00", "Total Interest:  $34.73")
            LineWith(l, "Start Date:  " & #1/1/2030#.ToShortDateString, "Total Paid Out:  $1134.73")
            LineWith(l, "Payoff Date:  " & #7/1/2030#.ToShortDateString, "$1100.00")
            LineWith(l, "Months To Payoff:  6")
            ' Amex takes the whole 180 pool in January: its 100 balance plus 100 × 20% / 12 = 1.67
            ' interest, so it is paid off on the start date.
            Assert.Matches("^Amex +20\.00% +\$30\.00 +\$100\.00 +" & #1/1/2030#.ToShortDateString & " +\$1\.67$", LineWith(l, "Amex").Text)
            LineWith(l, "Visa", "10.00%", "$50.00", "$1,000.00", #7/1/2030#.ToShortDateString)

            ' The schedule is Tabs(0) and must be selected explicitly before reading it.
            f.tbcMain.SelectedTab = f.tbcMain.Tabs(0)
            l = ReportLines(f, "Payoff Schedule")
            LineWith(l, "January 2030")
            ' Amex's January line shows 101.67 paid, 1.67 interest and a zero balance. The month's
            ' total is 180, the whole pool.
            Assert.Matches("^Amex +\$101\.67 +\$1\.67 +\$0\.00$", LineWith(l, "Amex").Text)
            LineWith(l, "Month Total:", "$180.00")
            LineWith(l, "Schedule Total:", "$1,134.73", "$34.73")
        End Sub)
    End Sub

    ''' <summary>File > Exit closes the main window.</summary>
    <Fact>
    Public Sub FileExitCloses()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ClickMenu(f, "File", "Exit")
            Application.DoEvents() ' takes the quit message that Exit posts
            Assert.True(f.IsDisposed)
        End Sub)
    End Sub

    ''' <summary>EDT_CreditCard's refusals; the nickname and two-card trial checks only for new cards.</summary>
    <Fact>
    Public Sub CardFormChecks()
        Ui.Run(Sub()
            NewDatabase()
            For Each c As String() In {
                    ",100,10,5|You must enter a nickname",
                    "A,0,10,5|You must enter a positive balance",
                    "A,100,-1,5|You must enter a positive percentage rate",
                    "A,100,10,|You must enter a minimum payment amount",
                    "A,1200,9.25,9.24|the minimum amount is $9.25",
                    "A,1200,9.25,1209.26|This amount is:  $1209.25"}.Select(Function(x) x.Split("|"c))
                ' Each case pairs card fields with the expected message tail. The minimum must
                ' cover a month's interest: 1200 × 9.25% / 12 = 9.25. It may not exceed balance
                ' plus that interest, 1209.25.
                Assert.False(Save(c(0)), c(1))
                Assert.StartsWith("Validation Error: ", Ui.Seen.Last)
                Assert.EndsWith(c(1), Ui.Seen.Last)
            Next
            Assert.True(Save("A,1200,9.25,9.25"))
            ' "A" is already stored, so a new card with that nickname is refused.
            Assert.False(Save("A,100,10,5"))
            Assert.EndsWith("This nickname already exists, please choose a unique name", Ui.Seen.Last)
            Assert.True(Save("B,1200,9.25,1209.25"))
            Assert.False(Save("C,100,10,5"))
            ' With A and B stored, a third new card is refused by the trial limit.
            Assert.Contains("The trial version only allows 2 credit cards", Ui.Seen.Last)
            ' Eight messages: the six validation errors, the duplicate nickname and the trial
            ' limit. The successful saves add none.
            Assert.Equal(8, Ui.Seen.Count)

            ' An edit keeps its nickname and is not held to the trial's limit.
            Dim frm As New EDT_CreditCard With {.MONMode = BSC_Edit.enuMode.MD_EDIT, .MONPrimaryKey = CInt(g.Data.GetSingleValue("SELECT ID FROM CreditCards WHERE Nickname = 'A'"))}
            frm.Show()
            Assert.Equal("1200", Ui.Find(frm, "txtBalance").Text)
            FillAndSave(frm, "A,1000,9.25,20")
            Assert.True(frm.IsDisposed)
            Assert.Equal({"A 1000 9.25 20", "B 1200 9.25 1209.25"}, Stored("SELECT Nickname, Balance, InterestRate, MinimumPayment FROM CreditCards ORDER BY ID"))
            ' The edit shows no message: neither the nickname check nor the trial limit runs.
            Assert.Equal(8, Ui.Seen.Count)
        End Sub)
    End Sub

    ''' <summary>Fills a new card form and saves; True when the form closed.</summary>
    Private Shared Function Save(ByVal p_card As String) As Boolean
        Using frm As New EDT_CreditCard
            frm.Show()
            FillAndSave(frm, p_card)
            ' IsDisposed is read before Using disposes the form. It is True only if a successful
            ' save closed the form itself.
            Return frm.IsDisposed
        End Using
    End Function

    ''' <summary>
    ''' CalculatePayoffSchedule pays in list order: the extra, and what a paid-off card frees, go to
    ''' the first unpaid card and roll on once it is paid. A schedule reaching 9999 stops with a message.
    ''' </summary>
    <Fact>
    Public Sub PayoffScheduleRules()
        Ui.Run(Sub()
            ' The monthly minimums (100 + 200 + 20) come from the dialog's list.
            NewDatabase("A,1000,24,100", "B,150,12,200", "C,500,30,20")
            ' The dialog gets a tab control of its own, not the main window's. Its list, loaded
            ' from the database in rate order, sets the monthly pool of minimums.
            Dim frm As New FRP_PayoffSchedule(New CTL_TabControl)
            frm.Show()
            Dim a As New CLS_CreditCardPayoff("A", 1000, 0.24, 100)
            Dim b As New CLS_CreditCardPayoff("B", 150, 0.12, 200)
            Dim c As New CLS_CreditCardPayoff("C", 500, 0.3, 20)
            Dim cards As New List(Of CLS_CreditCardPayoff) From {a, b, c}
            ' The extra payment is 50 on top of the 320 of minimums.
            Assert.True(frm.CalculatePayoffSchedule(50, #1/1/2030#, cards))

            ' B's minimum pays it off in the first month: 150 plus 1.50 interest.
            Assert.True(b.PaidOff)
            Assert.Equal(#1/1/2030#, b.PayoffDate)
            ' B's monthly interest is 150 × 12% / 12 = 1.50.
            Assert.Equal({151.5}, b.Payments.Select(Function(p) Math.Round(p.PaymentAmount, 2)))
            ' A, first in the list, gets its 100, the extra 50 and B's unused 48.50; C only its minimum.
            Assert.Equal(198.5, Math.Round(a.Payments(0).PaymentAmount, 2))
            ' A accrues 1000 × 24% / 12 = 20 of interest, so 1000 + 20 − 198.5 = 821.5 remains.
            Assert.Equal(821.5, Math.Round(a.Payments(0).CurrentBalance, 2))
            ' From month two B's whole 200 minimum is free: 100 + 50 + 200 = 350 goes to A.
            Assert.Equal(350.0, Math.Round(a.Payments(1).PaymentAmount, 2))
            Assert.Equal(20.0, c.Payments(0).PaymentAmount)
            Assert.True(a.PayoffDate < c.PayoffDate)
            ' In A's last month what A no longer needs rolls on to C.
            Assert.True(c.Payments.First(Function(p) p.PaymentDate = a.PayoffDate).PaymentAmount > 20)
            For Each card As CLS_CreditCardPayoff In cards
                ' For every card, payments minus interest must come back to the original balance
                ' to the cent, with the last payment clearing it on the payoff date.
                Assert.Equal(card.OriginalBalance, Math.Round(card.TotalPayments - card.TotalInterest, 2))
                Assert.Equal(0.0, card.Payments.Last.CurrentBalance)
                Assert.Equal(card.PayoffDate, card.Payments.Last.PaymentDate)
            Next

            Dim sum As DataRow = frm.GetPayoffSummaryDataset(cards).Tables(0).Rows(1)
            ' Summary rows follow the list order, so row 1 is B. Its rate is kept as a fraction,
            ' 0.12.
            Assert.Equal("B 0.12 200 150 1.5", String.Join(" ", {"Nickname", "InterestRate", "MinimumPayment", "Balance", "TotalInterest"}.Select(Function(col) sum(col))))
            Assert.Equal(#1/1/2030#, sum("PayoffDate"))
            Dim det As DataTable = frm.GetPayoffDetailDataset(cards).Tables(0)
            Assert.Equal(a.Payments.Count + b.Payments.Count + c.Payments.Count, det.Rows.Count)
            ' The first detail row is A's first month: 198.5 paid, 20 interest, 821.5 left.
            Assert.Equal("A 198.5 20 821.5", String.Join(" ", {"Nickname", "Payment", "Interest", "Balance"}.Select(Function(col) det.Rows(0)(col))))
            Assert.Equal(#1/1/2030#, det.Rows(0)("PaymentDate"))

            ' A huge balance at 0% cannot be paid off before the calendar runs out.
            Dim z As New CLS_CreditCardPayoff("Z", 1000000000.0, 0, 1)
            ' Starting June 9998, the schedule stops with a message and returns False.
            Assert.False(frm.CalculatePayoffSchedule(0, #6/1/9998#, New List(Of CLS_CreditCardPayoff) From {z}))
            Assert.Contains("Your payoff extends beyond the year 9999", Ui.Seen.Last)
            ' June through December 9998 plus January 9999 gives 8 payments.
            Assert.Equal(8, z.Payments.Count)
            Assert.Equal(#1/1/9999#, z.Payments.Last.PaymentDate)
            ' The payment is the dialog list's 320 of minimums, not the card's own minimum of 1,
            ' since the extra is 0 and Z is the only card.
            Assert.Equal(320.0, z.Payments(0).PaymentAmount)
        End Sub)
    End Sub

    ''' <summary>The payoff dialog's Move Up/Down, Remove, Reset (CTL_ReadOnlyGrid) and its refusals.</summary>
    <Fact>
    Public Sub PayoffDialogReordersAndRefuses()
        Ui.Run(Sub()
            NewDatabase("Low,100,5,10", "High,200,20,30", "Mid,300,10,10")
            Dim frm As New FRP_PayoffSchedule(New CTL_TabControl)
            frm.Show()
            Dim grd As DataGridView = CType(Ui.Find(frm, "grdCreditCards"), DataGridView)
            ' Without a sort, the list starts in descending rate order: 20%, 10%, 5%.
            Assert.Equal({"High", "Mid", "Low"}, Column(grd, "Nickname"))
            Pick(grd, 0)
            Ui.Click(frm, "cmdMoveDown")
            Assert.Equal({"Mid", "High", "Low"}, Column(grd, "Nickname"))
            ' The selection follows the moved row, so repeated clicks keep moving the same card.
            Assert.Equal(1, grd.SelectedRows(0).Index)
            Ui.Click(frm, "cmdMoveDown")
            ' The second click finds High already last and leaves the order unchanged.
            Ui.Click(frm, "cmdMoveDown")
            Assert.Equal({"Mid", "Low", "High"}, Column(grd, "Nickname"))
            Assert.Equal(2, grd.SelectedRows(0).Index)
            Ui.Click(frm, "cmdMoveUp")
            Assert.Equal({"Mid", "High", "Low"}, Column(grd, "Nickname"))
            ' A move carries the whole row, not only the nickname.
            Assert.Equal("200 20 30", String.Join(" ", {"Balance", "InterestRate", "MinimumPayment"}.Select(Function(col) grd.Rows(1).Cells(col).Value)))
            Pick(grd, 0)
            ' Moving up from the first row changes nothing.
            Ui.Click(frm, "cmdMoveUp")
            Assert.Equal({"Mid", "High", "Low"}, Column(grd, "Nickname"))
            Ui.Click(frm, "cmdRemove")
            Assert.Equal({"High", "Low"}, Column(grd, "Nickname"))
            ' Reset restores every card in the original rate order, including the removed one.
            Ui.Click(frm, "cmdReset")
            Assert.Equal({"High", "Mid", "Low"}, Column(grd, "Nickname"))
            ' After a sort by a column, the moves follow the order shown.
            grd.Sort(grd.Columns("Nickname"), System.ComponentModel.ListSortDirection.Ascending)
            Assert.Equal({"High", "Low", "Mid"}, Column(grd, "Nickname"))
            Pick(grd, 2)
            Ui.Click(frm, "cmdMoveUp")
            Assert.Equal({"High", "Mid", "Low"}, Column(grd, "Nickname"))
            grd.Sort(grd.Columns("Nickname"), System.ComponentModel.ListSortDirection.Descending)
            Pick(grd, 0)
            Ui.Click(frm, "cmdMoveDown")
            Assert.Equal({"Low", "Mid", "High"}, Column(grd, "Nickname"))
            ' Moves at either end and the sorts show no message.
            Assert.Empty(Ui.Seen)

            Ui.Find(frm, "txtExtraPayment").Text = " "
            Ui.Click(frm, "cmdOK")
            Assert.EndsWith("You must enter an extra payment amount, even if it is 0", Ui.Seen.Last)
            ' Blank and "." are both refused as the extra amount.
            Ui.Find(frm, "txtExtraPayment").Text = "."
            Ui.Click(frm, "cmdOK")
            Assert.EndsWith("You must enter an extra payment amount, even if it is 0", Ui.Seen.Last)
            Ui.Find(frm, "txtExtraPayment").Text = "0"
            For i As Integer = 1 To 3
                Pick(grd, 0)
                Ui.Click(frm, "cmdRemove")
            Next
            ' With all three rows removed, an otherwise valid extra amount of 0 still cannot make
            ' a report.
            Ui.Click(frm, "cmdOK")
            Assert.EndsWith("You must have at least one credit card in the list to create a payoff report", Ui.Seen.Last)
            Assert.Equal(3, Ui.Seen.Count)
            ' Three refusals, and the dialog stays open after each.
            Assert.True(frm.Visible)
        End Sub)
    End Sub

    ''' <summary>The three reports shade every other row and write "Page n" and "Printed:" in the footer.</summary>
    <Fact>
    Public Sub ReportsShadeRowsAndPrintFooter()
        Ui.Run(Sub()
            Dim cards As New DataSet
            With cards.Tables.Add()
                .Columns.Add("Nickname")
                For Each col As String In {"Balance", "InterestRate", "MinimumPayment", "TotalInterest"}
                    ' The columns are those the Credit Card and Payoff Summary reports bind to.
                    ' Rates are fractions here, e.g. 0.1.
                    .Columns.Add(col, GetType(Double))
                Next
                .Columns.Add("PayoffDate", GetType(Date))
                .Rows.Add("One", 100, 0.1, 10, 1, #1/1/2030#)
                .Rows.Add("Two", 200, 0.2, 20, 2, #2/1/2030#)
                .Rows.Add("Three", 300, 0.3, 30, 3, #3/1/2030#)
            End With
            AssertShadingAndFooter(New RPT_CreditCard, cards, "Nickname")
            AssertShadingAndFooter(New RPT_PayoffSummary, cards, "Nickname")
            Dim payments As New DataSet
            With payments.Tables.Add()
                .Columns.Add("Nickname")
                ' Payment is a text column while the others are numeric.
                .Columns.Add("Payment")
                .Columns.Add("Interest", GetType(Single))
                .Columns.Add("PaymentDate", GetType(Date))
                .Columns.Add("Balance", GetType(Double))
                .Rows.Add("One", "10", 1, #1/1/2030#, 90)
                .Rows.Add("Two", "20", 2, #1/1/2030#, 180)
                .Rows.Add("Three", "30", 3, #2/1/2030#, 270)
            End With
            AssertShadingAndFooter(New RPT_PayoffSchedule, payments, "Nickname")

            ' Past one page the footer counts the pages.
            For i As Integer = 4 To 60
                ' Rows 4 to 60 bring the table to 60 cards, which pushes the report onto a second
                ' page.
                cards.Tables(0).Rows.Add("Card" & i, i, 0, 1, 0, #1/1/2030#)
            Next
            Dim rpt As New RPT_CreditCard With {.DataSource = cards}
            rpt.Run(False)
            Assert.Equal(2, rpt.Document.Pages.Count)
            ' Every page's footer is its last line and counts the total pages.
            Assert.EndsWith("Page 1 of 2", rpt.Document.Pages(0).Lines.Last.Text)
            Assert.Matches("^Printed:  .*Page 2 of 2$", rpt.Document.Pages(1).Lines.Last.Text)
        End Sub)
    End Sub
End Class
