' Picks a record from a lookup table and stores its integer key in the bound column, while a text
' box shows the chosen record's display text. The search button, or a key pressed in the text box,
' runs MONLookupSQL and lets the user choose in a UTF_Lookup dialog, which hands back both key and
' text. Loading a row goes the other way: the key comes from the row and the text is fetched by
' querying MONLookupTable for MONDisplayField. Saving writes only the key and validation checks
' only the text, so the fill, pick and clear paths each set both together.
Imports ZenteRex.g
Imports System.Data.SqlClient

Public Class CTL_Lookup
    Inherits System.Windows.Forms.UserControl
    Implements IDataControl

    ''' <summary>
    ''' Table and column that MONFillValue queries to turn a stored key back into display text.
    ''' </summary>
    Private m_strLookupTable As String
    Private m_strDisplayField As String
    ''' <summary>
    ''' Query whose result set fills the pick dialog; it is unrelated to the table and column used
    ''' when loading a row.
    ''' </summary>
    Private m_strLookupSQL As String

#Region "IDataControl Properties"
    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False

    Public Property MONLookupTable() As String
        Get
            Return m_strLookupTable
        End Get
        Set(ByVal value As String)
            m_strLookupTable = value
        End Set
    End Property

    Public Property MONDisplayField() As String
        Get
            Return m_strDisplayField
        End Get
        Set(ByVal value As String)
            m_strDisplayField = value
        End Set
    End Property

    Public Property MONLookupSQL() As String
        Get
            Return m_strLookupSQL
        End Get
        Set(ByVal value As String)
            m_strLookupSQL = value
        End Set
    End Property

    Public Property MONDatabaseField() As String Implements IDataControl.MONDatabaseField
        Get
            Return m_strDatabaseField
        End Get
        Set(ByVal value As String)
            m_strDatabaseField = value
        End Set
    End Property

    Public Property MONDefaultValue() As String Implements IDataControl.MONDefaultValue
        Get
            Return m_strDefaultValue
        End Get
        Set(ByVal value As String)
            m_strDefaultValue = value
        End Set
    End Property

    Public Property MONReadWrite() As IDataControl.enuReadWriteType Implements IDataControl.MONReadWrite
        Get
            Return m_enuReadWriteType
        End Get
        Set(ByVal value As IDataControl.enuReadWriteType)
            m_enuReadWriteType = value
        End Set
    End Property

    Public Property MONDirty() As Boolean Implements IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal value As Boolean)
            m_bolDirty = value
            If value = True Then
                If Not IsNothing(Me.Parent) Then
                    Dim l_bse As BSC_Edit
                    l_bse = g.Form.GetBaseEditForm(Me)
                    l_bse.MONDirty = True

                End If

            End If
        End Set
    End Property


    ''' <summary>
    ''' Writes the key, not the shown text: 0 before anything is filled or picked, -1 after the
    ''' clear button.
    ''' </summary>
    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            p_Insert.AddString(Me.MONDatabaseField, Me.MONPrimaryKey)
        End If
    End Sub


    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            p_Update.AddString(Me.MONDatabaseField, Me.MONPrimaryKey)
        End If
    End Sub


    Public Sub MONFillValue(ByRef dr As DataRow) Implements IDataControl.MONFillValue
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            ' The key is read from the bound column, and the text comes from matching it against
            ' the lookup table's ID column. That table needs an ID column, and MONDisplayField
            ' must name one of its columns.
            ' A null key, never set, leaves the picker empty.
            If Not IsDBNull(dr(Me.MONDatabaseField)) Then
                ' The row value is converted to Integer here, so the bound column must hold a
                ' whole number.
                Me.MONPrimaryKey = dr(Me.MONDatabaseField)
                ' With display field Name, table Customer and key 7, the query is SELECT Name FROM
                ' Customer WHERE ID = 7, and its single value becomes the text.
                Me.txtMain.Text = g.Data.GetSingleValue("SELECT " & Me.MONDisplayField & " FROM " & Me.MONLookupTable & " WHERE ID = " & Me.MONPrimaryKey)
            End If


        End If
    End Sub

#End Region


    ''' <summary>
    ''' Button images are set before the first layout pass, which Resize repeats later.
    ''' </summary>
    Private Sub CTL_Lookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Me.cmdSearch.MonSetImage(My.Resources.Search)
        Call Me.cmdClear.MonSetImage(My.Resources.Delete)
        Call SetupSizing()
    End Sub


    ''' <summary>
    ''' Pins the clear button to the right edge and the search button just left of it, and lets the
    ''' text box fill the rest. At width 200 with 24-wide buttons, clear sits at 176, search at 152
    ''' and the text box is 152 wide. txtMain.Left is not changed, so the text box meets the search
    ''' button only when it starts at 0.
    ''' </summary>
    Public Sub SetupSizing()
        cmdClear.Left = Me.Width - cmdClear.Width
        cmdSearch.Left = Me.Width - cmdSearch.Width - cmdClear.Width
        txtMain.Width = Me.Width - cmdSearch.Width - cmdClear.Width
    End Sub


    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Call MONPerformLookup()
    End Sub


    ''' <summary>
    ''' Nothing happens when the query returns no data set or no tables. Cancelling the dialog
    ''' leaves key and text unchanged, and the dialog is disposed either way.
    ''' </summary>
    Public Sub MONPerformLookup()
        Dim l_dst As DataSet
        l_dst = g.Data.GetData(Me.MONLookupSQL)

        If Not IsNothing(l_dst) AndAlso l_dst.Tables.Count > 0 Then
            Dim l_frm As New UTF_Lookup(l_dst)
            If l_frm.ShowDialog = DialogResult.OK Then
                Me.MONPrimaryKey = l_frm.MONPrimaryKey
                txtMain.Text = l_frm.MONText
            End If
            l_frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Integer default 0 until a row is filled, a record is picked or the clear button sets -1.
    ''' </summary>
    Private m_intPrimaryKey As Integer

    Public Property MONPrimaryKey() As Integer
        Get
            Return m_intPrimaryKey
        End Get
        Set(ByVal value As Integer)
            m_intPrimaryKey = value
        End Set
    End Property

    Private Sub CTL_Lookup_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Call SetupSizing()
    End Sub

    ''' <summary>
    ''' Empties the text and sets the key to -1, which MONValidate then treats as blank when
    ''' required and which insert or update would write.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Me.txtMain.Text = ""
        Me.MONPrimaryKey = -1
    End Sub


    Private m_bolRequired As Boolean = False

#Region "IDataControl Required Methods"
    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal value As Boolean)
            m_bolRequired = value
            If m_bolRequired = True Then
                ' The colour goes on the inner text box, since that is what the user sees; turning
                ' the flag off does not restore it.
                Me.txtMain.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checks the displayed text rather than the key.
    ''' </summary>
    Public Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean Implements IDataControl.MONValidate
        If Me.MONRequired = True Then
            If Me.txtMain.Text.Trim = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If

        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Every key down in the text box, including navigation keys, opens the lookup dialog.
    ''' </summary>
    Private Sub txtMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMain.KeyDown
        Call MONPerformLookup()
    End Sub
End Class
