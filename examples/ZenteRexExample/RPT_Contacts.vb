''' <summary>
''' Lists contacts by name and phone. Layout and bindings come from the embedded RPX file.
''' </summary>
Public Class RPT_Contacts
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public Sub New()
        MyBase.New()
        Me.LoadLayout(Me.GetType, "ZenteRexExample.RPT_Contacts.rpx")
    End Sub
End Class
