''' <summary>
''' Produces a grouped report whose layout is loaded from an embedded resource when the report is
''' constructed. InitializeReport binds all seven sections by name and then binds each section's
''' controls by position. The layout has a report header, page header, group header, detail, group
''' footer, page footer and report footer. Only the page footer and detail sections have handlers.
''' The footer is captioned per page, and detail rows are shaded alternately using one flag that
''' stays in the instance for the whole run.
''' </summary>
Public Class RPT_Item
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public Sub New()
        MyBase.New()
        InitializeReport()
    End Sub
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private Label12 As DataDynamics.ActiveReports.Label = Nothing
    Private Picture As DataDynamics.ActiveReports.Picture = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label3 As DataDynamics.ActiveReports.Label = Nothing
    Private Label4 As DataDynamics.ActiveReports.Label = Nothing
    Private Label As DataDynamics.ActiveReports.Label = Nothing
    Private Label6 As DataDynamics.ActiveReports.Label = Nothing
    Private Label7 As DataDynamics.ActiveReports.Label = Nothing
    Private Label8 As DataDynamics.ActiveReports.Label = Nothing
    Private Label9 As DataDynamics.ActiveReports.Label = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private Label10 As DataDynamics.ActiveReports.Label = Nothing
    Private Label11 As DataDynamics.ActiveReports.Label = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox12 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox13 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label13 As DataDynamics.ActiveReports.Label = Nothing
    Private Line1 As DataDynamics.ActiveReports.Line = Nothing
    Private txtPage As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPages As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblPage As DataDynamics.ActiveReports.Label = Nothing
    Private lblPrinted As DataDynamics.ActiveReports.Label = Nothing
    Private TextBox As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label2 As DataDynamics.ActiveReports.Label = Nothing
    Private Line2 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' The constructor calls this once. The Format handlers depend on its bindings, so it must
    ''' complete before the report is run.
    ''' </summary>
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Home_Inventory_Manager.RPT_Item.rpx")
        ' Section names must match the names in the layout file exactly. GroupHeader1 and
        ' GroupFooter1 are the header and footer of a single grouping level.
        Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GroupHeader1 = CType(Me.Sections("GroupHeader1"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' From here on each field is bound by its index within its section. Inserting or
        ' reordering controls in the layout shifts every later index in that section, which makes
        ' a cast fail or binds the wrong control.
        Me.Label12 = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Picture = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Picture)
        ' GroupHeader1 holds eleven controls at indices 0 through 10, mixing a text box, labels
        ' and a line. The cast types must follow that same order.
        Me.TextBox1 = CType(Me.GroupHeader1.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Label3 = CType(Me.GroupHeader1.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.GroupHeader1.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label = CType(Me.GroupHeader1.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.GroupHeader1.Controls(4), DataDynamics.ActiveReports.Label)
        Me.Label7 = CType(Me.GroupHeader1.Controls(5), DataDynamics.ActiveReports.Label)
        Me.Label8 = CType(Me.GroupHeader1.Controls(6), DataDynamics.ActiveReports.Label)
        Me.Label9 = CType(Me.GroupHeader1.Controls(7), DataDynamics.ActiveReports.Label)
        Me.Line = CType(Me.GroupHeader1.Controls(8), DataDynamics.ActiveReports.Line)
        Me.Label10 = CType(Me.GroupHeader1.Controls(9), DataDynamics.ActiveReports.Label)
        Me.Label11 = CType(Me.GroupHeader1.Controls(10), DataDynamics.ActiveReports.Label)
        ' The detail section's nine text boxes sit at indices 0 through 8. The field names skip
        ' numbers, so the index, not the name, decides which control is bound.
        Me.TextBox2 = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox3 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox6 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.TextBox8 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.TextBox9 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.TextBox10 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.TextBox11 = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.TextBox12 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.TextBox13 = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.TextBox)
        ' The group footer and report footer each hold a text box, a label and a line, at indices
        ' 0, 1 and 2 respectively.
        Me.TextBox5 = CType(Me.GroupFooter1.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Label13 = CType(Me.GroupFooter1.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.GroupFooter1.Controls(2), DataDynamics.ActiveReports.Line)
        ' These four footer bindings feed PageFooter_Format, which reads txtPage and writes
        ' lblPage and lblPrinted.
        Me.txtPage = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtPages = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblPage = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblPrinted = CType(Me.PageFooter.Controls(3), DataDynamics.ActiveReports.Label)
        Me.TextBox = CType(Me.ReportFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.ReportFooter.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Line2 = CType(Me.ReportFooter.Controls(2), DataDynamics.ActiveReports.Line)
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' The page caption uses whatever text txtPage holds when the footer is formatted, so "12"
        ' becomes "Page 12".
        Me.lblPage.Text = "Page " & Me.txtPage.Text
        ' Now is taken on every footer format rather than once per report, so a long report can
        ' print different times on different pages. The culture's default date format applies.
        Me.lblPrinted.Text = "Printed:  " & Now.ToString
    End Sub
    ''' <summary>
    ''' This flag belongs to the report instance rather than to a group. Shading therefore carries
    ''' on across group boundaries instead of restarting at each group header.
    ''' </summary>
    Dim boltoggle As Boolean
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Toggling before the check colours the first detail row LightGray. With five rows the
        ' pattern is gray, white, gray, white, gray.
        boltoggle = Not boltoggle
        If boltoggle = True Then
            Detail.BackColor = Color.LightGray
        Else
            Detail.BackColor = Color.White
        End If
    End Sub
End Class
