Public Class UTF_WebBrowser

    Private m_strURL As String

    Public Sub New(ByVal p_strURL As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_strURL = p_strURL

    End Sub

    ''' <summary>
    ''' Navigation waits until the form is shown. Errors are only reported in a message box, never
    ''' rethrown.
    ''' </summary>
    Private Sub UTF_WebBrowser_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try

            wwwMain.Navigate(m_strURL)

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

End Class
