''' <summary>
''' Text box for amounts that accepts only digits, one period and Backspace, with at most
''' MONWholeNumberCount digits before the period and MONDecimalCount after it. Changing either count
''' recomputes MaxLength from both. Through IDataControl it loads its text from a DataRow and writes
''' the column to the insert and update builders. A parsed number is sent as a bare
''' invariant-culture literal, and any other text is sent as a quoted string. Read-write mode, dirty
''' propagation to the edit form and the required check follow the same pattern as the other bound
''' controls.
''' </summary>
Public Class CTL_CurrencyEdit
    Inherits TextBox
    Implements IDataControl

#Region "IDataControl"
    Private m_strDatabaseField As String = ""
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Private m_bolDirty As Boolean = False
    Private m_bolRequired As Boolean = False
    ''' <summary>
    ''' The defaults allow 8 whole digits and 2 decimals. MaxLength is derived from them only once
    ''' one of the count setters runs.
    ''' </summary>
    Private m_intDecimalCount As Integer = 2
    Private m_intWholeNumberCount As Integer = 8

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
            m_bolDirty = Value

            If Value = True Then
                If Not IsNothing(Parent) Then
                    Dim L_Edit As BSC_Edit = g.Form.GetBaseEditForm(Me)

                    L_Edit.MONDirty = True
                End If
            End If

        End Set
    End Property

    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements ZenteRex.IDataControl.MONSQLInsert
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            Dim l_decValue As Decimal
            ' Parsing uses NumberStyles.Number with the invariant culture, so 1,234.50 passes and
            ' is written as 1234.50. Text that fails to parse, including empty text, goes through
            ' AddString instead and is quoted.
            If Decimal.TryParse(Me.Text.Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, l_decValue) Then
                p_Insert.AddValue(MONDatabaseField, l_decValue.ToString(Globalization.CultureInfo.InvariantCulture))
            Else
                p_Insert.AddString(MONDatabaseField, Me.Text)
            End If
        End If
    End Sub

    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements ZenteRex.IDataControl.MONSQLUpdate
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
            Dim l_decValue As Decimal
            If Decimal.TryParse(Me.Text.Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, l_decValue) Then
                p_Update.AddValue(MONDatabaseField, l_decValue.ToString(Globalization.CultureInfo.InvariantCulture))
            Else
                p_Update.AddString(MONDatabaseField, Me.Text)
            End If
        End If
    End Sub

    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements ZenteRex.IDataControl.MONFillValue
        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            ' A DBNull value shows as empty text.
            Text = dr(MONDatabaseField).ToString
        End If
    End Sub

    Public Property MONRequired() As Boolean Implements ZenteRex.IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal Value As Boolean)
            m_bolRequired = Value

            If m_bolRequired Then
                BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    Public Function MONValidate(ByRef p_ErrorCollector As ZenteRex.CLS_ErrorCollector) As Boolean Implements ZenteRex.IDataControl.MONValidate
        If MONRequired = True Then
            If Text.Trim = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If
        End If
        Return True
    End Function
#End Region

    Public Property MONDecimalCount() As Integer
        Get
            Return m_intDecimalCount
        End Get
        Set(ByVal value As Integer)
            ' Negative counts become 0. MaxLength is the whole digits, one period and the
            ' decimals: 8 + 1 + 2 = 11. With 0 decimals there is no period, so it is just 8.
            If value <= 0 Then
                value = 0
            End If
            m_intDecimalCount = value

            If m_intDecimalCount > 0 Then
                MaxLength = m_intWholeNumberCount + 1 + m_intDecimalCount
            Else
                MaxLength = m_intWholeNumberCount
            End If
        End Set
    End Property

    Public Property MONWholeNumberCount() As Integer
        Get
            Return m_intWholeNumberCount
        End Get
        Set(ByVal value As Integer)
            ' Uses the same clamp and MaxLength rule as MONDecimalCount, so either setter leaves
            ' MaxLength consistent with both counts.
            If value <= 0 Then
                value = 0
            End If
            m_intWholeNumberCount = value

            If m_intDecimalCount > 0 Then
                MaxLength = m_intWholeNumberCount + 1 + m_intDecimalCount
            Else
                MaxLength = m_intWholeNumberCount
            End If
        End Set
    End Property

    Private Sub CTL_CurrencyEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Digits and the period go through the checks below. Backspace passes untouched, and any
        ' other key is swallowed.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Then
            ' With no decimals allowed, a period is rejected at once.
            If e.KeyChar = "." And MONDecimalCount <= 0 Then
                e.Handled = True
                Exit Sub
            End If

            Dim intWholeNumbers, intDecimalPlaces As Integer
            Dim bolPastPeriod As Boolean

            intDecimalPlaces = 0
            intWholeNumbers = 0
            bolPastPeriod = False

            ' Counts digits on each side of the period over the text, leaving out any selection
            ' the key would replace. A second period is rejected.
            For Each c As Char In Text.Remove(SelectionStart, SelectionLength)
                If e.KeyChar = "." And c = "." Then
                    e.Handled = True
                End If

                If bolPastPeriod Then
                    intDecimalPlaces += 1
                Else
                    If c <> "." Then
                        intWholeNumbers += 1
                    End If
                End If

                If c = "." Then bolPastPeriod = True
            Next

            ' Example: with text 12.34, the caret at the end and key 5, two decimals already fill
            ' MONDecimalCount 2 and the caret is past the period, so the key is rejected. With the
            ' 4 selected, the count drops to 1 and the key is accepted.
            If IsCaretInCents() = True And intDecimalPlaces >= MONDecimalCount Then
                e.Handled = True
            End If

            ' A full whole part rejects further keys left of the period. The exception is a period
            ' typed when the trimmed text is exactly the whole-digit limit and decimals are
            ' allowed: with limit 8, 12345678 followed by . gives 12345678.
            If intWholeNumbers >= MONWholeNumberCount And IsCaretInCents() = False Then
                If Text.Trim.Length = MONWholeNumberCount And e.KeyChar = "." And MONDecimalCount > 0 Then

                Else
                    e.Handled = True
                End If
            End If
        ElseIf e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds the first period and returns True when the caret index is past it. Example: in 12.5
    ''' the period is at index 2, so caret 3 gives True and caret 2, just before it, gives False.
    ''' Text with no period gives False.
    ''' </summary>
    Private Function IsCaretInCents() As Boolean
        Dim intCount, I As Integer

        I = SelectionStart
        intCount = 0

        For Each c As Char In Text
            If c = "." Then
                If I > intCount Then
                    Return True
                Else
                    Return False
                End If
            End If

            intCount += 1
        Next
        Return False
    End Function

End Class
