''' <summary>
''' A user control for editing a date as typed text in txtDate, with a date picker (dtpMain) that
''' copies any picked date into that text box. Through IDataControl, MONFillValue loads the text
''' from the DataRow column named by MONDatabaseField, and MONSQLInsert and MONSQLUpdate write it
''' back as a string or as NULL. MONValidate checks that the text parses as a date and, when
''' MONRequired is set, that it is not blank. The control's TextChanged event sets MONDirty, which
''' passes the dirty state up to the enclosing edit form.
''' </summary>
Public Class CTL_Date
    Implements IDataControl

    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False

    ''' <summary>
    ''' Picking a date overwrites whatever was typed, using the picker's own display format.
    ''' </summary>
    Private Sub dtpMain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpMain.ValueChanged
        txtDate.Text = dtpMain.Text
    End Sub


    ''' <summary>
    ''' Only digits, '/' and backspace (Chr(8)) get through, and a backslash is turned into '/'. Any
    ''' other key is swallowed by setting Handled, but text set in code or pasted never passes
    ''' through this filter.
    ''' </summary>
    Private Sub txtDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDate.KeyPress
        ' The empty branch lets the allowed key through unchanged.
        If e.KeyChar = "/" Or Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
        ElseIf e.KeyChar = "\" Then
            e.KeyChar = "/"
        Else
            e.Handled = True
        End If


    End Sub

    Public Overrides Property Text() As String
        Get
            Return txtDate.Text
        End Get
        Set(ByVal Value As String)
            txtDate.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' If the text is empty or does not parse, this returns the default Date value rather than
    ''' failing, so callers cannot tell a blank from that date.
    ''' </summary>
    Public ReadOnly Property MONGetDate() As Date
        Get
            If IsDate(txtDate.Text) Then
                Return CDate(txtDate.Text)
            Else
                Return Nothing
            End If
        End Get
    End Property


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


            ' In the designer there is no edit form to notify, so the lookup is skipped.
            If DesignMode Then Exit Property
            If value = True Then
                If Not IsNothing(Me.Parent) Then
                    ' Only True is passed up, so clearing this flag leaves the form's dirty flag
                    ' as it is.
                    Dim objEditForm As BSC_Edit = g.Form.GetBaseEditForm(Me)
                    objEditForm.MONDirty = True
                End If
            End If
        End Set
    End Property


    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            ' A blank text becomes a single space so that the Trim test sends NULL: "" becomes "
            ' ", which trims to length 0 and gives AddValue(field, "NULL"). The space is also
            ' written back into txtDate. Text such as "12/03/2020" is added as a string as typed,
            ' not converted to a date.
            If Text = "" Then Text = " "
            If Text.Trim.Length > 0 Then
                p_Insert.AddString(MONDatabaseField, Text)
            Else
                p_Insert.AddValue(MONDatabaseField, "NULL")
            End If

        End If
    End Sub

    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            ' Same blank-to-NULL handling as the insert: a single space goes into txtDate and NULL
            ' goes into the update.
            If Text = "" Then Text = " "
            If Text.Trim.Length > 0 Then
                p_Update.AddString(MONDatabaseField, Text)
            Else
                p_Update.AddValue(MONDatabaseField, "NULL")
            End If
        End If
    End Sub

    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements IDataControl.MONFillValue
        ' Write-only fields are not loaded, and a DBNull column clears the box.
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then

            If IsDBNull(dr(MONDatabaseField)) Then
                txtDate.Text = ""
            Else

                txtDate.Text = CStr(dr(MONDatabaseField))
            End If
        End If

    End Sub


    Private Sub CTL_Date_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        MONDirty = True
    End Sub


    Private m_bolRequired As Boolean = False
    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal value As Boolean)
            m_bolRequired = value
            ' Setting False does not restore the original back color.
            If m_bolRequired = True Then
                txtDate.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property


    Public Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean Implements IDataControl.MONValidate
        ' The format check runs first, so "31/31" reports an invalid date even on a required
        ' field. A blank text skips it and goes on to the required check.
        If txtDate.Text.Trim.Length > 0 Then
            If Not IsDate(txtDate.Text) Then
                p_ErrorCollector.MONAddValidationError("The date '" & txtDate.Text & "' is invalid", Me)
                Return False
            End If
        End If
        If MONRequired = True Then
            If Text.Trim() = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If
        End If
        Return True
    End Function


End Class
