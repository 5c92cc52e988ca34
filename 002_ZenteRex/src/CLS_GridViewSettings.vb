''' <summary>
''' Holds default settings for a grid.  This class allows renaming, resizing and hiding columns in the grid.
''' </summary>
Public Class CLS_GridViewSettings
    Private Structure stuRename
        Dim OldColumn As String
        Dim NewColumn As String
    End Structure

    Private Structure stuResize
        Dim ColumnName As String
        Dim Size As Integer
    End Structure

    Private m_colHidden As New List(Of String)
    Private m_colRename As New List(Of stuRename)
    Private m_colResize As New List(Of stuResize)
    Private m_strFilter As String

    Public Property MONFilter() As String
        Get
            Return m_strFilter
        End Get
        Set(ByVal value As String)
            m_strFilter = value
        End Set
    End Property

    Public Sub MONRenameColumn(ByVal p_strColumn As String, ByVal p_strNewName As String)
        Dim l_rename As New stuRename

        l_rename.OldColumn = p_strColumn
        l_rename.NewColumn = p_strNewName

        m_colRename.Add(l_rename)
    End Sub

    Public Sub MONResizeColumn(ByVal p_strColumn As String, ByVal p_intWidth As Integer)
        Dim l_resize As New stuResize

        l_resize.ColumnName = p_strColumn
        l_resize.Size = p_intWidth

        m_colResize.Add(l_resize)
    End Sub

    Public Sub MONHideColumn(ByVal p_strColumn As String)
        m_colHidden.Add(p_strColumn)
    End Sub

    ''' <summary>
    ''' Resizes, then hides, then relabels. Renaming changes only HeaderText, so every list keys
    ''' columns by their original name. A later entry for the same column overrides an earlier one.
    ''' </summary>
    Public Sub MONApplySettings(ByRef p_grd As CTL_ReadOnlyGrid)
        For Each l_r As stuResize In m_colResize
            p_grd.Columns(l_r.ColumnName).Width = l_r.Size
        Next

        For Each l_h As String In m_colHidden
            p_grd.Columns(l_h).Visible = False
        Next

        For Each l_r As stuRename In m_colRename
            p_grd.Columns(l_r.OldColumn).HeaderText = l_r.NewColumn
        Next

        ' A Nothing or empty filter leaves the table untouched. Otherwise DataSource must be a
        ' DataTable, or the conversion fails; its view shows only the rows the filter keeps.
        If Not IsNothing(m_strFilter) AndAlso m_strFilter.Length > 0 Then
            Dim dt As DataTable = p_grd.DataSource

            dt.DefaultView.RowFilter = m_strFilter
        End If
    End Sub
End Class
