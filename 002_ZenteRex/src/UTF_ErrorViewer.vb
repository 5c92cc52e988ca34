Option Explicit On
Option Strict On

Public Class UTF_ErrorViewer
    ''' <summary>
    ''' The control of the error shown, which MONShowErrors focuses after Goto Control.
    ''' </summary>
    Public m_ctl As IDataControl = Nothing
    Private m_err As CLS_ErrorCollector
    Private m_intError As Integer = 0

    Public Sub New(ByRef p_err As CLS_ErrorCollector)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_err = p_err
    End Sub

    Private Sub UTF_ErrorViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowError()
    End Sub

    ''' <summary>
    ''' Shows error m_intError, one of the collected errors (there is at least one), and makes its
    ''' control the one that Goto Control focuses.
    ''' </summary>
    Private Sub ShowError()
        Dim l_err As CLS_ErrorCollector.stuError = m_err.MONErrors(m_intError)

        lblError.Text = "Error " & (m_intError + 1) & " of " & m_err.MONErrorCount & ":" & vbCrLf & vbCrLf & l_err.Message
        m_ctl = l_err.ctl
        cmdPrevious.Enabled = m_intError > 0
        cmdNext.Enabled = m_intError < m_err.MONErrorCount - 1
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        m_intError -= 1
        ShowError()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        m_intError += 1
        ShowError()
    End Sub

    ''' <summary>
    ''' Goto Control closes with OK so the caller can tell it apart from Close, which returns
    ''' Cancel.
    ''' </summary>
    Private Sub cmdFocus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFocus.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
