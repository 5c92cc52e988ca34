' A multiline TextBox, 200 pixels high by default, that edits one text field through IDataControl.
' Any change to its text, including one made by MONFillValue or by the save methods, sets
' MONDirty, which also marks the enclosing edit form dirty. Loading turns DBNull into empty text.
' When MONReadWrite allows writing, saving replaces empty text with a single space before adding
' it as a string.
Option Explicit On
Option Strict On


Imports System.Windows.Forms
Imports ZenteRex.g

Public Class CTL_RichEdit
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

    Public Sub New()
        MyBase.New()
        Me.InitLayout()
        ' Multiline is set first, since a single-line TextBox keeps a height based on its font and
        ' would ignore the Height below.
        Me.Multiline = True
        Me.Height = 200
    End Sub

    Public Property MONDirty() As Boolean Implements IDataControl.MONDirty
        Get
            Return m_bolDirty
        End Get
        Set(ByVal Value As Boolean)
            ' Only True is passed to the edit form, and only when there is a parent, so setting
            ' False clears this control alone.
            m_bolDirty = Value
            ' The edit form is found through any panels or group boxes between.
            If Value AndAlso Not IsNothing(Me.Parent) Then
                Dim frmParent As BSC_Edit = g.Form.GetBaseEditForm(Me)
                frmParent.MONDirty = True
            End If

        End Set
    End Property
    Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then

            ' Empty text becomes one space in the control itself, so the field gets " " instead of
            ' an empty string; the change fires TextChanged and marks the control dirty.
            If Me.Text = "" Then Me.Text = " "

            p_Insert.AddString(MONDatabaseField, Me.Text)

        End If
    End Sub
    Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then

            ' Same blank-to-space step as in MONSQLInsert, with the same dirty side effect.
            If Me.Text = "" Then Me.Text = " "

            p_Update.AddString(MONDatabaseField, Me.Text)

        End If
    End Sub

    Public Sub MONFillValue(ByRef dr As System.Data.DataRow) Implements IDataControl.MONFillValue

        If MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or _
        MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then

            ' A DBNull field is shown as empty text; CStr alone would throw on it.
            If IsDBNull(dr.Item(MONDatabaseField)) Then
                Me.Text = ""
            Else
                Me.Text = CStr(dr.Item(MONDatabaseField))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Every text change sets the flag, loads included, so after MONFillValue changes the text the
    ''' control and its form stay dirty until something resets them.
    ''' </summary>
    Private Sub CTL_RichEdit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        MONDirty = True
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
    ''' Fails only when required and the trimmed text is empty, so the single space saved for blank
    ''' text would still fail here.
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
