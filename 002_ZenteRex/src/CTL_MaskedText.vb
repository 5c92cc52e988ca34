' Binds a masked text box to one database column through IDataControl, so the edit form can fill,
' save and validate it like its other inputs. MONReadWrite decides the direction: read-only and
' read-write allow filling, read-write and write-only allow writing. A null column shows as empty,
' and an empty text is saved as a single space.
Imports System
Imports System.Windows.Forms

Public Class CTL_MaskedText
    Inherits System.Windows.Forms.MaskedTextBox
    Implements IDataControl

#Region "IDataControl Properties"
    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False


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
            ' Only True reaches the edit form, found through any panels or group boxes between.
            ' Clearing the flag never clears the form.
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
            ' The space is written into the control itself, so it stays visible after saving.
            ' MONValidate trims it away, so a required field that was saved this way still reports
            ' blank on the next check.
            If Me.Text = "" Then
                Me.Text = " "
            End If

            p_Insert.AddString(Me.MONDatabaseField, Me.Text)
        End If
    End Sub


    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            ' Same replacement as on insert, so an emptied field overwrites the stored value with
            ' a space.
            If Me.Text = "" Then
                Me.Text = " "
            End If
            p_Update.AddString(Me.MONDatabaseField, Me.Text)
        End If
    End Sub


    Public Sub MONFillValue(ByRef dr As DataRow) Implements IDataControl.MONFillValue
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            ' DBNull cannot be assigned as text, so it becomes an empty string; any other value is
            ' converted to its string form.
            If IsDBNull(dr(Me.MONDatabaseField)) Then
                Me.Text = ""
            Else
                Me.Text = dr(Me.MONDatabaseField)
            End If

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
            ' Turning the flag off keeps whatever back colour was last set.
            m_bolRequired = value
            If m_bolRequired = True Then
                Me.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text of only spaces counts as missing, and the error is recorded against this control
    ''' before returning False.
    ''' </summary>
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
