''' <summary>
''' A DateTimePicker subclass that meets the same IDataControl contract, reading and writing its
''' displayed Text. MONFillValue sets Text from a DataRow column, and MONSQLInsert and MONSQLUpdate
''' add that Text as a string with no NULL branch. MONValidate checks only for blank text when the
''' field is required. MONDirty passes True up to the edit form that holds the picker.
''' </summary>
Public Class CTL_DateTimePicker
    Inherits Windows.Forms.DateTimePicker
    Implements IDataControl

    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False
    ''' <summary>
    ''' Short format and a 100 px width are set in the constructor, so values set afterwards in the
    ''' designer or in code replace them.
    ''' </summary>
    Public Sub New()

        InitLayout()
        Me.Format = Windows.Forms.DateTimePickerFormat.[Short]
        '-- this should at least be the default width
        Me.Width = 100

    End Sub

    Public Property MONDatabaseField() As String Implements IDataControl.MONDatabaseField
        Get
            Return m_strDatabaseField
        End Get
        Set(value As String)
            m_strDatabaseField = value
        End Set
    End Property


    Public Property MONDefaultValue() As String Implements IDataControl.MONDefaultValue
        Get
            Return m_strDefaultValue
        End Get
        Set(value As String)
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
                    ' The edit form is found through any panels or group boxes between. Only True
                    ' is passed on to the form.
                    Dim objEditForm As BSC_Edit = g.Form.GetBaseEditForm(Me)
                    objEditForm.MONDirty = True
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' There is no blank-to-NULL branch here: whatever Text the picker shows is written as a
    ''' string.
    ''' </summary>
    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            p_Insert.AddString(MONDatabaseField, Text)
        End If
    End Sub

    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            p_Update.AddString(MONDatabaseField, Text)
        End If
    End Sub

    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements IDataControl.MONFillValue
        ' Write-only fields are skipped, the same as in CTL_Date.
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            ' A NULL field leaves the picker at the date it already shows.
            If Not IsDBNull(dr(MONDatabaseField)) Then Me.Text = CStr(dr(MONDatabaseField))
        End If

    End Sub

    Private m_bolRequired As Boolean = False
    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal value As Boolean)
            m_bolRequired = value
            ' Setting False leaves the back color unchanged.
            If m_bolRequired = True Then
                Me.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property


    ''' <summary>
    ''' No date parsing is done here, because Text comes from the picker's own format.
    ''' </summary>
    Public Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean Implements IDataControl.MONValidate
        If MONRequired = True Then
            If Text.Trim() = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If
        End If
        Return True
    End Function
End Class
