' Stand-in for the ActiveReports viewer: paints its Document's pages one under another, each line of
' text on its section's back colour, and raises LoadCompleted when the report that fills that
' Document has finished running.
Namespace DataDynamics.ActiveReports.Viewer

    Public Class Viewer
        Inherits System.Windows.Forms.ScrollableControl

        Public Event LoadCompleted(ByVal sender As Object, ByVal e As EventArgs)

        Private WithEvents m_doc As Global.DataDynamics.ActiveReports.Document.Document
        Private ReadOnly m_font As New Font(FontFamily.GenericMonospace, 9)
        Private m_width As Integer

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.Gray
        End Sub

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return m_doc
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                m_doc = value
                Measure()
            End Set
        End Property

        Private Sub m_doc_Completed(ByVal sender As Object, ByVal e As EventArgs) Handles m_doc.Completed
            Measure()
            RaiseEvent LoadCompleted(Me, EventArgs.Empty)
        End Sub

        Private Function PageWidth() As Integer
            Dim l_int As Integer = 0
            For Each l_page In m_doc.Pages
                For Each l_line In l_page.Lines
                    l_int = Math.Max(l_int, l_line.Text.Length)
                Next
            Next
            ' Page width here is the longest line's character count plus two, measured in a fixed
            ' monospaced font; the library's viewer lays each page out at the report's own page
            ' size instead.
            Return System.Windows.Forms.TextRenderer.MeasureText(New String("0"c, l_int + 2), m_font).Width
        End Function

        Private Sub Measure()
            If m_doc Is Nothing Then Return
            Dim l_int As Integer = 10
            For Each l_page In m_doc.Pages
                l_int += l_page.Lines.Count * m_font.Height + 10
            Next
            m_width = PageWidth()
            AutoScrollMinSize = New Size(m_width + 20, l_int)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            If m_doc Is Nothing Then Return
            Dim x As Integer = AutoScrollPosition.X + 10
            Dim y As Integer = AutoScrollPosition.Y + 10
            For Each l_page In m_doc.Pages
                For Each l_line In l_page.Lines
                    Using l_brush As New SolidBrush(l_line.BackColor)
                        e.Graphics.FillRectangle(l_brush, x, y, m_width, m_font.Height)
                    End Using
                    e.Graphics.DrawString(l_line.Text, m_font, Brushes.Black, x, y)
                    y += m_font.Height
                Next
                y += 10
            Next
        End Sub
    End Class

End Namespace
