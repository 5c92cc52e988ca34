' A PictureBox subclass that adds no members or behaviour of its own.
Imports System.Windows.Forms

Public Class CTL_PictureBox
    Inherits PictureBox
End Class
