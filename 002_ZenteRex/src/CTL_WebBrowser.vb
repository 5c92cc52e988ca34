''' <summary>
''' A web browser whose MONNavigate shows any navigation error in a message box instead of throwing.
''' </summary>
Public Class CTL_WebBrowser
	Inherits System.Windows.Forms.WebBrowser

    Public Sub MONNavigate(ByVal URL As String)

        Try
            Me.Navigate(URL)
        Catch ex As Exception
            MsgBox("Failed to navigate to website due to the following error:  " & ex.Message, MsgBoxStyle.ApplicationModal, "Website Navigation Failed")
        End Try

    End Sub
End Class
