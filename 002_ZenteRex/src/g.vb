''' <summary>
''' Shared, application-wide utility objects created on first use of g, with the back color for
''' required fields and a DoEvents wrapper used while showing progress.
''' </summary>
Public Class g
    Public Shared App As New UTL_App
    Public Shared Data As New UTL_Data
    Public Shared DataInterface As New UTL_DataInterface
    Public Shared Drawing As New UTL_Drawing
    Public Shared Resources As New UTL_Resources
    Public Shared Form As New UTL_Form
    Public Shared Security As New UTL_Security
    Public Shared Settings As New UTL_Settings
    Public Shared Math As New UTL_Math
    Public Shared RequiredControlBackColor As Color = Color.Orange

	Public Shared Sub DoEvents()
        Application.DoEvents()
	End Sub
End Class
