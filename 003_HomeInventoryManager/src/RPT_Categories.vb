''' <summary>
''' Builds a report whose sections and controls come from an embedded layout resource that is loaded
''' when the report is constructed. InitializeReport then binds fields to the three sections and to
''' their controls. The engine raises Format for each section as it lays it out: the page footer
''' gets a page caption and a print time, and detail rows alternate shading through a flag that
''' persists across rows.
''' </summary>
Public Class RPT_Categories
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public Sub New()
        MyBase.New()
        InitializeReport()
    End Sub
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private lblInventoryCategories As DataDynamics.ActiveReports.Label = Nothing
    Private Label3 As DataDynamics.ActiveReports.Label = Nothing
    Private Label4 As DataDynamics.ActiveReports.Label = Nothing
    Private Picture As DataDynamics.ActiveReports.Picture = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPage As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPages As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblPage As DataDynamics.ActiveReports.Label = Nothing
    Private lblPrinted As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The constructor calls this once. It must finish before the report runs, because both Format
    ''' handlers write to controls it binds.
    ''' </summary>
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Home_Inventory_Manager.RPT_Categories.rpx")
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        ' Controls are taken by their position in the layout, so reordering controls in the layout
        ' file binds the wrong one or makes the CType cast fail.
        Me.lblInventoryCategories = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Picture = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Picture)
        Me.Line = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Line)
        Me.TextBox1 = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox2 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtPages = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblPage = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblPrinted = CType(Me.PageFooter.Controls(3), DataDynamics.ActiveReports.Label)
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' The caption is built from whatever txtPage holds at footer format time, so the text "3"
        ' becomes "Page 3".
        Me.lblPage.Text = "Page " & Me.txtPage.Text
        ' Now is read on every footer format, so each page stamps its own time, formatted by the
        ' current culture.
        Me.lblPrinted.Text = "Printed:  " & Now.ToString
    End Sub
    ''' <summary>
    ''' The flag starts False and nothing resets it, so running the same instance again continues
    ''' the pattern from the last row.
    ''' </summary>
    Dim boltoggle As Boolean
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The flag flips before the test, so row 1 is LightGray, row 2 is White, row 3 is
        ' LightGray again.
        boltoggle = Not boltoggle
        If boltoggle = True Then
            Detail.BackColor = Color.LightGray
        Else
            Detail.BackColor = Color.White
        End If
    End Sub
    Private Sub PageHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader.Format
    End Sub
End Class
