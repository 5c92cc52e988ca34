''' <summary>
''' A text box bound to one database column through IDataControl. MONFillValue loads the column from
''' a DataRow, and MONSQLInsert and MONSQLUpdate add the text to SQL builders, each gated by the
''' read/write mode. Every text change sets MONDirty, which also marks the enclosing BSC_Edit form
''' dirty, and MONValidate reports an empty required box to an error collector.
''' </summary>
Public Class CTL_Text
    Inherits System.Windows.Forms.TextBox
    Implements IDataControl

    Dim m_strDatabaseField As String = ""
    Dim m_strDefaultValue As String = ""
    Dim m_enuReadWriteType As IDataControl.enuReadWriteType = IDataControl.enuReadWriteType.WT_READWRITE
    Dim m_bolDirty As Boolean = False
    Dim m_bolRequired As Boolean = False

	#Region "Properties"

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

			' Propagation happens only at run time and only for True, so clearing the flag leaves
			' the edit form's flag unchanged.
			If Not Me.DesignMode Then
				' A parent is needed so g.Form.GetBaseEditForm has a tree to walk.
				If Value AndAlso Not IsNothing(Me.Parent) Then
					Dim frm As BSC_Edit

					frm = g.Form.GetBaseEditForm(Me) 'walk the tree
					If Not IsNothing(frm) Then
						frm.MONDirty = True
					End If
				End If
			End If
		End Set
    End Property

#End Region

	#Region "Public Methods"

	Public Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert) Implements IDataControl.MONSQLInsert
		' Read-write and write-only boxes are written; read-only boxes are skipped.
		If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
			' Empty text becomes a single space. Setting Text raises TextChanged, so writing an
			' empty box also marks it dirty.
			If Me.Text = "" Then
				Me.Text = " "
			End If
			p_Insert.AddString(Me.MONDatabaseField, Me.Text)
		End If
	End Sub

	Public Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate) Implements IDataControl.MONSQLUpdate
		If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_WRITEONLY Then
			If Me.Text = "" Then
				Me.Text = " "
			End If
			p_Update.AddString(Me.MONDatabaseField, Me.Text)
		End If
    End Sub

    Public Sub MONFillValue(ByRef dr As DataRow) Implements IDataControl.MONFillValue
        ' Write-only boxes are not filled; DBNull becomes empty text. Filling sets Text and so
        ' also sets MONDirty.
        If Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READONLY Or Me.MONReadWrite = IDataControl.enuReadWriteType.WT_READWRITE Then
            If IsDBNull(dr(Me.MONDatabaseField)) Then
                Me.Text = ""
            Else
                Me.Text = dr(Me.MONDatabaseField)
            End If

        End If

    End Sub

    Private Sub CTL_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        Me.MONDirty = True
    End Sub

    Public Property MONRequired() As Boolean Implements IDataControl.MONRequired
        Get
            Return m_bolRequired
        End Get
        Set(ByVal Value As Boolean)
            m_bolRequired = Value

            ' Only True changes the back color; setting False leaves the color as it was.
            If m_bolRequired Then
                Me.BackColor = g.RequiredControlBackColor
            End If
        End Set
    End Property
    Public Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean Implements IDataControl.MONValidate

        If Me.MONRequired Then
            ' Text of only spaces, such as the single space stored for empty text, counts as
            ' missing.
            If Me.Text.Trim = "" Then
                p_ErrorCollector.MonAddRequiredValidationError(Me)
                Return False
            End If
        End If
        Return True
    End Function
#End Region

#Region "Private methods"

#End Region

End Class
