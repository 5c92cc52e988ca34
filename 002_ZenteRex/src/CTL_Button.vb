''' <summary>
''' Button preset to 100 by 30, with centered text and a left-aligned image; new buttons show the
''' save icon, resized through g.Drawing.
''' </summary>
Public Class CTL_Button
    Inherits Button

    Public Sub MonSetImage(ByVal p_ico As Icon)
        Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_24, p_ico)
    End Sub

    Public Sub New()
        InitLayout()
        Width = 100
        Height = 30
        ImageAlign = ContentAlignment.MiddleLeft
        TextAlign = ContentAlignment.MiddleCenter

        MonSetImage(g.Resources.GetIcon(UTL_Resources.enuIcon.Save))
    End Sub
End Class
