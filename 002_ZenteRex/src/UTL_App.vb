' Holds application-wide startup state: the database path, a flag for a newly created database,
' the licensing check and a warm-up of the report viewer. LoadDefaults first makes sure the
' database exists, then reads the trial info and shows the trial or activation dialog. It calls
' itself again whenever a dialog returns Retry.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toolbar

Public Class UTL_App

    Public Database As String : Public LoadDatabase As Boolean

    Public Sub New()

        ' The database file sits beside the executable and is named after the product, so every
        ' connection string built in UTL_Data points at this one file.
        Database = Application.StartupPath & "\" & Application.ProductName & ".vdb"
        LoadDatabase = False

    End Sub

    Public Sub LoadDefaults(ByVal p_strProductCode As String)

        g.Data.CreateDatabase(p_strProductCode)

        Dim stuTrialInfo As UTL_Security.stuTrialInfo = _
            g.Security.GetTrialInfo

        If stuTrialInfo.TrialVersion Then

            Dim result As DialogResult = New UTF_TrialVersion(stuTrialInfo).ShowDialog

            ' Retry means a serial was just stored, so the method calls itself to re-read the
            ' trial info from the database and decide again.
            If result = Windows.Forms.DialogResult.Retry Then

                LoadDefaults(p_strProductCode)
                Exit Sub

            ElseIf result = Windows.Forms.DialogResult.OK Then

                Exit Sub

            ElseIf result = Windows.Forms.DialogResult.Cancel Then

                Application.Exit()

            End If

        End If

        ' Only copies that are neither trial nor activated reach the activation dialog, and its
        ' results are handled the same way as the trial dialog's.
        If Not stuTrialInfo.TrialVersion AndAlso Not stuTrialInfo.Activated Then

            Dim result As DialogResult = New UTF_Activate(stuTrialInfo).ShowDialog

            If result = Windows.Forms.DialogResult.Retry Then

                LoadDefaults(p_strProductCode)
                Exit Sub

            ElseIf result = Windows.Forms.DialogResult.OK Then

                Exit Sub

            Else

                Application.Exit()

            End If

        End If

    End Sub

    '
    ' This routine speeds up the loading of active reports
    '
    Public Sub LoadActiveReports()

        Dim objViewer As New DataDynamics.ActiveReports.Viewer.Viewer
        Dim objRPT As ActiveReport

        objRPT = New RPT_Blank

        objViewer.Document = objRPT.Document
        '
        ' Create a quick invisible form
        '
        Dim frm As New Form

        ' A 1-pixel, off-screen form that is kept out of the taskbar hosts the viewer, so the
        ' blank report can render once without being seen.
        frm.Visible = False
        frm.ShowInTaskbar = False
        frm.Width = 1
        frm.Height = 1
        frm.Left = -100
        frm.Top = -100
        frm.Show()
        '
        ' Add the blank report to the form
        '
        frm.Controls.Add(objViewer)

        objRPT.Run(False)
        objViewer.Refresh()

        frm.Close()

        MsgBox("Done")

    End Sub

End Class
