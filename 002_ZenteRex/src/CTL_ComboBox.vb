''' <summary>
''' A combo box whose Text is saved as a quoted string and loaded from a table column.
''' </summary>
Public Class CTL_ComboBox
    Inherits ComboBox
    Implements IDataControl

    ''' <summary>
    ''' Column name used both as the insert or update field and as the DataRow key in MONFillValue,
    ''' so it must name a column present in the row passed there.
    ''' </summary>
    Private m_strDatabaseField As String = ""
    ''' <summary>
    ''' Only stored and returned here; nothing in this class copies it into Text.
    ''' </summary>
    Private m_strDefaultValue As String = ""
    ''' <summary>
    ''' Starts as read-write, so a new control both loads from and saves to its column unless
    ''' reconfigured.
    ''' </summary>
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False
    Private m_bolRequired As Boolean = False


    Public Property MONDatabaseField() As String Implements ZenteRex.IDataControl.MONDatabaseField
        Get
            Return m_strDatabaseField
        End Get
        Set(ByVal Value As String)
            m_strDatabaseField = Value
        End Set
    End Property

    Public Property MONDefaultValue() As String Implements ZenteRex.IDataControl.MONDefaultValue
        Get
            Return m_strDefaultValue
        End Get
        Set(ByVal Value As String)
            m_strDefaultValue = Value
        End Set
    End Property

    Public Property MONReadWrite() As ZenteRex.IDataControl.enuReadWriteType Implements ZenteRex.IDataControl.MONReadWrite
        Get
            Return m_enuReadWriteType
        End Get
        Set(ByVal Value As ZenteRex.IDataControl.enuReadWriteType)
            m_enuReadWriteType = Value
        End Set
    End Property

    Public Property MONDirty() As Boolean Implements ZenteRex.IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal Value As Boolean)
            ' Raising the flag also raises it on the enclosing edit form, but only once the
            ' control has a Parent; lowering it here never lowers the form's flag.
            m_bolDirty = Value

            If Value = True Then
                If Not IsNothing(Parent) Then
                    Dim L_Edit As BSC_Edit = g.Form.GetBaseEditForm(Me)

                    L_Edit.MONDirty = True
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Together with MONFillValue, the mode sets the direction of data flow: WT_READONLY only
    ''' loads, WT_WRITEONLY only saves, and WT_READWRITE does both.
    ''' </summary>
    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements ZenteRex.IDataControl.MONSQLInsert
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            ' Writes only in read-write or write-only mode. AddString quotes Text and doubles any
            ' apostrophe.
            p_Insert.AddString(MONDatabaseField, Text)
        End If
    End Sub

    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements ZenteRex.IDataControl.MONSQLUpdate
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            ' Mirrors MONSQLInsert: same mode test, same field and same quoting of Text.
            p_Update.AddString(MONDatabaseField, Text)
        End If
    End Sub

    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements ZenteRex.IDataControl.MONFillValue
        ' A write-only control keeps its current Text when a row is loaded.
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            ' The column value is converted to String, so a DBNull value fails the conversion.
            Text = dr(MONDatabaseField).ToString
        End If
    End Sub

    Public Property MONRequired() As Boolean Implements ZenteRex.IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal Value As Boolean)
            m_bolRequired = Value

            ' Clearing the flag leaves the back colour unchanged.
            If m_bolRequired Then
                ' The colour is read from the shared g object at the moment the flag is set.
                BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    Public Function MONValidate(ByRef p_ErrorCollector As ZenteRex.CLS_ErrorCollector) As Boolean Implements ZenteRex.IDataControl.MONValidate
        If MONRequired = True Then
            ' Trim makes whitespace count as empty, so "  " becomes "" and is reported as missing.
            ' When MONRequired is False, the result is True whatever Text holds.
            If Text.Trim = "" Then
                ' The collector receives the control itself, so the error can point back to this
                ' box before False is returned.
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If
        End If
        Return True
    End Function
End Class
