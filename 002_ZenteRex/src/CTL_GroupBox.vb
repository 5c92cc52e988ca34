''' <summary>
''' A plain GroupBox subclass with no added members.
''' </summary>
Public Class CTL_GroupBox
    Inherits Windows.Forms.GroupBox

End Class
