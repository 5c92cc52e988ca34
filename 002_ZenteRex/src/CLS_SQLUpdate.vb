''' <summary>
''' A class used for generating SQL update statements
''' </summary>
Public Class CLS_SQLUpdate
    Private m_colFields As New ArrayList
    Private m_colValues As New ArrayList
    Private m_strTable As String
    Private m_bolUseBrackets As Boolean

    ''' <summary>
    ''' Row key used only by DoSQLCommand; it stays 0 unless the caller sets it.
    ''' </summary>
    Public PrimaryKeyValue As Integer

    Public Sub New(ByVal p_strTable As String, Optional ByVal p_bolUseBrackets As Boolean = True)
        m_strTable = p_strTable
        m_bolUseBrackets = p_bolUseBrackets
    End Sub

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
        ' Doubles single quotes and wraps the text in quotes. p_strValue must not be Nothing,
        ' since Replace is called on it.
        m_colValues.Add("'" & p_strValue.Replace("'", "''") & "'")
    End Sub

    ''' <summary>
    ''' Pairs each field with the value at the same index. Example: on Parts, AddValue("Qty", "5")
    ''' with where text "ID = 7" gives UPDATE Parts SET [Qty] = 5 WHERE ID = 7.
    ''' </summary>
    Public Function GetSQLStatement(ByVal p_strWhere As String) As String
        Dim l_bldr As New Text.StringBuilder
        l_bldr.Append("UPDATE " & m_strTable & " SET ")

        Dim l_bolFirst As Boolean = True

        For I As Integer = 0 To m_colFields.Count - 1
            If l_bolFirst = False Then
                l_bldr.Append(", ")
            End If
            l_bldr.Append(m_colFields(I) & " = " & m_colValues(I))

            If l_bolFirst = True Then
                l_bolFirst = False
            End If
        Next

        ' Blank where text leaves out the WHERE clause, so the update covers every row; Nothing
        ' fails at Trim.
        If p_strWhere.Trim.Length > 0 Then
            l_bldr.Append(" WHERE " & p_strWhere)
        End If

        Return l_bldr.ToString
    End Function

    Public Function DoSQLCommand() As Integer
        Return g.Data.DoCommand(GetSQLStatement("ID = " & PrimaryKeyValue))
    End Function
End Class
