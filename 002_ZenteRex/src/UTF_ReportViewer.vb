Imports System.Windows

Public Class UTF_ReportViewer
    Private m_viw As DataDynamics.ActiveReports.Viewer.Viewer
    Private m_rpt As DataDynamics.ActiveReports.ActiveReport
    Private m_dat As DataSet

    Public Sub New(ByRef p_rpt As DataDynamics.ActiveReports.ActiveReport, ByVal p_dat As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_rpt = p_rpt
        m_dat = p_dat
    End Sub

    Private Sub UTF_ReportViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The viewer is built on Load and docked to fill the maximized form. As in
        ' CTL_TabControl.MONAddReport, the report is bound to the first table of m_dat and run
        ' into the viewer's document.
        m_viw = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.Controls.Add(m_viw)
        m_viw.Dock = System.Windows.Forms.DockStyle.Fill

        m_rpt.DataSource = m_dat
        m_rpt.DataMember = m_dat.Tables(0).TableName
        m_viw.Document = m_rpt.Document
        m_rpt.Run(False)
        m_viw.Refresh()
    End Sub
End Class
