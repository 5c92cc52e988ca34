''' <summary>
''' Adds no members to Form; BSC_Edit inherits from it directly.
''' </summary>
Public Class BSC_Form
    Inherits System.Windows.Forms.Form

End Class
