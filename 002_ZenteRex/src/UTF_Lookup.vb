' A pick-list dialog over the first table of a DataSet supplied by the caller. Column 0 holds an
' integer key and column 1 the display text. The footer OK and the grid's row-selected event store
' the chosen row in MONPrimaryKey and MONText and close with OK. Callers read these fields once
' the dialog returns.
Option Explicit On
Option Strict On

Imports System.Data

Public Class UTF_Lookup
    Private m_dat As DataSet
    Public MONPrimaryKey As Integer
    Public MONText As String

    Public Sub New(ByRef p_dat As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_dat = p_dat
    End Sub

    Private Sub UTF_Lookup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlHeader.MONSetImage(My.Resources.Search)
        grdMain.DataSource = m_dat.Tables(0)
        'hide the first column to avoid showing the hidden MONPrimaryKey column
        grdMain.Columns(0).Visible = False
    End Sub

    Private Sub ctlFooter_MONCancel() Handles ctlFooter.MONCancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ctlFooter_MONOK() Handles ctlFooter.MONOK
        If grdMain.SelectedRows.Count > 0 Then
            ' When several rows are selected, only the first is read.
            MONPrimaryKey = CType(grdMain.SelectedRows(0).Cells(0).Value, Integer)
            MONText = CType(grdMain.SelectedRows(0).Cells(1).Value, String)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("You must select a valid item.", MsgBoxStyle.OkOnly, "Invalid Item")
        End If
    End Sub

    Private Sub grdMain_MONRowSelected(ByVal p_col As System.Collections.Specialized.NameValueCollection) Handles grdMain.MONRowSelected
        ' The grid passes the row as name/value pairs. The first two keys are taken as key and
        ' text, the same column order that OK reads by position.
        MONPrimaryKey = CType(p_col(p_col.Keys(0)), Integer)
        MONText = p_col(p_col.Keys(1))
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
