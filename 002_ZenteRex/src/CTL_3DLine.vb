' Draws a two-pixel horizontal rule, with the top row in the dark pen's color and the second row
' in the light pen's color. Each color is a designer property whose setter repaints the control.
Imports System.ComponentModel

Public Class CTL_3DLine
    Inherits UserControl

    Private DarkPen As Pen = New Pen(SystemColors.ControlDark)
    Private LightPen As Pen = New Pen(SystemColors.ControlLight)

    Public Sub New()
        InitializeComponent()
        Me.Height = 2
        Me.TabStop = False
    End Sub

    <Category("Appearance"), _
    Description("Color for the top part of the line."), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Browsable(True)> _
    Public Property DarkColor() As Color
        Get
            Return DarkPen.Color
        End Get
        Set(ByVal Value As Color)
            DarkPen.Color = Value
            Me.Invalidate()
        End Set
    End Property

    <Category("Appearance"), _
    Description("Color for the bottom part of the line."), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Browsable(True)> _
    Public Property LightColor() As Color
        Get
            Return LightPen.Color
        End Get
        Set(ByVal Value As Color)
            LightPen.Color = Value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The line spans the full width, and rows 0 and 1 fill the fixed height of 2.
        e.Graphics.DrawLine(DarkPen, 0, 0, Me.Width, 0)
        e.Graphics.DrawLine(LightPen, 0, 1, Me.Width, 1)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Me.Invalidate()
        ' Height is put back to 2 on every resize, so only the width can change.
        Me.Height = 2
    End Sub

End Class
