''' <summary>
''' Lets a label take part in the edit form's load, save and validation cycle through IDataControl.
''' MONReadWrite decides the direction. Read-only and read-write let MONFillValue copy the bound
''' column's value into Text. Read-write and write-only let MONSQLInsert and MONSQLUpdate add Text
''' as a string under MONDatabaseField. AutoSize is switched off in the constructor and again once
''' the handle exists. Turning MONRequired on paints the required back colour, but turning it off
''' leaves the colour as it was. MONValidate reports text that is empty or only spaces to the
''' collector and returns False.
''' </summary>
Public Class CTL_Label
    Inherits System.Windows.Forms.Label
    Implements IDataControl

    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False

#Region "IDataControl Properties"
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

    Public Sub New()

        Call InitLayout()
        Me.AutoSize = False
    End Sub

    Private Sub CTL_Label_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        Me.AutoSize = False
    End Sub

    Public Property MONDirty() As Boolean Implements IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal value As Boolean)
            m_bolDirty = value
            ' Only setting the flag to True reaches the parent, so clearing it here never clears
            ' the form, which is found through any panels or group boxes between.
            If value = True Then
                If Not IsNothing(Me.Parent) Then
                    Dim l_bse As BSC_Edit
                    l_bse = g.Form.GetBaseEditForm(Me)
                    l_bse.MONDirty = True

                End If

            End If
        End Set
    End Property


    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            p_Insert.AddString(Me.MONDatabaseField, Me.Text)
        End If
    End Sub


    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            p_Update.AddString(Me.MONDatabaseField, Me.Text)
        End If
    End Sub


    Public Sub MONFillValue(ByRef dr As DataRow) Implements IDataControl.MONFillValue
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            Me.Text = dr(Me.MONDatabaseField).ToString
        End If
    End Sub

#End Region

    Private m_bolRequired As Boolean = False

#Region "IDataControl Required Methods"
    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal value As Boolean)
            m_bolRequired = value
            If m_bolRequired = True Then
                Me.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    Public Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean Implements IDataControl.MONValidate
        If Me.MONRequired = True Then
            If Me.Text.Trim = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If

        End If
        Return True
    End Function
#End Region


End Class
