' A hidden TextBox that holds a record's key and is bound to the field "ID" by default.
' MONFillValue fills it from a DataRow when MONReadWrite allows reading. It adds nothing to
' inserts, and on update it supplies its text as the update's PrimaryKeyValue. Dirty, required and
' validate work as in the other data controls.
Option Explicit On
Option Strict On


Imports ZenteRex.g
Imports System.Windows.Forms

Public Class CTL_PrimaryKey
    Inherits System.Windows.Forms.TextBox
    Implements IDataControl

    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = _
        IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False
    Private m_bolRequired As Boolean = False

    Public Property MONDatabaseField() As String Implements IDataControl.MONDatabaseField
        Get
            Return m_strDatabaseField
        End Get
        Set(ByVal Value As String)
            m_strDatabaseField = Value
        End Set
    End Property

    Public Property MONDefaultValue() As String Implements IDataControl.MONDefaultValue
        Get
            Return m_strDefaultValue
        End Get
        Set(ByVal Value As String)
            m_strDefaultValue = Value
        End Set
    End Property

    Public Property MONReadWrite() As IDataControl.enuReadWriteType Implements IDataControl.MONReadWrite
        Get
            Return m_enuReadWriteType
        End Get
        Set(ByVal Value As IDataControl.enuReadWriteType)
            m_enuReadWriteType = Value
        End Set
    End Property

    Public Property MONDirty() As Boolean Implements IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal Value As Boolean)
            m_bolDirty = Value
            If Value AndAlso Not IsNothing(Me.Parent) Then
                Dim frmEdit As BSC_Edit = g.Form.GetBaseEditForm(Me)
                frmEdit.MONDirty = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Adds nothing to the insert, whatever MONReadWrite is set to.
    ''' </summary>
    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert


    End Sub
    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate

        ' MONReadWrite is not checked here. CInt throws on empty or non-numeric text, so the
        ' control must hold a number by the time an update is built; "7" gives 7.
        p_Update.PrimaryKeyValue = CInt(Me.Text)

    End Sub

    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements IDataControl.MONFillValue

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            ' Unlike ToString, CStr throws on a DBNull field, so the row must carry a key value.
            Me.Text = CStr(dr.Item(MONDatabaseField))
        End If


    End Sub

    ''' <summary>
    ''' The control starts hidden and bound to "ID"; setting MONDatabaseField after construction
    ''' overrides that.
    ''' </summary>
    Public Sub New()
        Me.InitLayout()
        Me.Visible = False
        Me.MONDatabaseField = "ID"
    End Sub

    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal Value As Boolean)
            m_bolRequired = Value
            ' Setting this to False leaves the current back colour in place.
            If m_bolRequired Then
                Me.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    Public Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean Implements IDataControl.MONValidate
        If MONRequired Then
            If Me.Text.Trim = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If

        End If
        Return True
    End Function
End Class
