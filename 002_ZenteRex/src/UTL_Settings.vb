''' <summary>
''' Stores string settings as key/value rows in a Settings table. MONCreateDatabase creates the
''' table, and MONGetValue falls back to the given default when a key has no row. MONSetValue
''' inserts or updates, so a key written only through it has a single row. Quotes are doubled before
''' keys and values go into SQL.
''' </summary>
Public Class UTL_Settings

    Sub MONCreateDatabase()
        Dim t As New CLS_DatabaseTable("Settings")
        With t
            .AddTextColumn("Key", 50)
            .AddTextColumn("Value", 100)
            .Create()
        End With
    End Sub

    Function MONGetValue(ByVal p_strKey As String, ByVal p_strDefault As String) As String

        Dim strKey As String = Replace(p_strKey, "'", "''")
        ' The count is checked first, so a missing key returns the default instead of reading an
        ' empty result.
        Dim intCount As Integer = Data.GetSingleValue("SELECT COUNT(*) FROM Settings WHERE [Key]='" & strKey & "'")
        If intCount = 0 Then
            Return p_strDefault
        Else
            Return Data.GetSingleValue("SELECT [Value] FROM Settings WHERE [Key] = '" & strKey & "'")
        End If

    End Function

    Sub MONSetValue(ByVal p_strKey As String, ByVal p_strValue As String)

        Dim strKey As String = Replace(p_strKey, "'", "''")
        Dim strValue As String = Replace(p_strValue, "'", "''")
        Dim intCount As Integer = Data.GetSingleValue("SELECT COUNT(*) FROM Settings WHERE [Key]='" & strKey & "'")
        If intCount = 0 Then
            Data.DoCommand("INSERT INTO Settings ([Key], [Value]) VALUES ('" & strKey & "', '" & strValue & "')")
        Else
            Data.DoCommand("UPDATE Settings SET [Value] = '" & strValue & "' WHERE [Key] = '" & strKey & "'")
        End If

    End Sub

End Class
