Option Explicit On
Option Strict On


Imports System.Windows.Forms
Imports ZenteRex.g

''' <summary>
''' Read-only grid with single full-row selection. Rows of its bound DataTable can be swapped up or
''' down, and a double-click raises MONRowSelected.
''' </summary>
Public Class CTL_ReadOnlyGrid
    Inherits System.Windows.Forms.DataGridView

    Public Event MONRowSelected(ByVal p_col As System.Collections.Specialized.NameValueCollection)

    Public Sub New()
        MyBase.New()

        Me.InitLayout()
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        Me.AllowUserToOrderColumns = False
        Me.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue
        Me.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Location = New System.Drawing.Point(3, 3)
        Me.MultiSelect = False
        Me.Name = "dtgMain"
        Me.ReadOnly = True
        Me.RowHeadersVisible = False
        Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Size = New System.Drawing.Size(452, 470)
        Me.TabIndex = 5
    End Sub


    ''' <summary>
    ''' A double-click with no row selected raises nothing.
    ''' </summary>
    Private Sub CTL_ReadOnlyGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        Dim col As System.Collections.Specialized.NameValueCollection

        col = MONGetSelectedRow()

        If Not IsNothing(col) Then
            RaiseEvent MONRowSelected(col)
        End If
    End Sub

    ''' <summary>
    ''' Returns the selected row keyed by column header text, or Nothing when no row is selected.
    ''' DBNull cells become "". Repeated header texts share one key, and NameValueCollection joins
    ''' their values with commas.
    ''' </summary>
    Public Function MONGetSelectedRow() As System.Collections.Specialized.NameValueCollection
        Dim cell As DataGridViewCell
        Dim col As System.Collections.Specialized.NameValueCollection
        If Me.SelectedRows.Count > 0 Then
            Dim strHolder As String
            col = New System.Collections.Specialized.NameValueCollection()
            For Each cell In Me.SelectedRows(0).Cells
                'get the value of the cell
                'if its DBNull, replace it with empty string
                If IsDBNull(cell.Value) Then
                    strHolder = ""
                Else
                    strHolder = CType(cell.Value, String)
                End If
                col.Add(Me.Columns(cell.ColumnIndex).HeaderText, strHolder)
            Next
            Return col
        End If
        Return Nothing
    End Function

    Public Sub MONMoveCurrentRowDown()
        If Me.SelectedRows.Count = 0 Then
            MsgBox("You must select a valid row", MsgBoxStyle.OkOnly, "No Row Selected")
        Else
            ' The last row cannot move down, so nothing happens there.
            If Me.SelectedRows(0).Index <> Me.RowCount - 1 Then
                'We have a selected row, and we are not at the bottom of the order, so lets move it down
                Dim intRowCount As Integer
                Dim dtTable As DataTable, tblHolder As DataTable
                Dim intIndex As Integer
                Dim dsHolder As DataSet
                Dim drCurrent As DataRow, drBelow As DataRow
                ' DataSource must be a DataTable. The move copies the rows in the order shown (the
                ' table's view, after any sort) into a new table with the two rows swapped, and binds
                ' the grid to it. Rows A,B,C with B selected (index 1) become A,C,B, and index 2 is
                ' selected.
                dtTable = CType(Me.DataSource, DataTable)
                intIndex = Me.SelectedRows(0).Index
                dsHolder = New DataSet
                tblHolder = CType(dtTable.Clone, DataTable)
                dsHolder.Tables.Add(tblHolder)
                intRowCount = 0
                drBelow = dtTable.DefaultView(intIndex + 1).Row
                drCurrent = dtTable.DefaultView(intIndex).Row
                For Each drv As DataRowView In dtTable.DefaultView
                    If intRowCount = intIndex Then
                        CopyDataRow(drBelow, tblHolder)
                    ElseIf intRowCount = intIndex + 1 Then
                        CopyDataRow(drCurrent, tblHolder)
                    Else
                        CopyDataRow(drv.Row, tblHolder)
                    End If
                    intRowCount = intRowCount + 1
                Next drv
                ' Rebinding loses the selection, so it is cleared and the moved row is selected at
                ' its new index.
                Me.DataSource = tblHolder
                Me.ClearSelection()
                Me.SetSelectedRowCore(intIndex + 1, True)
            End If
        End If
    End Sub

    Public Sub MONMoveCurrentRowUp()
        If Me.SelectedRows.Count = 0 Then
            MsgBox("You must select a valid row", MsgBoxStyle.OkOnly, "No Row Selected")
        Else
            ' The first row cannot move up, so nothing happens there.
            If Me.SelectedRows(0).Index > 0 Then
                'We have a selected row, and we are not at the top of the order, so lets move it up
                Dim intRowCount As Integer
                Dim dtTable As DataTable, tblHolder As DataTable
                Dim intIndex As Integer
                Dim dsHolder As DataSet
                Dim drAbove As DataRow, drCurrent As DataRow
                ' Rows A,B,C with C selected (index 2) become A,C,B, and index 1 is selected.
                dtTable = CType(Me.DataSource, DataTable)
                intIndex = Me.SelectedRows(0).Index
                dsHolder = New DataSet
                tblHolder = CType(dtTable.Clone, DataTable)
                dsHolder.Tables.Add(tblHolder)
                intRowCount = 0
                drAbove = dtTable.DefaultView(intIndex - 1).Row
                drCurrent = dtTable.DefaultView(intIndex).Row
                For Each drv As DataRowView In dtTable.DefaultView
                    If intRowCount = intIndex Then
                        CopyDataRow(drAbove, tblHolder)
                    ElseIf intRowCount = intIndex - 1 Then
                        CopyDataRow(drCurrent, tblHolder)
                    Else
                        CopyDataRow(drv.Row, tblHolder)
                    End If
                    intRowCount = intRowCount + 1
                Next drv
                Me.DataSource = tblHolder
                Me.ClearSelection()
                Me.SetSelectedRowCore(intIndex - 1, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values are copied by position. The destination must have the same column order as the
    ''' source, which the Clone in the callers provides.
    ''' </summary>
    Private Sub CopyDataRow(ByRef drSource As DataRow, ByRef tblDestination As DataTable)
        'This is required b/c 'drSource.copy' returns System.data.datarowstate.detached rows,
        'whereas the table's newrow returns data.datarowstate.added.  Mixing the two
        'causes all kinds of problem. (See Projects table, Order column)
        Dim intCounter As Integer
        Dim dr As DataRow = tblDestination.NewRow
        intCounter = 0
        For Each objHolder As Object In drSource.ItemArray
            dr.Item(intCounter) = objHolder
            intCounter = intCounter + 1
        Next objHolder
        tblDestination.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' MultiSelect is off, so at most one row is selected and removed.
    ''' </summary>
    Public Sub MONDeleteCurrentRow()
        If Me.SelectedRows.Count = 0 Then
            MsgBox("You must select a valid row", MsgBoxStyle.OkOnly, "No Row Selected")
        Else
            ' The row leaves the bound table itself, so the moves that copy the table no longer
            ' see it.
            Dim drv As DataRowView = CType(Me.SelectedRows(0).DataBoundItem, DataRowView)
            drv.Row.Table.Rows.Remove(drv.Row)
        End If
    End Sub
End Class
