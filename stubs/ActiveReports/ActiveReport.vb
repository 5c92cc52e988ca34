' Stand-in for the ActiveReports report engine: loads a layout from an embedded .rpx resource, runs
' it over the rows of a DataSet and writes the laid-out text lines, page by page, into its Document.
Namespace DataDynamics.ActiveReports

    Public Class ActiveReport
        ' Every page has this many lines, its page header and footer included.
        Private Const PageLines As Integer = 50

        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public Class FetchEventArgs
            Inherits EventArgs
        End Class

        Public Property DataSource As Object
        Public Property DataMember As String
        Public ReadOnly Property Document As New Global.DataDynamics.ActiveReports.Document.Document
        Public ReadOnly Property Sections As New SectionCollection

        Private m_width As Integer
        Private m_dry As Boolean
        Private m_page As Integer
        Private m_pages As Integer
        Private m_used As Integer
        Private m_row As DataRow

        ' The layout is XML: a root element holding one element per section, named by its type
        ' (ReportHeader, PageHeader, GroupHeader, Detail, GroupFooter, PageFooter, ReportFooter) with
        ' Name, optional BackColor (a color name) and, on a GroupHeader, the DataField it groups on.
        ' A section's child elements are its controls in index order: Label, TextBox, Picture or Line,
        ' with Name, Text, Top (line within the section), Left and Width (in characters),
        ' Align="Right", Visible="False", and on a TextBox a DataField, an OutputFormat (a .NET format
        ' string) and a Summary of Sum or Count (of DataField, per group in a GroupFooter, over the
        ' whole report elsewhere), PageNumber or PageCount.
        Public Sub LoadLayout(ByVal p_type As Type, ByVal p_name As String)
            Dim l_xml As New Xml.XmlDocument
            l_xml.Load(If(p_type.Assembly.GetManifestResourceStream(p_name), p_type.Assembly.GetManifestResourceStream(p_type, p_name)))
            Sections.Clear()
            For Each l_sec As Xml.XmlElement In l_xml.DocumentElement.SelectNodes("*")
                Dim sec As Section = CType(Activator.CreateInstance(Type.GetType("DataDynamics.ActiveReports." & l_sec.Name)), Section)
                sec.Name = l_sec.GetAttribute("Name")
                sec.DataField = l_sec.GetAttribute("DataField")
                If l_sec.HasAttribute("BackColor") Then sec.BackColor = Color.FromName(l_sec.GetAttribute("BackColor"))
                For Each l_ctl As Xml.XmlElement In l_sec.SelectNodes("*")
                    Dim ctl As ARControl = CType(Activator.CreateInstance(Type.GetType("DataDynamics.ActiveReports." & l_ctl.Name)), ARControl)
                    ctl.Text = l_ctl.GetAttribute("Text")
                    ctl.Top = Val(l_ctl.GetAttribute("Top"))
                    ctl.Left = Val(l_ctl.GetAttribute("Left"))
                    ctl.Width = Val(l_ctl.GetAttribute("Width"))
                    ctl.AlignRight = l_ctl.GetAttribute("Align") = "Right"
                    ctl.Visible = l_ctl.GetAttribute("Visible") <> "False"
                    ctl.DataField = l_ctl.GetAttribute("DataField")
                    ctl.OutputFormat = l_ctl.GetAttribute("OutputFormat")
                    ctl.Summary = l_ctl.GetAttribute("Summary")
                    If TypeOf ctl Is Line Then ctl.Text = New String("-"c, ctl.Width)
                    m_width = Math.Max(m_width, ctl.Left + ctl.Width)
                    sec.Controls.Add(ctl)
                Next
                Sections.Add(sec)
            Next
        End Sub

        ''' <summary>
        ''' Lays the report out twice: first without events or output, to count the pages, then for
        ''' real into the Document, which then tells its viewers that it is complete.
        ''' </summary>
        Public Sub Run(ByVal p_blnSyncDocument As Boolean)
            Dim l_tbl As DataTable = Nothing
            Dim l_dat As DataSet = TryCast(DataSource, DataSet)
            If l_dat IsNot Nothing Then l_tbl = If(String.IsNullOrEmpty(DataMember), l_dat.Tables(0), l_dat.Tables(DataMember))
            Lay(l_tbl, True)
            m_pages = m_page
            Lay(l_tbl, False)
            Document.OnCompleted()
        End Sub

        Private Function Find(ByVal p_type As Type) As Section
            For Each sec As Section In Sections
                If sec.GetType Is p_type Then Return sec
            Next
            Return Nothing
        End Function

        Private Sub Lay(ByVal p_tbl As DataTable, ByVal p_blnDry As Boolean)
            Dim l_grp As Section = Find(GetType(GroupHeader))
            m_dry = p_blnDry
            m_page = 0
            m_row = Nothing
            Document.Pages.Clear()
            For Each sec As Section In Sections
                For Each ctl As ARControl In sec.Controls
                    ctl.Total = 0
                Next
            Next
            NewPage()
            If p_tbl IsNot Nothing Then
                For Each l_row As DataRow In p_tbl.Rows
                    If Not m_dry Then RaiseEvent FetchData(Me, New FetchEventArgs)
                    If l_grp IsNot Nothing AndAlso (m_row Is Nothing OrElse Not Object.Equals(m_row(l_grp.DataField), l_row(l_grp.DataField))) Then
                        If m_row IsNot Nothing Then EndGroup()
                        m_row = l_row
                        Emit(l_grp)
                    End If
                    m_row = l_row
                    For Each sec As Section In Sections
                        For Each ctl As ARControl In sec.Controls
                            If ctl.Summary = "Count" Then ctl.Total += 1
                            If ctl.Summary = "Sum" AndAlso Not IsDBNull(l_row(ctl.DataField)) Then ctl.Total += CDbl(l_row(ctl.DataField))
                        Next
                    Next
                    Emit(Find(GetType(Detail)))
                Next
                If m_row IsNot Nothing AndAlso l_grp IsNot Nothing Then EndGroup()
            End If
            Emit(Find(GetType(ReportFooter)))
            EndPage()
        End Sub

        Private Sub EndGroup()
            Dim sec As Section = Find(GetType(GroupFooter))
            Emit(sec)
            If sec IsNot Nothing Then
                For Each ctl As ARControl In sec.Controls
                    ctl.Total = 0
                Next
            End If
        End Sub

        Private Function FooterHeight() As Integer
            Dim sec As Section = Find(GetType(PageFooter))
            Return If(sec Is Nothing, 0, sec.Height)
        End Function

        Private Sub NewPage()
            m_page += 1
            m_used = 0
            If Not m_dry Then Document.Pages.Add(New Global.DataDynamics.ActiveReports.Document.Page)
            If m_page = 1 Then Place(Find(GetType(ReportHeader)))
            Place(Find(GetType(PageHeader)))
        End Sub

        Private Sub EndPage()
            Do While m_used < PageLines - FooterHeight()
                If Not m_dry Then Document.Pages(m_page - 1).Lines.Add(New Global.DataDynamics.ActiveReports.Document.PageLine("", Color.White))
                m_used += 1
            Loop
            Place(Find(GetType(PageFooter)))
        End Sub

        Private Sub Emit(ByVal p_sec As Section)
            If p_sec Is Nothing Then Return
            If m_used + p_sec.Height > PageLines - FooterHeight() Then
                EndPage()
                NewPage()
            End If
            Place(p_sec)
        End Sub

        ''' <summary>
        ''' Fills the section's TextBoxes, raises its Format event and writes its lines, each control's
        ''' text put at its column, on the section's back colour as the handlers left it.
        ''' </summary>
        Private Sub Place(ByVal p_sec As Section)
            If p_sec Is Nothing OrElse p_sec.Height = 0 Then Return
            m_used += p_sec.Height
            If m_dry Then Return
            For Each ctl As ARControl In p_sec.Controls
                Dim l_val As Object = Nothing
                Select Case ctl.Summary
                    Case "Sum", "Count" : l_val = ctl.Total
                    Case "PageNumber" : l_val = m_page
                    Case "PageCount" : l_val = m_pages
                    Case Else : If ctl.DataField <> "" AndAlso m_row IsNot Nothing Then l_val = m_row(ctl.DataField)
                End Select
                If l_val IsNot Nothing Then ctl.Text = Shown(l_val, ctl.OutputFormat)
            Next
            p_sec.OnFormat()
            Dim l_lines(p_sec.Height - 1) As String
            For i As Integer = 0 To l_lines.Length - 1
                l_lines(i) = Space(m_width)
            Next
            For Each ctl As ARControl In p_sec.Controls
                If ctl.Visible AndAlso ctl.Width > 0 Then
                    Mid(l_lines(ctl.Top), ctl.Left + 1, ctl.Width) = If(ctl.AlignRight, ctl.Text.PadLeft(ctl.Width), ctl.Text.PadRight(ctl.Width))
                End If
            Next
            For Each l_str As String In l_lines
                Document.Pages(m_page - 1).Lines.Add(New Global.DataDynamics.ActiveReports.Document.PageLine(l_str.TrimEnd, p_sec.BackColor))
            Next
        End Sub

        ''' <summary>
        ''' A text column holding a number (such as 001's Payment) is formatted as the number.
        ''' </summary>
        Private Shared Function Shown(ByVal p_val As Object, ByVal p_strFormat As String) As String
            If TypeOf p_val Is String AndAlso p_strFormat <> "" AndAlso IsNumeric(p_val) Then p_val = CDbl(p_val)
            If p_strFormat = "" OrElse Not TypeOf p_val Is IFormattable Then Return Convert.ToString(p_val)
            Return CType(p_val, IFormattable).ToString(p_strFormat, Nothing)
        End Function
    End Class

    Public Class SectionCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, Section)
        Protected Overrides Function GetKeyForItem(ByVal item As Section) As String
            Return item.Name
        End Function
    End Class

    Public Class Section
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Public Property BackColor As Color = Color.White
        Public ReadOnly Property Controls As New List(Of ARControl)
        Friend Name As String
        Friend DataField As String

        Friend ReadOnly Property Height As Integer
            Get
                Dim l_int As Integer = 0
                For Each ctl As ARControl In Controls
                    l_int = Math.Max(l_int, ctl.Top + 1)
                Next
                Return l_int
            End Get
        End Property

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ReportHeader : Inherits Section : End Class
    Public Class PageHeader : Inherits Section : End Class
    Public Class GroupHeader : Inherits Section : End Class
    Public Class Detail : Inherits Section : End Class
    Public Class GroupFooter : Inherits Section : End Class
    Public Class PageFooter : Inherits Section : End Class
    Public Class ReportFooter : Inherits Section : End Class

    Public Class ARControl
        Public Property Text As String
        Friend Top, Left, Width As Integer
        Friend AlignRight, Visible As Boolean
        Friend DataField, OutputFormat, Summary As String
        Friend Total As Double
    End Class

    Public Class Label : Inherits ARControl : End Class
    Public Class TextBox : Inherits ARControl : End Class
    Public Class Picture : Inherits ARControl : End Class
    Public Class Line : Inherits ARControl : End Class

End Namespace
