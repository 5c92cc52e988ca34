''' <summary>
''' Scales an icon or image to a square thumbnail of 16, 24 or 32 pixels, chosen by enuSize. The
''' Icon overload converts its icon to a bitmap and passes it to the Image overload. A size that no
''' case matches returns Nothing.
''' </summary>
Public Class UTL_Drawing

    Public Enum enuSize
        SZ_16
        SZ_24
        SZ_32
    End Enum

    Public Function ResizeImage(ByVal p_size As enuSize, ByRef p_ico As Icon) As Image
        ' The temporary bitmap is disposed when the Using block ends, but GetThumbnailImage has
        ' already made a separate image, so the returned thumbnail stays usable.
        Using img As Image = p_ico.ToBitmap
            Return ResizeImage(p_size, img)
        End Using

    End Function

    Public Function ResizeImage(ByVal p_size As enuSize, ByRef p_img As Image) As Image

        Select Case p_size
            Case enuSize.SZ_16
                Return p_img.GetThumbnailImage(16, 16, Nothing, Nothing)
            Case enuSize.SZ_24
                Return p_img.GetThumbnailImage(24, 24, Nothing, Nothing)
            Case enuSize.SZ_32
                Return p_img.GetThumbnailImage(32, 32, Nothing, Nothing)
            Case Else
                Return Nothing
        End Select

    End Function

End Class
