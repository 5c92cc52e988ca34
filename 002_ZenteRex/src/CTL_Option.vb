' A RadioButton that takes part in the IDataControl load, save and validate steps, using its Text
' caption as the field value; Checked is never read or written here. When MONReadWrite allows it,
' MONFillValue sets the caption from a DataRow field, and MONSQLInsert and MONSQLUpdate add the
' caption as a string. MONValidate fails a required control whose caption is blank. Setting
' MONDirty to True also marks the enclosing edit form dirty.
Option Explicit On
Option Strict On


Imports System.Windows.Forms
Imports ZenteRex.g

Public Class CTL_Option
    Inherits System.Windows.Forms.RadioButton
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

    ''' <summary>
    ''' Nothing in this class sets this flag. Only True reaches the form, and only when the control
    ''' has a parent, so clearing it leaves the form's flag as it was.
    ''' </summary>
    Public Property MONDirty() As Boolean Implements IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal Value As Boolean)
            m_bolDirty = Value
            If Value AndAlso Not IsNothing(Me.Parent) Then
                Dim frmEdit As BSC_Edit
                frmEdit = g.Form.GetBaseEditForm(Me)
                frmEdit.MONDirty = True
            End If

            'If we have a parent control, tell the parent control to become dirty
        End Set
    End Property

    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then

            ' The caption is sent as it stands, even when it is empty.
            p_Insert.AddString(MONDatabaseField, Me.Text)
        End If
    End Sub
    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then

            p_Update.AddString(MONDatabaseField, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' READONLY and READWRITE controls take the field value as their caption; ToString turns DBNull
    ''' into an empty caption.
    ''' </summary>
    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements IDataControl.MONFillValue

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            Me.Text = dr.Item(MONDatabaseField).ToString
        End If

    End Sub

    ''' <summary>
    ''' Checking or unchecking the button runs no code here, so it does not set MONDirty.
    ''' </summary>
    Private Sub CTL_Option_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.CheckedChanged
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

    ''' <summary>
    ''' Fails only when required and the caption trims to empty; the control is handed to the
    ''' collector first.
    ''' </summary>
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
