' Wraps access to the single VistaDB file whose path comes from g.App.Database. CreateDatabase
' builds the file on first run, has g.Security and g.Settings create their tables, and then sets
' g.App.LoadDatabase. Each query helper opens a new connection per call, runs one statement and
' closes it. On any exception a helper shows the error with the SQL text and returns a sentinel
' instead of throwing: -1 for commands, an empty string for single values and Nothing for data
' sets.
Imports VistaDB
Imports VistaDB.Provider
Imports System.IO
Imports System.Data.SqlClient

Public Class UTL_Data

    Public Sub CreateDatabase(ByVal p_strApplicationKey As String)

        Dim fileTest As New FileInfo(g.App.Database)

        ' An existing file is left untouched, so the table setup below runs only on the call that
        ' finds the file missing.
        If Not fileTest.Exists Then

            Dim db As New VistaDBDatabase(g.App.Database)

            db.CreateDatabase(1049, False)

            db.Close()

            db = Nothing
            '
            ' Create the secutiy table
            '
            g.Security.CreateSecurityDatabaseTable(p_strApplicationKey)

            g.Settings.MONCreateDatabase()

            ' Set only on the run that created the file; nothing in this class clears it.
            g.App.LoadDatabase = True

        End If

    End Sub

    Public Function GetConnectionString() As String

        GetConnectionString = "DataSource=" & g.App.Database & ";Cypher=None;Exclusive=False;ReadOnly=False;"

    End Function

    Public Function GetConnectionExclusive() As String

        ' Identical to GetConnectionString except Exclusive=True, and used only by
        ' DoCommandExclusive.
        GetConnectionExclusive = "DataSource=" & g.App.Database & ";Cypher=None;Exclusive=True;ReadOnly=False;"

    End Function

    Public Function DoCommandExclusive(ByVal p_strSQL As String) As Integer

        Dim varConnection As New VistaDBConnection(GetConnectionExclusive)
        Dim vistaCommand As New VistaDBCommand(p_strSQL, varConnection)
        Dim blnOpen As Boolean = False
        Dim intCount As Integer

        Try
            varConnection.Open()

            ' blnOpen records that Open succeeded, so the Catch closes only a connection that was
            ' actually opened.
            blnOpen = True

            intCount = vistaCommand.ExecuteNonQuery()

            varConnection.Close()

            Return intCount

        Catch ex As Exception

            If blnOpen Then varConnection.Close()

            MsgBox(ex.Message & vbCrLf & p_strSQL)

            ' The error has already been shown to the user, so the caller only gets -1 and must
            ' check for it.
            Return -1

        End Try

    End Function

    Public Function DoCommand(ByVal p_strSQL As String) As Integer

        Dim strConnection As String = GetConnectionString()
        Dim varConnection As New VistaDBConnection(strConnection)
        Dim vistaCommand As New VistaDBCommand(p_strSQL, varConnection)
        Dim blnOpen As Boolean = False
        Dim intCount As Integer

        Try
            varConnection.Open()

            blnOpen = True

            intCount = vistaCommand.ExecuteNonQuery()

            varConnection.Close()

            Return intCount

        Catch ex As Exception

            If blnOpen Then varConnection.Close()

            MsgBox(ex.Message & vbCrLf & p_strSQL)

            Return -1

        End Try

    End Function

    Public Function GetSingleValue(ByVal p_strSQL As String) As String

        Dim strConnection As String = GetConnectionString()
        Dim varConnection As New VistaDBConnection(strConnection)
        Dim vistaCommand As New VistaDBCommand(p_strSQL, varConnection)
        Dim blnOpen As Boolean = False
        Dim strValue As String

        Try
            varConnection.Open()

            blnOpen = True

            ' ExecuteScalar gives the first column of the first row as Object, and the implicit
            ' String conversion turns no rows into Nothing; a DBNull value fails the conversion,
            ' lands in the Catch and yields an empty string.
            strValue = vistaCommand.ExecuteScalar

            varConnection.Close()

            Return strValue

        Catch ex As Exception

            If blnOpen Then varConnection.Close()

            MsgBox(ex.Message & vbCrLf & p_strSQL)

            Return ""

        End Try

    End Function

    Public Function GetData(ByVal p_strSQL As String) As DataSet

        Dim strConnection As String = GetConnectionString()
        Dim varConnection As New VistaDBConnection(strConnection)
        Dim vistaCommand As New VistaDBCommand(p_strSQL, varConnection)

        Dim vistaAdapter As New VistaDBDataAdapter(vistaCommand)
        Dim blnOpen As Boolean = False
        Dim dsReturn As DataSet

        Try

            varConnection.Open()

            blnOpen = True

            dsReturn = New DataSet

            vistaAdapter.Fill(dsReturn)

            varConnection.Close()

            Return dsReturn

        Catch ex As Exception

            If blnOpen Then varConnection.Close()

            MsgBox(ex.Message & vbCrLf & p_strSQL)

            ' On failure the caller receives Nothing rather than an empty DataSet, so it must
            ' check the result before reading Tables.
            Return Nothing

        End Try

    End Function

End Class
