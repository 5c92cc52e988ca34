Imports Home_Inventory_Manager
Imports ZenteRex
Imports DataDynamics.ActiveReports.Document
Imports System.Text.RegularExpressions

''' <summary>
''' Each test starts the program on a new database through Start and judges the reports by the text
''' and colour of their lines as the viewer lays them out.
''' </summary>
Public Class HomeInventoryTests

    ''' <summary>
    ''' The eight sample category names in report order; one test finds each at a rising line index,
    ''' and another compares the Items report's group headers to the whole array.
    ''' </summary>
    Private Shared ReadOnly Categories As String() = {"Bathroom", "Bedroom 1", "Bedroom 2", "Garage", "Kitchen", "Laundry Room", "Living Room", "Play Room"}

    ''' <summary>
    ''' The answer for the trial dialog is queued before Show, because that dialog comes up while
    ''' the window is being shown; the assert then fails any test whose start raised any other
    ''' dialog as well.
    ''' </summary>
    Private Shared Function Start() As FRM_MainEx
        Ui.NewDatabase()
        Ui.Answer("cmdKeepTesting")
        Dim f As New FRM_MainEx
        f.Show()
        Assert.Equal({"Trial Version: "}, Ui.Seen)
        Return f
    End Function

    ''' <summary>The first start fills the database with sample rows and asks through the trial dialog.</summary>
    <Fact>
    Public Sub StartFillsDatabaseAndAsksTrial()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            Assert.True(f.Visible)
            Assert.Equal("Home Inventory Manager", f.Text)
            ' The counts come back and are compared as text: 8 categories, 20 manufacturers and 80
            ' items are the rows the first start writes.
            Assert.Equal({"8", "20", "80"}, {"Categories", "Manufacturers", "Items"}.Select(Function(t) g.Data.GetSingleValue("SELECT COUNT(*) FROM " & t)))
            Assert.NotNull(g.Data.GetData("SELECT * FROM Settings"))
            Assert.Equal({"File", "Report", "Help"}, MenuCaptions(f))
            Assert.Equal({"Reports", "Help"}, GroupCaptions(f))
            ' Seen is checked again to show that reading the window and the database raised no
            ' further dialog.
            Assert.Equal({"Trial Version: "}, Ui.Seen)
        End Sub)
    End Sub

    ''' <summary>Report > Categories (and the explorer item) lists the categories.</summary>
    <Fact>
    Public Sub CategoriesReport()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ClickMenu(f, "Report", "Categories")
            Dim l As List(Of PageLine) = ReportLines(f, "Categories Report")
            Assert.Matches("^Bathroom +Upstairs Bathroom$", LineWith(l, "Bathroom").Text)
            ' Each category maps to the index of its first line; DoesNotContain(-1) shows that all
            ' are listed, and equality with the sorted copy shows that they keep the array's
            ' order, so indexes 3, 5, 7 pass while 5, 3, 7 fail.
            Dim rows As Integer() = Categories.Select(Function(c) l.FindIndex(Function(x) x.Text.StartsWith(c))).ToArray
            Assert.DoesNotContain(-1, rows)
            Assert.Equal(rows.OrderBy(Function(i) i), rows)
            ClickExplorer(f, "Categories")
            ' Opening the same report a second time, here from the explorer, adds a tab of its
            ' own, so two tabs are open.
            Assert.Equal(2, f.tbcMain.Tabs.Count)
            LineWith(ReportLines(f, "Categories Report"), "Play Room")
        End Sub)
    End Sub

    ''' <summary>Report > Items (and the explorer item) groups the items by category with totals.</summary>
    <Fact>
    Public Sub ItemsReportGroupsWithTotals()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ClickExplorer(f, "Items")
            Dim l As List(Of PageLine) = ReportLines(f, "Items Report")
            ' Group headers are the LightSteelBlue lines; lines starting with "Item" or "-" are
            ' dropped as well, which leaves only category names.
            Dim heads As String() = l.Where(Function(x) x.BackColor = Color.LightSteelBlue AndAlso Not x.Text.StartsWith("Item") AndAlso Not x.Text.StartsWith("-")).Select(Function(x) x.Text).ToArray
            Assert.Equal(Categories, heads)
            ' Every sample item has the same manufacturer and price, so all 80 item lines match
            ' one pattern.
            Assert.Equal(80, l.Where(Function(x) x.Text.StartsWith("Item ") AndAlso x.Text.Contains("Manufactuer 1") AndAlso x.Text.EndsWith("$233.22")).Count)
            ' Each category holds 10 items: 10 × $233.22 = $2,332.20, in all eight groups.
            Assert.Equal(8, l.Where(Function(x) Regex.IsMatch(x.Text, "^10 items +Category Total: +\$2,332\.20$")).Count)
            ' The report total is 80 × $233.22 = $18,657.60.
            Assert.Matches("^80 items +Report Total: \$18,657\.60$", LineWith(l, "Report Total:").Text)
            ' The page count is read from the first tab's viewer document; it must exceed one, and
            ' the last line must end in "Page n of n" with that count, e.g. "Page 3 of 3".
            Dim pages As Integer = f.tbcMain.Tabs(0).TabPage.Controls.OfType(Of DataDynamics.ActiveReports.Viewer.Viewer).First.Document.Pages.Count
            Assert.True(pages > 1)
            Assert.EndsWith("Page " & pages & " of " & pages, l.Last.Text)
            ClickMenu(f, "Report", "Items")
            Assert.Equal(2, f.tbcMain.Tabs.Count)
            LineWith(ReportLines(f, "Items Report"), "Report Total:", "$18,657.60")
        End Sub)
    End Sub

    ''' <summary>Report > Manufacturers (and the explorer item) lists the manufacturers.</summary>
    <Fact>
    Public Sub ManufacturersReport()
        Ui.Run(Sub()
            Dim f As FRM_MainEx = Start()
            ClickMenu(f, "Report", "Manufacturers")
            Dim l As List(Of PageLine) = ReportLines(f, "Manufacturers Report")
            Assert.Equal(20, l.Where(Function(x) Regex.IsMatch(x.Text, "^Manufactuer \d+ +http://www\.amana\.com +Dishwasher Maker$")).Count)
            ClickExplorer(f, "Manufacturers")
            Assert.Equal(2, f.tbcMain.Tabs.Count)
            LineWith(ReportLines(f, "Manufacturers Report"), "Manufactuer 20")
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

    ''' <summary>The three reports' shading and footer; RPT_Item's group and report totals.</summary>
    <Fact>
    Public Sub ReportsShadeRowsAndTotalGroups()
        Ui.Run(Sub()
            Dim dat As New DataSet
            ' One table carries the columns that all three reports read, so the same DataSet feeds
            ' each of them; columns added by name alone are strings, and only the dates and the
            ' price get a type.
            With dat.Tables.Add("Rows")
                For Each c As String In {"Category", "Description", "Name", "Website", "Item", "ManufacturerName", "Model", "SerialNumber", "PurchasedFrom", "CategoryName"}
                    .Columns.Add(c)
                Next
                .Columns.Add("PurchasedDate", GetType(Date))
                .Columns.Add("WarrantyExpiration", GetType(Date))
                .Columns.Add("UnitPrice", GetType(Decimal))
                ' Two Garage rows and one Kitchen row give two groups: 10.50 + 2.25 = 12.75 and
                ' 100.00, with 112.75 for the whole report.
                .Rows.Add("One", "d1", "One", "w1", "One", "m", "x", "s", "f", "Garage", #1/1/2020#, #1/1/2021#, 10.5D)
                .Rows.Add("Two", "d2", "Two", "w2", "Two", "m", "x", "s", "f", "Garage", #1/1/2020#, #1/1/2021#, 2.25D)
                .Rows.Add("Three", "d3", "Three", "w3", "Three", "m", "x", "s", "f", "Kitchen", #1/1/2020#, #1/1/2021#, 100D)
            End With
            AssertShadingAndFooter(New RPT_Categories, dat, "Category")
            AssertShadingAndFooter(New RPT_Manufacturers, dat, "Name")
            Dim rpt As New RPT_Item
            AssertShadingAndFooter(rpt, dat, "Item")
            Dim l As List(Of PageLine) = Lines(rpt.Document)
            ' Runs of spaces between report columns are collapsed to one, so that a total line
            ' compares as a plain sentence.
            Dim totals As String() = l.Where(Function(x) x.Text.Contains("Total:")).Select(Function(x) Regex.Replace(x.Text, " +", " ")).ToArray
            Assert.Equal({"2 items Category Total: $12.75", "1 items Category Total: $100.00", "3 items Report Total: $112.75"}, totals)
            ' The Garage total must fall after its last item and before the Kitchen header, which
            ' shows that it closes its own group.
            Assert.True(l.FindIndex(Function(x) x.Text.StartsWith("Two")) < l.FindIndex(Function(x) x.Text.Contains("$12.75")))
            Assert.True(l.FindIndex(Function(x) x.Text.Contains("$12.75")) < l.FindIndex(Function(x) x.Text = "Kitchen"))
        End Sub)
    End Sub
End Class
