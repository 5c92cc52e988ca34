''' <summary>
''' Keeps a header strip pinned to the top-left of its parent and stretched to the parent's client
''' width, with a picture at (10,10), the caption label to its right and a line across the bottom.
''' The layout is redone on handle creation, load, move and resize. With a 500-wide parent and a
''' 32-wide picture, the label starts at 52 and is 428 wide. MONSetImage shows the icon in the
''' picture and, when there is a parent, also sets it as that parent's form icon.
''' </summary>
Public Class CTL_Header
    Inherits System.Windows.Forms.UserControl

    Private Sub CTL_Header_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        Call SetupSizing()
    End Sub

    Private Sub CTL_Header_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call SetupSizing()
    End Sub

    Private Sub SetupSizing()
        Me.Left = 0
        Me.Top = 0
        If Not IsNothing(Me.Parent) Then
            Me.Width = Me.Parent.ClientSize.Width
        End If
        picMain.Left = 10
        picMain.Top = 10
        lblHeader.Width = Me.Width - picMain.Width - 40
        lblHeader.Left = picMain.Right + 10
        linMain.Width = Me.Width
        lblHeader.Top = 10


        linMain.Left = 0
        linMain.Top = Me.Height - 2
        Me.Height = 60
    End Sub

    Public Property MONCaption() As String
        Get
            Return lblHeader.Text
        End Get
        Set(ByVal value As String)
            lblHeader.Text = value
        End Set
    End Property

    Public Sub MONSetImage(ByVal p_ico As Icon)
        Dim l_frm As Form
        If Not IsNothing(Me.Parent) Then
            l_frm = Me.Parent
            l_frm.Icon = p_ico
        End If
        picMain.Image = p_ico.ToBitmap

    End Sub

    Private Sub CTL_Header_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Call SetupSizing()
    End Sub

    Private Sub CTL_Header_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call SetupSizing()
    End Sub


End Class
