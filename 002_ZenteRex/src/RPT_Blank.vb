#Region "Active Reports 5 Designer generated code"
Public Class RPT_Blank
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"
    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports Designer.
        InitializeReport()

        'Add any initialization after the InitializeReport() call.

    End Sub

    Private Sub InitializeReport()
        ' The layout is loaded from the resource RPT_Blank.rpx found through this type, so keep
        ' both names matching.
        Me.LoadLayout(Me.GetType, "RPT_Blank.rpx")
    End Sub

#End Region

End Class
#End Region
