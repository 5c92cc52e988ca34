''' <summary>
''' Holds a single method that takes a BSC_Edit by reference and currently performs no action.
''' </summary>
Public Class UTL_DataInterface

    Public Sub ReadDatabase(ByRef frm As BSC_Edit)


    End Sub


End Class
