' Stand-in for the ActiveReports document: the pages that a report run lays out, each a list of
' text lines on their section's back colour.
Namespace DataDynamics.ActiveReports.Document

    Public Class Document
        Public ReadOnly Property Pages As New List(Of Page)
        Friend Event Completed As EventHandler

        Friend Sub OnCompleted()
            RaiseEvent Completed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class Page
        Public ReadOnly Property Lines As New List(Of PageLine)
    End Class

    Public Class PageLine
        Public ReadOnly Property Text As String
        Public ReadOnly Property BackColor As Color

        Public Sub New(ByVal p_strText As String, ByVal p_clr As Color)
            Text = p_strText
            BackColor = p_clr
        End Sub
    End Class

End Namespace
