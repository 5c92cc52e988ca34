' A TextBox for numbers that loads and saves one database field through IDataControl. The KeyPress
' handler lets through only numeric characters, one period and backspace, and caps the whole and
' decimal digit counts. It judges each key against the text left after the key replaces the
' selection, and uses IsCaretInCents to tell which side of the period the caret is on. Both
' digit-count setters keep MaxLength in step. The fill, insert and update methods act only when
' MONReadWrite allows it, and setting MONDirty to True also marks the enclosing edit form dirty.
Option Explicit On 
Option Strict On

Imports ZenteRex.g
Imports System.Windows.Forms

Public Class CTL_Numeric
    Inherits System.Windows.Forms.TextBox
    Implements IDataControl

    Private m_strDatabaseField As String = ""
    ''' <summary>
    ''' When True the value is written as a string, and blank text is sent as it is instead of being
    ''' replaced by 0.
    ''' </summary>
    Private m_bolTextMode As Boolean = False
    Private m_strDefaultValue As String = ""
    Private m_enuReadWriteType As IDataControl.enuReadWriteType = _
        IDataControl.enuReadWriteType.WT_READWRITE
    ''' <summary>
    ''' Both digit counts start at 2, but MaxLength is only recalculated when one of the two setters
    ''' runs.
    ''' </summary>
    Private m_intDecimalPlaces As Integer = 2
    Private m_intWholeDigitPlaces As Integer = 2
    Private m_bolDirty As Boolean = False
    Private m_bolRequired As Boolean = False

    Public Property MONTextMode() As Boolean
        Get
            Return m_bolTextMode
        End Get
        Set(ByVal Value As Boolean)
            m_bolTextMode = Value
        End Set
    End Property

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

    Public Property MONWholeDigitPlaces() As Integer
        Get
            Return m_intWholeDigitPlaces
        End Get
        Set(ByVal Value As Integer)
            ' Negative counts are clamped to zero.
            If Value < 0 Then Value = 0
            m_intWholeDigitPlaces = Value
            ' Room for the period is reserved only when decimals are allowed: 5 whole and 2
            ' decimal digits give 5 + 1 + 2 = 8 characters, while 5 and 0 give 5.
            If m_intDecimalPlaces > 0 Then
                Me.MaxLength = m_intWholeDigitPlaces + 1 + m_intDecimalPlaces
            Else
                Me.MaxLength = m_intWholeDigitPlaces
            End If
        End Set
    End Property

    Public Property MONDecimalPlaces() As Integer
        Get
            Return m_intDecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            ' This mirrors the whole-digit setter, so the setters can run in either order and the
            ' last one fixes MaxLength.
            m_intDecimalPlaces = Value
            If m_intDecimalPlaces > 0 Then
                Me.MaxLength = m_intWholeDigitPlaces + 1 + m_intDecimalPlaces
            Else
                Me.MaxLength = m_intWholeDigitPlaces
            End If
        End Set
    End Property

    Private Sub CTL_Numeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        If (Char.IsNumber(e.KeyChar) Or (e.KeyChar = ".")) Then
            If e.KeyChar = "." And Me.MONDecimalPlaces <= 0 Then
                'block any period if we have a decimal place count of zero
                e.Handled = True
                Exit Sub
            End If

            ' Digits before the first period count as whole digits, and every character after it
            ' counts as a cent digit, so "12.34" with nothing selected gives 2 whole and 2 cents.
            Dim intCentDigits, intWholeDigits As Integer
            intCentDigits = 0
            intWholeDigits = 0
            Dim bolPastPeriod As Boolean = False
            ' Selected text is left out, since the key replaces it.
            For Each ch As Char In Me.Text.Remove(Me.SelectionStart, Me.SelectionLength)
                ' The loop keeps running after a second period is refused, and no later check sets
                ' Handled back to False, so the refusal holds.
                If e.KeyChar = "." And ch = "." Then
                    'block another period if we already have one in the string
                    e.Handled = True
                End If

                If bolPastPeriod Then
                    intCentDigits += 1
                ElseIf ch <> "." Then
                    intWholeDigits += 1
                End If
                If ch = "." Then bolPastPeriod = True
            Next ch
            'check to see if we are adding to the cents (have a period, and the caret is after the period)
            If IsCaretInCents() And intCentDigits >= Me.MONDecimalPlaces Then
                'we have the request number of cent digits, and we are trying to add to the cents
                e.Handled = True
            End If
            'check to see if we are adding to the whole digits
            If intWholeDigits >= Me.MONWholeDigitPlaces And Not IsCaretInCents() Then
                'we have the requested number of whole digits, and we are trying to add to them
                If Me.Text.Trim.Length = MONWholeDigitPlaces And e.KeyChar = "." And Me.MONDecimalPlaces > 0 Then
                    'we are trying to add a period so there is no need to mark that we handled the key
                Else
                    ' A full whole part refuses every key except a period typed when the trimmed
                    ' text is exactly that long: with 3 whole places and "123", "." is accepted
                    ' and "4" is refused.
                    e.Handled = True
                End If
            End If
        ElseIf e.KeyChar <> Microsoft.VisualBasic.ControlChars.Back Then
            'block everything but numbers and backspaces
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only if the caret index is past the first period: in "12.5" the period is at
    ''' index 2, so caret 3 or 4 gives True, caret 2 gives False, and text with no period gives
    ''' False.
    ''' </summary>
    Private Function IsCaretInCents() As Boolean
        Dim intCount As Integer
        Dim intCaret As Integer = Me.SelectionStart
        intCount = 0
        For Each ch As Char In Me.Text
            If ch = "." Then
                If intCaret > intCount Then
                    Return True
                Else
                    Return False
                End If
            End If
            intCount += 1
        Next ch
        Return False
    End Function

    ''' <summary>
    ''' Only a True value is passed on to the form, so clearing this flag never clears the form's
    ''' flag.
    ''' </summary>
    Public Property MONDirty() As Boolean Implements IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal Value As Boolean)
            ' A control with no parent stores the flag locally and skips the form lookup.
            m_bolDirty = Value
            ' The edit form is found through any panels or group boxes between.
            If Value AndAlso Not IsNothing(Me.Parent) Then
                Dim frmEdit As BSC_Edit = g.Form.GetBaseEditForm(Me)
                frmEdit.MONDirty = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Adds the field only when MONReadWrite is READWRITE or WRITEONLY, so READONLY controls are
    ''' left out of inserts.
    ''' </summary>
    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then

            If MONTextMode Then
                ' Text mode sends the text unchanged, including empty or spaced text.
                p_Insert.AddString(MONDatabaseField, Me.Text)
            Else
                ' Blank text is replaced by "0" in the box itself before it is sent, so the
                ' control shows 0 after saving.
                If Me.Text.Trim = "" Then Me.Text = CStr(0)
                p_Insert.AddValue(MONDatabaseField, Me.Text)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Follows the same rules as MONSQLInsert, including turning blank text into 0 outside text
    ''' mode.
    ''' </summary>
    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then

            If MONTextMode Then
                p_Update.AddString(MONDatabaseField, Me.Text)
            Else
                If Me.Text.Trim = "" Then Me.Text = CStr(0)
                p_Update.AddValue(MONDatabaseField, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' WRITEONLY controls keep their text. ToString turns a DBNull field into empty text.
    ''' </summary>
    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements IDataControl.MONFillValue

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            Me.Text = dr.Item(MONDatabaseField).ToString
        End If

    End Sub

    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal Value As Boolean)
            m_bolRequired = Value
            ' Setting this to False leaves whatever back colour the control already has.
            If m_bolRequired Then
                Me.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only a required control can fail. Text made only of spaces counts as empty, and the control
    ''' is passed to the collector before False is returned.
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
