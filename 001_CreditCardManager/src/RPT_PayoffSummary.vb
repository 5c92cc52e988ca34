''' <summary>
''' Sums up the payoff: the header labels, which FRP_PayoffSchedule fills before the report runs, give
''' the totals of the whole plan, and one row per card gives its payoff date and interest. Layout
''' and data bindings come from the embedded RPX file; this class only wires up its sections and adds
''' row shading and footer text.
''' </summary>
Public Class RPT_PayoffSummary
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' The constructor builds every control, so a caller can set the public header labels on a new
    ''' instance right away.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeReport()
    End Sub
    ''' <summary>
    ''' WithEvents makes the Handles clauses below attach to the section objects that
    ''' InitializeReport assigns from the layout.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private lblPayoffSummary As DataDynamics.ActiveReports.Label = Nothing
    Private Picture As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' These seven labels are Public so calling code can set their Text after construction and
    ''' before Run. The engine overwrites a control's Text only when it has a DataField or Summary,
    ''' so as long as the layout gives them neither, the caller's text is printed in the page header
    ''' on every page.
    ''' </summary>
    Public lblExtraPayment As DataDynamics.ActiveReports.Label = Nothing
    Public lblStartDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayoffDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblMonthsToPayoff As DataDynamics.ActiveReports.Label = Nothing
    Public lblInterest As DataDynamics.ActiveReports.Label = Nothing
    Public lblPaidOut As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrincipal As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The private fields stay Nothing until InitializeReport runs. After that, each points at the
    ''' control object the layout created.
    ''' </summary>
    Private lblNickname As DataDynamics.ActiveReports.Label = Nothing
    Private lblInterestRate As DataDynamics.ActiveReports.Label = Nothing
    Private lblMinimumPayment As DataDynamics.ActiveReports.Label = Nothing
    Private lblBalance As DataDynamics.ActiveReports.Label = Nothing
    Private lblCardPayoffDate As DataDynamics.ActiveReports.Label = Nothing
    Private lblTotalInterest As DataDynamics.ActiveReports.Label = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private txtNickname As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtInterestRate As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtMinimumPayment As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtBalance As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPayoffDate As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTotalInterest As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPage As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPages As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblPage As DataDynamics.ActiveReports.Label = Nothing
    Private lblPrinted As DataDynamics.ActiveReports.Label = Nothing
    Private lblTotals As DataDynamics.ActiveReports.Label = Nothing
    Private txtTotalBalance As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTotalTotalInterest As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line1 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Calling this again loads fresh controls and replaces every field, including the public
    ''' labels, so any header text set by a caller is lost.
    ''' </summary>
    Public Sub InitializeReport()
        ' The resource name must match the embedded RPX file's name, and controls are fetched by
        ' their position in it.
        Me.LoadLayout(Me.GetType, "CreditCardManager.RPT_PayoffSummary.rpx")
        ' Sections are keyed by the Name attribute in the layout. A name that is not there throws
        ' KeyNotFoundException.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' If the layout's controls are reordered, a CType throws InvalidCastException, or two
        ' controls of the same type are silently swapped. The public labels depend on these
        ' indexes too.
        Me.lblPayoffSummary = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Picture = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Picture)
        Me.lblExtraPayment = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblStartDate = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblPayoffDate = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblMonthsToPayoff = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblInterest = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblPaidOut = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblPrincipal = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblNickname = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblInterestRate = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblMinimumPayment = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblBalance = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblCardPayoffDate = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblTotalInterest = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.Line = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Line)
        Me.txtNickname = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtInterestRate = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtMinimumPayment = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtBalance = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtPayoffDate = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalInterest = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtPages = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblPage = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblPrinted = CType(Me.PageFooter.Controls(3), DataDynamics.ActiveReports.Label)
        ' This layout has no group sections, so any Sum on these footer controls accumulates over
        ' every card row of the run.
        Me.lblTotals = CType(Me.ReportFooter.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtTotalBalance = CType(Me.ReportFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalTotalInterest = CType(Me.ReportFooter.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.Line1 = CType(Me.ReportFooter.Controls(3), DataDynamics.ActiveReports.Line)
    End Sub

    ''' <summary>
    ''' txtPage is filled before Format is raised, so on page 2 lblPage reads "Page 2". Now is read
    ''' each time a footer is formatted.
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        Me.lblPage.Text = "Page " & Me.txtPage.Text
        Me.lblPrinted.Text = "Printed:  " & Now.ToString
    End Sub
    ''' <summary>
    ''' Holds the shade of the last card row written. Nothing here resets it between runs.
    ''' </summary>
    Dim boltoggle As Boolean
    ''' <summary>
    ''' Format fires once per card row, only in the pass that writes output. Every line of that row
    ''' takes the BackColor left here: the 1st and 3rd cards are grey, and the 2nd is white.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The flag flips before the test, so the first row is grey.
        boltoggle = Not boltoggle
        If boltoggle = True Then
            Detail.BackColor = Color.LightGray
        Else
            Detail.BackColor = Color.White
        End If
    End Sub
End Class
