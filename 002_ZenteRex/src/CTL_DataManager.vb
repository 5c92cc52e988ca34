''' <summary>
''' A WinForms user control that lists rows from a SQL query in a read-only grid and runs add, edit,
''' delete, report and up to four custom actions against them. Column 0 is treated as the integer
''' key throughout: it is hidden, used to restore the selection after a reload, given to the edit
''' form, put in the delete command and raised with the custom events. MONShowData is the only
''' reload path, and edit, new, refresh and delete all end in it. Callers set MONSQLSelect, call
''' MONSetFormType before edit or new, set MONDeleteFormName before delete, and set MONTabCaption
''' and MONReport before a report.
''' </summary>
Public Class CTL_DataManager
    ''' <summary>
    ''' MONShowData uses this query when it is passed no SQL, and ShowReport always passes this
    ''' query to the report.
    ''' </summary>
    Private m_strSQL As String = ""
    ''' <summary>
    ''' MONInvokeEdit and MONInvokeNew pass this to Activator.CreateInstance, and the result is
    ''' assigned to a BSC_Edit, so the type must produce one.
    ''' </summary>
    Private m_typForm As Type
    Private m_strTabCaption As String
    ''' <summary>
    ''' Put into the DELETE command as the table name.
    ''' </summary>
    Private m_strDeleteFormName As String
    ''' <summary>
    ''' Column names hidden again on every reload. Names the grid does not have are skipped.
    ''' </summary>
    Private m_colToHide As New List(Of String)

    Public Property MONSQLSelect() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal value As String)
            m_strSQL = value
        End Set
    End Property
    ''' <summary>
    ''' Call this before MONInvokeEdit or MONInvokeNew, because Activator.CreateInstance throws when
    ''' given Nothing.
    ''' </summary>
    Public Sub MONSetFormType(ByVal p_typ As Type)
        m_typForm = p_typ
    End Sub
    Public Property MONTabCaption() As String
        Get
            Return m_strTabCaption
        End Get
        Set(ByVal value As String)
            m_strTabCaption = value
        End Set
    End Property
    ''' <summary>
    ''' Reads a key from column 0 before rebinding, because rebinding replaces the rows and loses
    ''' the selection. With p_bolNextRow a neighbouring row's key is taken instead, because the
    ''' selected row has just been deleted. Any exception is caught and only a general message is
    ''' shown.
    ''' </summary>
    Public Sub MONShowData(Optional ByVal p_strSQL As String = "" _
        , Optional ByVal p_bolNextRow As Boolean = False)
        Try
            Dim intPrimary As Integer
            If dtgMain.SelectedRows.Count > 0 Then
                'after delete, select next row down.
                If p_bolNextRow Then
                    ' Worked example with 5 rows: if index 4 is selected, 5 - 1 <= 4 holds, so the
                    ' key of row 3 is used. If index 2 is selected, the key of row 3 is used as
                    ' well.
                    Dim intRowNo As Integer = dtgMain.SelectedRows.Item(0).Cells(0).RowIndex
                    ' A single row leaves nothing to move to, so the key becomes 0 and nothing is
                    ' reselected.
                    If dtgMain.Rows.Count = 1 Then
                        intPrimary = 0
                    Else
                        If dtgMain.Rows.Count - 1 <= intRowNo Then
                            intPrimary = dtgMain.Rows.Item(intRowNo - 1).Cells(0).Value
                        Else
                            intPrimary = dtgMain.Rows.Item(intRowNo + 1).Cells(0).Value
                        End If
                    End If
                Else
                    intPrimary = dtgMain.SelectedRows.Item(0).Cells(0).Value
                End If
            Else
                intPrimary = 0
            End If
            ' An empty string means "use the stored query", so "" can't be passed to mean anything
            ' else.
            If p_strSQL = "" Then p_strSQL = m_strSQL
            Dim dtsMain As DataSet = g.Data.GetData(p_strSQL)
            ' If GetData returns Nothing, the previous data source stays bound.
            If Not IsNothing(dtsMain) Then
                dtgMain.DataSource = dtsMain.Tables(0)
            End If
            ' Expects at least one column. An error here goes to the catch below.
            dtgMain.Columns(0).Visible = False

            For Each strColName As String In m_colToHide
                Dim colToHide As DataGridViewColumn = dtgMain.Columns(strColName)
                If Not IsNothing(colToHide) Then
                    colToHide.Visible = False
                End If
            Next

            'reselect the last selected row.
            If intPrimary > 0 Then
                ' Only keys above 0 are searched, so 0 means "no selection". The loop stops at the
                ' first match. If the key is no longer in the data, this loop selects no row.
                For Each dgrMain As DataGridViewRow In dtgMain.Rows
                    If dgrMain.Cells(0).Value = intPrimary Then
                        dgrMain.Selected = True
                        Exit For
                    End If
                Next
            End If

        Catch Ex As Exception
            ' The exception itself is dropped, and the user sees only this message.
            MsgBox("Unable to Show Data View", MsgBoxStyle.OkOnly, "Failed To View")
        End Try
    End Sub

    ''' <summary>
    ''' The grid fills the width left of the button panel, and the panel sits 5 pixels past the
    ''' grid. Example: a width of 600 and a panel of 100 give a grid 500 wide and a panel Left of
    ''' 505. Both heights are the control height less 10.
    ''' </summary>
    Public Sub SetupSizing()
        dtgMain.Width = Me.Width - panButtons.Width
        panButtons.Left = dtgMain.Right + 5
        dtgMain.Height = Me.Height - 10
        panButtons.Height = Me.Height - 10
    End Sub


    ''' <summary>
    ''' Each menu item reuses its button's image so the two stay the same.
    ''' </summary>
    Private Sub CTL_DataManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdAdd.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_16, g.Resources.GetIcon(UTL_Resources.enuIcon.Add))
        mniNew.Image = cmdAdd.Image
        cmdEdit.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_16, g.Resources.GetIcon(UTL_Resources.enuIcon.Edit))
        mniEdit.Image = cmdEdit.Image
        cmdDelete.Image = g.Drawing.ResizeImage(UTL_Drawing.enuSize.SZ_16, g.Resources.GetIcon(UTL_Resources.enuIcon.Delete))
        mniDelete.Image = cmdDelete.Image


        cmdRefresh.MonSetImage(My.Resources.Refresh)
        mniRefresh.Image = cmdRefresh.Image

        cmdReport.MonSetImage(My.Resources.Report)
        mniReport.Image = cmdReport.Image

        dtgMain.AllowUserToAddRows = False
        dtgMain.AllowUserToDeleteRows = False

        dtgMain.AllowUserToResizeColumns = True
        dtgMain.AllowUserToResizeRows = False

        ' With FullRowSelect and MultiSelect off, SelectedRows holds at most one row, which every
        ' SelectedRows(0) read in this control relies on.
        dtgMain.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dtgMain.AlternatingRowsDefaultCellStyle.BackColor = Color.LightBlue
        dtgMain.ReadOnly = True
        dtgMain.MultiSelect = False
        dtgMain.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
    End Sub

    ''' <summary>
    ''' Lays out the controls again on every size change.
    ''' </summary>
    Private Sub CTL_DataManager_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetupSizing()
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        MONInvokeEdit()
    End Sub

    ''' <summary>
    ''' Requires MONSetFormType with a type that creates a BSC_Edit. With no selected row the user
    ''' is told so. The grid reloads only when the dialog returns OK.
    ''' </summary>
    Public Sub MONInvokeEdit()
        If dtgMain.SelectedRows.Count = 0 Then
            MsgBox("You must select a valid row first", MsgBoxStyle.OkOnly, "Invalid Row")
            Return
        End If
        ' load in the form
        Dim frmToLoad As BSC_Edit = Activator.CreateInstance(m_typForm)
        frmToLoad.MONMode = BSC_Edit.enuMode.MD_EDIT
        ' The key comes from the hidden column 0 of the selected row.
        frmToLoad.MONPrimaryKey = dtgMain.SelectedRows(0).Cells(0).Value()
        If frmToLoad.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MONShowData()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmToLoad.Dispose()
    End Sub


    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        MONInvokeNew()
    End Sub

    ''' <summary>
    ''' Opens the edit form in new mode without a key. The last-row selection below runs whatever
    ''' the dialog result is.
    ''' </summary>
    Public Sub MONInvokeNew()
        ' load in the form
        Dim frmToLoad As BSC_Edit = Activator.CreateInstance(m_typForm)
        frmToLoad.MONMode = BSC_Edit.enuMode.MD_NEW
        If frmToLoad.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MONShowData()
        End If
        frmToLoad.Dispose()

        'select the last row so user knows its been done.
        Dim dtgrLast As DataGridViewRow = Nothing

        ' Walks every row and keeps the last one. An empty grid leaves dtgrLast as Nothing.
        For Each dtgrRow As DataGridViewRow In dtgMain.Rows
            dtgrLast = dtgrRow
        Next
        If Not IsNothing(dtgrLast) Then
            dtgrLast.Selected = True
        End If
    End Sub

    Public Property MONDeleteFormName() As String
        Get
            Return m_strDeleteFormName
        End Get
        Set(ByVal value As String)
            m_strDeleteFormName = value
        End Set
    End Property
    ''' <summary>
    ''' Public entry for the host, with the same effect as the refresh button.
    ''' </summary>
    Public Sub MONRefresh()
        MONShowData()
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmdRefresh.Click
        MONShowData()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        MONInvokeDelete()
    End Sub


    ''' <summary>
    ''' Confirmation is asked before the selection is checked, so with no row selected the user
    ''' confirms and then sees the invalid-row message.
    ''' </summary>
    Public Sub MONInvokeDelete()

        Dim mbrResult As MsgBoxResult = _
            MsgBox("Are you sure you want to delete this record?", MsgBoxStyle.OkCancel, "Confirm Delete")
        If mbrResult = MsgBoxResult.Ok Then
            If dtgMain.SelectedRows.Count > 0 Then
                Dim intPK As Integer = dtgMain.SelectedRows.Item(0).Cells(0).Value
                ' Built by concatenation. A table name Customers and key 12 give "DELETE FROM
                ' Customers WHERE ID = 12", so column 0 must hold the ID value.
                g.Data.DoCommand("DELETE FROM " & m_strDeleteFormName & " WHERE ID = " & intPK)
                ' The empty string reloads with the stored query, and True moves the selection to
                ' a neighbouring row.
                MONShowData("", True)
            Else
                MsgBox("You must select a valid row first", MsgBoxStyle.OkOnly, "Invalid Row")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Uses the current selection, not the clicked cell's row index from e.
    ''' </summary>
    Private Sub dtgMain_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMain.CellDoubleClick
        MONInvokeEdit()
    End Sub

    Private Sub mniNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniNew.Click
        MONInvokeNew()
    End Sub

    Private Sub mniEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniEdit.Click
        MONInvokeEdit()
    End Sub

    Private Sub mniDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDelete.Click
        MONInvokeDelete()
    End Sub

    Private Sub mniRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniRefresh.Click
        MONShowData()
    End Sub

    ''' <summary>
    ''' Raised with the column 0 key of the selected row. The four custom slots work the same way.
    ''' </summary>
    Public Event MONCustom1Clicked(ByVal p_intPrimaryKey As Integer)

    ''' <summary>
    ''' Makes both the button and the menu item visible with the same text. The menu image is a 16
    ''' by 16 thumbnail of the icon.
    ''' </summary>
    Public Sub MONSetupCustom1(ByVal p_strText As String, ByVal p_ico As Icon)
        With cmdCustom1
            .Text = p_strText
            .MonSetImage(p_ico)
            .Visible = True
        End With
        mniCustom1.Visible = True
        mniCustom1.Text = p_strText
        mniCustom1.Image = p_ico.ToBitmap.GetThumbnailImage(16, 16, Nothing, Nothing)
    End Sub

    Private Sub mniCustom1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCustom1.Click
        ' Custom events pass the column 0 key of the selected row; with none selected, nothing is raised.
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom1Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub cmdCustom1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdCustom1.Click
        ' Same behaviour as the matching menu handler.
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom1Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    ''' <summary>
    ''' Second custom slot, wired the same way as the first.
    ''' </summary>
    Public Event MONCustom2Clicked(ByVal p_intPrimaryKey As Integer)

    Public Sub MONSetupCustom2(ByVal p_strText As String, ByVal p_ico As Icon)
        With cmdCustom2
            .Text = p_strText
            .MonSetImage(p_ico)
            .Visible = True
        End With
        mniCustom2.Visible = True
        mniCustom2.Text = p_strText
        mniCustom2.Image = p_ico.ToBitmap.GetThumbnailImage(16, 16, Nothing, Nothing)
    End Sub

    Private Sub mniCustom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCustom2.Click
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom2Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub cmdCustom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustom2.Click
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom2Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    ''' <summary>
    ''' Third custom slot, wired the same way as the first.
    ''' </summary>
    Public Event MONCustom3Clicked(ByVal p_intPrimaryKey As Integer)

    Public Sub MONSetupCustom3(ByVal p_strText As String, ByVal p_ico As Icon)
        With cmdCustom3
            .Text = p_strText
            .MonSetImage(p_ico)
            .Visible = True
        End With
        mniCustom3.Visible = True
        mniCustom3.Text = p_strText
        mniCustom3.Image = p_ico.ToBitmap.GetThumbnailImage(16, 16, Nothing, Nothing)
    End Sub

    Private Sub mniCustom3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCustom3.Click
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom3Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub cmdCustom3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustom3.Click
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom3Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    ''' <summary>
    ''' Fourth custom slot, wired the same way as the first.
    ''' </summary>
    Public Event MONCustom4Clicked(ByVal p_intPrimaryKey As Integer)

    Public Sub MONSetupCustom4(ByVal p_strText As String, ByVal p_ico As Icon)
        With cmdCustom4
            .Text = p_strText
            .MonSetImage(p_ico)
            .Visible = True
        End With
        mniCustom4.Visible = True
        mniCustom4.Text = p_strText
        mniCustom4.Image = p_ico.ToBitmap.GetThumbnailImage(16, 16, Nothing, Nothing)
    End Sub

    Private Sub mniCustom4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCustom4.Click
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom4Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub cmdCustom4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustom4.Click
        If dtgMain.SelectedRows.Count > 0 Then RaiseEvent MONCustom4Clicked(dtgMain.SelectedRows(0).Cells(0).Value)
    End Sub

    ''' <summary>
    ''' Report type passed to the parent tab control.
    ''' </summary>
    Private m_Report As Type
    Public Property MONReport() As Type
        Get
            Return m_Report
        End Get
        Set(ByVal value As Type)
            m_Report = value
            ' Only a value other than Nothing changes the visibility. Setting Nothing later leaves
            ' the report button and menu item as they were.
            If Not IsNothing(m_Report) Then
                cmdReport.Visible = True
                mniReport.Visible = True
            End If
        End Set
    End Property

    Private Sub mniReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniReport.Click
        ShowReport()
    End Sub

    ''' <summary>
    ''' Expects the control's parent's parent to be a CTL_TabControl, and the assignment fails
    ''' otherwise. The caption "Orders" gives "Orders Report". The stored query is passed, not any
    ''' SQL given to MONShowData.
    ''' </summary>
    Private Sub ShowReport()
        Dim tabParent As CTL_TabControl = Me.Parent.Parent
        tabParent.MONAddReport(Me.m_strTabCaption & " Report", m_Report, m_strSQL)
    End Sub
    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click
        ShowReport()
    End Sub

    ''' <summary>
    ''' Names add up in the list and take effect on the next MONShowData. Adding a name twice only
    ''' hides it twice.
    ''' </summary>
    Public Sub MONHideColumn(ByVal p_strName As String)
        m_colToHide.Add(p_strName)
    End Sub
End Class
