Option Explicit On
Option Strict On

Public Class UTF_ErrorViewer
    ''' <summary>
    ''' Public and starts as Nothing; nothing in this form assigns it.
    ''' </summary>
    Public m_ctl As IDataControl = Nothing
    Private m_err As CLS_ErrorCollector

    Public Sub New(ByRef p_err As CLS_ErrorCollector)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_err = p_err
    End Sub

    Private Sub UTF_ErrorViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
