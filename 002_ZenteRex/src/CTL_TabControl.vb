' Hosts web pages, data-management grids and ActiveReports reports as tabs, each opened by a
' MONAdd method. Web and data tabs are looked up by caption first. A match is selected, raises
' MONTabPageClicked and returns its first control, and only a miss builds a new tab with a control
' that fills it. MONAddReport shows a small always-on-top progress window, binds the report to the
' first table of a DataSet, runs it into a viewer on a new tab and counts fetched rows through the
' report's FetchData event. The viewer's LoadCompleted handler closes the progress window, or the
' Catch block closes it if building fails.
Imports Infragistics.Win.UltraWinTabControl
Imports DataDynamics
Imports DataDynamics.ActiveReports.Viewer

Public Class CTL_TabControl
    Inherits Infragistics.Win.UltraWinTabControl.UltraTabControl

	''' <summary>
	''' Its CloseClick event closes the selected tab.
	''' </summary>
	Private WithEvents m_TabFilter As New UTL_UltraTabCreationFilter


    ''' <summary>
    ''' Raised when the control is clicked and when a MONAdd call reuses a tab that already has the
    ''' caption; creating a new tab does not raise it.
    ''' </summary>
    Public Event MONTabPageClicked(ByRef Page As UltraTab)

    Sub New()
        MyBase.New()
        ' Installing the filter as the creation filter lets it raise CloseClick, which
        ' m_TabFilter_CloseClick handles.
        MyBase.CreationFilter = m_TabFilter
    End Sub

    Public Function MONAddWebView(ByVal p_strURL As String, ByVal p_strCaption As String) As CTL_WebBrowser
        Try
            'search through tabs to see if we already have a tab
            Dim wb As CTL_WebBrowser
            Dim newTab As UltraTab

            ' Captions are the only key, so two calls with the same caption share one tab and
            ' browser even when the URLs differ.
            For Each oTab As UltraTab In Me.Tabs
                If oTab.Text = p_strCaption Then
                    'we found the tab!
                    Me.SelectedTab = oTab
                    'refresh the webbrowser with new view
                    wb = oTab.TabPage.Controls(0)
                    ' Navigate is called directly here rather than MONNavigate, so a navigation
                    ' error on a reused tab reaches this method's Catch.
                    wb.Navigate(p_strURL)

                    RaiseEvent MONTabPageClicked(Me.SelectedTab)

                    Return wb

                End If
            Next

            'the tab was not found, so create a new tab
            newTab = Me.Tabs.Add
            newTab.Text = p_strCaption

            'create a new webbrowser control on the window
            wb = New CTL_WebBrowser

            newTab.TabPage.Controls.Add(wb)
            wb.Dock = DockStyle.Fill

            Me.SelectedTab = newTab


            ' MONNavigate catches and reports its own navigation errors, so they do not reach the
            ' Catch below.
            wb.MONNavigate(p_strURL)

            Return wb

        Catch ex As Exception
            ' After the message the function ends without a Return, so the caller receives
            ' Nothing.
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal, "Failed To Show Web Page")

        End Try
    End Function
    ''' <summary>
    ''' Unlike MONAddWebView this has no Try, so any exception while building the data manager
    ''' reaches the caller.
    ''' </summary>
    Public Function MONAddManager(ByVal p_strSQL As String, ByVal p_strTabCaption As String, ByVal p_frmEdit As System.Type, ByVal p_strDeleteTable As String, Optional ByVal p_Report As System.Type = Nothing, Optional ByVal p_viw As CLS_GridViewSettings = Nothing) As CTL_DataManager
        'search through tabs to see if we already have a tab
        Dim tb As UltraTab

        For Each oTab As UltraTab In Me.Tabs
            If oTab.Text = p_strTabCaption Then

                'we found the tab!
                Me.SelectedTab = oTab

                RaiseEvent MONTabPageClicked(Me.SelectedTab)

                ' The reused tab's first control is returned as the data manager, and the SQL,
                ' form, report and view arguments are ignored on this path.
                Return Me.SelectedTab.TabPage.Controls(0)

            End If
        Next

        'the tab was not found, so create a new tab
        Dim dm As CTL_DataManager

        dm = New CTL_DataManager
		dm.MONReport = p_Report

        dm.Dock = DockStyle.Fill
        dm.MONSQLSelect = p_strSQL
        dm.MONSetFormType(p_frmEdit)
        dm.MONDeleteFormName = p_strDeleteTable
        dm.MONTabCaption = p_strTabCaption


        tb = Me.Tabs.Add
        tb.Text = p_strTabCaption
        tb.TabPage.Controls.Add(dm)

        dm.Tag = "DataView"

		'don't show data right away. 
        dm.MONShowData("", False)

        ' Grid settings are applied only when supplied, and only after MONShowData has run on the
        ' new manager.
        If Not IsNothing(p_viw) Then
            p_viw.MONApplySettings(dm.dtgMain)
        End If

        Me.SelectedTab = tb

        Return dm


    End Function


#Region "Show Report"


	Private WithEvents m_viw As Viewer
	Private WithEvents m_rpt As ActiveReports.ActiveReport
    ''' <summary>
    ''' Progress window shared between MONAddReport, the LoadCompleted handler and the Catch block;
    ''' it is Nothing once closed.
    ''' </summary>
    Dim m_frm As Form
    Dim m_lblStatus As Label
    ''' <summary>
    ''' Rows fetched so far by the current report, and the row count of its first table, used for
    ''' the status text.
    ''' </summary>
    Dim m_intCount As Integer = 0
    Dim m_intTotal As Integer = 0

	''' <summary>
	''' The query runs through g.Data.GetData before the progress window appears, and the DataSet is
	''' then passed to the overload below.
	''' </summary>
	Public Function MONAddReport(ByVal p_strTabCaption As String, ByVal p_rpt As Type, ByVal p_strSQL As String) As ActiveReports.ActiveReport
		Dim dat As DataSet

		dat = g.Data.GetData(p_strSQL)
		Return Me.MONAddReport(p_strTabCaption, p_rpt, dat)

	End Function

	Public Function MONAddReport(ByVal p_strTabCaption As String, ByVal p_rpt As Type, ByVal p_dat As DataSet) As ActiveReports.ActiveReport
		' The report is created through its parameterless constructor, so p_rpt must have one and
		' derive from ActiveReport.
		Return Me.MONAddReport(p_strTabCaption, System.Activator.CreateInstance(p_rpt), p_dat)
	End Function

    Public Function MONAddReport(ByVal p_strTabCaption As String, ByVal p_rpt As ActiveReports.ActiveReport, ByVal p_dat As DataSet) As ActiveReports.ActiveReport
        Try
            Dim tb As UltraTab
            Dim lbl As Label

            ' Reset so the record counter starts again at 1 for each report.
            m_intCount = 0
            'give a chance for ui update
            Application.DoEvents()

            lbl = New Label()
            lbl.Font = New Font("Arial", 20, FontStyle.Bold)

            ' The window has no control box, so it stays up until code closes it.
            m_frm = New Form

            With m_frm
                .TopMost = True
                .Width = 300
                .Height = 100
                .StartPosition = FormStartPosition.CenterScreen
                .ShowInTaskbar = False
                .FormBorderStyle = FormBorderStyle.FixedSingle
                .ControlBox = False
                .BackColor = Color.White

                .Controls.Add(lbl)
                lbl.Width = .ClientSize.Width
                lbl.Top = 0
                lbl.Height = 60
                lbl.TextAlign = ContentAlignment.MiddleCenter
                lbl.BackColor = Color.White

                m_lblStatus = New Label()

                .Controls.Add(m_lblStatus)
                m_lblStatus.TextAlign = ContentAlignment.MiddleCenter
                m_lblStatus.BackColor = Color.White
                m_lblStatus.Top = lbl.Bottom
                m_lblStatus.Width = lbl.Width
                m_lblStatus.Height = 20
                m_lblStatus.Left = 0

                .Text = ""
                lbl.Text = "Loading Data"

                ' Show is non-modal, so this method continues while DoEvents lets the window
                ' paint.
                .Show()
                g.DoEvents()
            End With


            m_intTotal = p_dat.Tables(0).Rows.Count

            If Not IsNothing(p_dat) Then
                lbl.Text = "Creating Viewer"
                g.DoEvents()
                m_viw = New Viewer
                lbl.Text = "Creating Report"
                g.DoEvents()
                ' Assigning to the WithEvents field hooks this report's FetchData to
                ' m_rpt_FetchData and unhooks the previous report.
                m_rpt = p_rpt

                lbl.Text = "Loading Data"
                g.DoEvents()
                m_rpt.DataSource = p_dat
                ' Only the first table of the DataSet feeds the report.
                m_rpt.DataMember = p_dat.Tables(0).TableName


                'viewer will take all the available space in the tab
                m_viw.Dock = DockStyle.Fill


                lbl.Text = "Loading Report"
                g.DoEvents()
                ' The viewer is given the report's document before Run, so the pages appear in it
                ' as they are generated.
                m_viw.Document = m_rpt.Document

                tb = Me.Tabs.Add
                tb.Text = p_strTabCaption
                tb.TabPage.Controls.Add(m_viw)

                lbl.Text = "Running Report"
                g.DoEvents()
                ' FetchData fires for each record during this call and updates the status label.
                m_rpt.Run(False)
                m_viw.Refresh()
                Me.SelectedTab = tb

                Return m_rpt

            End If

        Catch ex As Exception
            ' The viewer that would close the progress window never finished, so it closes here.
            If Not IsNothing(m_frm) Then
                m_frm.Close()
                m_frm = Nothing
            End If
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal, "Error Showing Report")
        End Try
    End Function

    Private Sub m_viw_LoadCompleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_viw.LoadCompleted
        ' Closing here ends the progress window opened by MONAddReport; m_frm is cleared so the
        ' Catch block does not close it again.
        m_frm.Close()
        m_frm = Nothing
    End Sub

    Private Sub m_rpt_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles m_rpt.FetchData
        Dim intExtra As Integer

        m_intCount += 1

        ' Only the remainder is used: at count 200 it is 0 and the label shows "Record 200 of" the
        ' total, while at 150 it is 50 and nothing changes.
        System.Math.DivRem(m_intCount, 100, intExtra)

        If intExtra = 0 Then 'every 100 records show the current record number
            m_lblStatus.Text = "Record " & m_intCount & " of " & m_intTotal
            g.DoEvents()
        End If

    End Sub

#End Region

    Private Sub m_TabFilter_CloseClick(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles m_TabFilter.CloseClick
        'this will remove the tab
        Me.Tabs.Remove(Me.SelectedTab)
    End Sub
    ''' <summary>
    ''' Raises the same event that MONAdd calls raise when they reuse a tab.
    ''' </summary>
    Private Sub CTL_TabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent MONTabPageClicked(Me.SelectedTab)
    End Sub

End Class
