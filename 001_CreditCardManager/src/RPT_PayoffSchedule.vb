''' <summary>
''' Lists every payment of the payoff schedule, grouped by payment month with the month's totals, and
''' the totals of the whole schedule at the end. Layout and data bindings come from the embedded RPX
''' file; this class only wires up its sections and adds row shading and footer text.
''' </summary>
Public Class RPT_PayoffSchedule
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' The constructor loads the layout, so a new instance only needs a DataSource before Run.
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
    ''' <summary>
    ''' GroupHeader1 is written before the first row. It is written again whenever the grouped field
    ''' differs from the previous row's value, as compared by Object.Equals.
    ''' </summary>
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' GroupFooter1 is written before each new group header and once after the last row. Any Sum or
    ''' Count totals on its controls are reset to zero after it is written, so each footer covers
    ''' only its own group.
    ''' </summary>
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    ''' <summary>
    ''' These fields stay Nothing until InitializeReport runs. After that, each points at the
    ''' control object the layout created.
    ''' </summary>
    Private lblPayoffSchedule As DataDynamics.ActiveReports.Label = Nothing
    Private Picture As DataDynamics.ActiveReports.Picture = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private txtPaymentMonth As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblNickname As DataDynamics.ActiveReports.Label = Nothing
    Private lblPayment As DataDynamics.ActiveReports.Label = Nothing
    Private lblInterest As DataDynamics.ActiveReports.Label = Nothing
    Private lblBalance As DataDynamics.ActiveReports.Label = Nothing
    Private Line1 As DataDynamics.ActiveReports.Line = Nothing
    Private txtNickname As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPayment As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtInterest As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtBalance As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblMonthTotal As DataDynamics.ActiveReports.Label = Nothing
    Private txtMonthPayment As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtMonthInterest As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line2 As DataDynamics.ActiveReports.Line = Nothing
    Private txtPage As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPages As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblPage As DataDynamics.ActiveReports.Label = Nothing
    Private lblPrinted As DataDynamics.ActiveReports.Label = Nothing
    Private lblTotal As DataDynamics.ActiveReports.Label = Nothing
    Private txtTotalPayment As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTotalInterest As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public Sub InitializeReport()
        ' The resource name must match the embedded RPX file's name, and controls are fetched by
        ' their position in it. GroupHeader1 groups on PaymentDate, so the rows must come sorted
        ' by date.
        Me.LoadLayout(Me.GetType, "CreditCardManager.RPT_PayoffSchedule.rpx")
        ' Sections are keyed by the Name attribute in the layout. A name that is not there throws
        ' KeyNotFoundException.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GroupHeader1 = CType(Me.Sections("GroupHeader1"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        Me.lblPayoffSchedule = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Picture = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Picture)
        Me.Line = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Line)
        ' The group header is placed with the row that starts the group as the current row, so any
        ' bound control here shows that row's values.
        Me.txtPaymentMonth = CType(Me.GroupHeader1.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblNickname = CType(Me.GroupHeader1.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblPayment = CType(Me.GroupHeader1.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblInterest = CType(Me.GroupHeader1.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblBalance = CType(Me.GroupHeader1.Controls(4), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.GroupHeader1.Controls(5), DataDynamics.ActiveReports.Line)
        ' If the layout's controls are reordered, a CType throws InvalidCastException, or two
        ' controls of the same type are silently swapped.
        Me.txtNickname = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtPayment = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtInterest = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtBalance = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.lblMonthTotal = CType(Me.GroupFooter1.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtMonthPayment = CType(Me.GroupFooter1.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtMonthInterest = CType(Me.GroupFooter1.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.Line2 = CType(Me.GroupFooter1.Controls(3), DataDynamics.ActiveReports.Line)
        Me.txtPage = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtPages = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblPage = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblPrinted = CType(Me.PageFooter.Controls(3), DataDynamics.ActiveReports.Label)
        ' ReportFooter totals are reset only when a run starts, never between groups, so any Sum
        ' here covers every row of the schedule.
        Me.lblTotal = CType(Me.ReportFooter.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtTotalPayment = CType(Me.ReportFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalInterest = CType(Me.ReportFooter.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.Line3 = CType(Me.ReportFooter.Controls(3), DataDynamics.ActiveReports.Line)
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
    ''' Holds the shade of the last detail row written. Nothing here resets it, neither between runs
    ''' nor between groups.
    ''' </summary>
    Dim boltoggle As Boolean
    ''' <summary>
    ''' Format fires once per row, only in the pass that writes output, and the handler's BackColor
    ''' paints the whole row. The shading runs on across month groups without restarting, so a month
    ''' can begin on a white row.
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
