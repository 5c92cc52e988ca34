''' <summary>
''' A class is used to generate SQL insert statements
''' </summary>
Public Class CLS_SQLInsert
    ''' <summary>
    ''' Parallel lists: the field at each index pairs with the value at the same index, so every Add
    ''' method adds exactly one of each.
    ''' </summary>
    Private m_colFields As New ArrayList
    Private m_colValues As New ArrayList
    Private m_strTable As String
    Private m_bolUseBrackets As Boolean

    Public Sub New(ByVal p_strTable As String, Optional ByVal p_bolUseBrackets As Boolean = True)
        m_strTable = p_strTable
        m_bolUseBrackets = p_bolUseBrackets
    End Sub

    ''' <summary>
    ''' Adds the value as given, with no quotes or escaping, so it must already be SQL literal text
    ''' such as 42 or NULL.
    ''' </summary>
    Public Sub AddValue(ByVal p_strField As String, ByVal p_strValue As String)
        If m_bolUseBrackets = True Then
            m_colFields.Add("[" & p_strField & "]")
        Else
            m_colFields.Add(p_strField)
        End If
        m_colValues.Add(p_strValue)
    End Sub

    Public Sub AddString(ByVal p_strField As String, ByVal p_strValue As String)
        If m_bolUseBrackets = True Then
            m_colFields.Add("[" & p_strField & "]")
        Else
            m_colFields.Add(p_strField)
        End If

        ' Nothing and empty text both become ''. Any other text has each single quote doubled, so
        ' O'Neil is written 'O''Neil'.
        If IsNothing(p_strValue) Then
            m_colValues.Add("''")
        Else
            If p_strValue = "" Then
                m_colValues.Add("''")
            Else
                m_colValues.Add("'" & p_strValue.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Joins the fields and the values with commas. Example: on table Parts, AddString("Name",
    ''' "O'Neil") then AddValue("Qty", "3") gives INSERT INTO Parts ([Name], [Qty]) VALUES
    ''' ('O''Neil', 3).
    ''' </summary>
    Public Function GetSQLStatement() As String
        Dim l_bldr As New Text.StringBuilder
        l_bldr.Append("INSERT INTO " & m_strTable & " (")

        Dim l_bolFirst As Boolean = True

        For Each l_Field As String In m_colFields
            If l_bolFirst = False Then
                l_bldr.Append(", ")
            End If
            l_bldr.Append(l_Field)

            If l_bolFirst = True Then
                l_bolFirst = False
            End If
        Next

        l_bldr.Append(") VALUES (")

        l_bolFirst = True

        For Each l_Value As String In m_colValues
            If l_bolFirst = False Then
                l_bldr.Append(", ")
            End If
            l_bldr.Append(l_Value)

            If l_bolFirst = True Then
                l_bolFirst = False
            End If
        Next

        l_bldr.Append(")")

        Return l_bldr.ToString
    End Function

    ''' <summary>
    ''' Runs the built statement through g.Data.DoCommand and returns its integer result.
    ''' </summary>
    Public Function DoSQLCommand() As Integer
        Return g.Data.DoCommand(GetSQLStatement)
    End Function
End Class
