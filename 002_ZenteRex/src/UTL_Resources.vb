''' <summary>
''' Maps each enuIcon value to an icon held in the project's resources, so callers choose icons by
''' meaning rather than by resource name. Several entries point at resources with other names:
''' ExitApplication gives Logout, Documents gives Views, NewFolder gives NewItem, Recycle gives
''' Refresh, Globe gives Web and Activation gives Activate. The returned Icon matches the Icon
''' overload of UTL_Drawing.ResizeImage when a small size is needed.
''' </summary>
Public Class UTL_Resources

    Public Enum enuIcon
        ExitApplication
        Add
        SerialNumber
        Database
        Delete
        Edit
        Trial
        Printer
        Recycle
        Report
        Search
        Tools
        BuyNow
        OK
        NewFolder
        Help
        Information
        Activation
        Documents
        Save
        Globe
        Contents
    End Enum

    Public Function GetIcon(ByVal p_enuIcon As enuIcon) As Icon

        Select Case p_enuIcon
            Case enuIcon.Add
                Return My.Resources.Add
            Case enuIcon.Delete
                Return My.Resources.Delete
            Case enuIcon.Edit
                Return My.Resources.Edit
            Case enuIcon.ExitApplication
                Return My.Resources.Logout
            Case enuIcon.Save
                Return My.Resources.Save
            Case enuIcon.Report
                Return My.Resources.Report
            Case enuIcon.Printer
                Return My.Resources.Printer
            Case enuIcon.SerialNumber
                Return My.Resources.SerialNumber
            Case enuIcon.Search
                Return My.Resources.Search
            Case enuIcon.Documents
                Return My.Resources.Views
            Case enuIcon.Trial
                Return My.Resources.TrialVersion
            Case enuIcon.Help
                Return My.Resources.Help
            Case enuIcon.Information
                Return My.Resources.Information
            Case enuIcon.Activation
                Return My.Resources.Activate

            Case enuIcon.NewFolder
                Return My.Resources.NewItem
            Case enuIcon.Recycle
                Return My.Resources.Refresh
            Case enuIcon.BuyNow
                Return My.Resources.BuyNow
            Case enuIcon.OK
                Return My.Resources.OK
            Case enuIcon.Tools
                Return My.Resources.Tools
            Case enuIcon.Globe
                Return My.Resources.Web
            Case enuIcon.Contents
                Return My.Resources.Contents
            ' enuIcon.Database has no case of its own, so it reaches this branch and returns
            ' Nothing.
            Case Else
                Return Nothing

        End Select

    End Function
End Class
