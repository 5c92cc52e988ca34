' Stand-in for the VistaDB embedded database: the database file is an SQLite file, and the work is
' handed on to SQLite through Mono.Data.Sqlite.

Namespace VistaDB

    Public Class VistaDBDatabase
        Private m_strPath As String

        Public Sub New(ByVal p_strPath As String)
            m_strPath = p_strPath
        End Sub

        ''' <summary>
        ''' Makes the empty database file. The locale and case arguments mean nothing to SQLite.
        ''' </summary>
        Public Sub CreateDatabase(ByVal p_intLocale As Integer, ByVal p_bolCaseSensitive As Boolean)
            SqliteConnection.CreateFile(Provider.VistaDBConnection.FilePath(m_strPath))
        End Sub

        Public Sub Close()
        End Sub
    End Class

End Namespace

Namespace VistaDB.Provider

    Public Class VistaDBConnection
        Friend ReadOnly Inner As New SqliteConnection
        Private m_strConnection As String

        Public Sub New(ByVal p_strConnection As String)
            ConnectionString = p_strConnection
        End Sub

        ''' <summary>
        ''' Only DataSource counts; Cypher, Exclusive and ReadOnly are left to SQLite's defaults.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return m_strConnection
            End Get
            Set(ByVal Value As String)
                m_strConnection = Value
                Inner.ConnectionString = "Data Source=" & FilePath(Regex.Match(Value, "DataSource=([^;]*)").Groups(1).Value)
            End Set
        End Property

        ''' <summary>
        ''' The code writes "\" before the file name. Managed file calls under MONO_IOMAP=all read it
        ''' as "/", but native SQLite does not, so it is turned into "/" here to open the same file.
        ''' </summary>
        Friend Shared Function FilePath(ByVal p_strPath As String) As String
            Return p_strPath.Replace("\", "/")
        End Function

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class VistaDBCommand
        Friend ReadOnly Inner As SqliteCommand

        Public Sub New(ByVal p_strSQL As String, ByVal p_Connection As VistaDBConnection)
            Inner = New SqliteCommand(Translate(p_strSQL), p_Connection.Inner)
        End Sub

        ''' <summary>
        ''' "SELECT TOP n ..." becomes "SELECT ... LIMIT n", the identity column an auto-numbered
        ''' key, and Date and DateTime columns Text, so that the short date text the code writes
        ''' ('12/15/2026') reads back as that text instead of failing to parse as a DateTime.
        ''' </summary>
        Private Shared Function Translate(ByVal p_strSQL As String) As String
            p_strSQL = Regex.Replace(p_strSQL, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", "SELECT $2 LIMIT $1", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            p_strSQL = Regex.Replace(p_strSQL, "Int32 IDENTITY\(1,1\)", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Return Regex.Replace(p_strSQL, "\] (Date|DateTime)\b", "] Text", RegexOptions.IgnoreCase)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function
    End Class

    Public Class VistaDBDataAdapter
        Private m_Command As VistaDBCommand

        Public Sub New(ByVal p_Command As VistaDBCommand)
            m_Command = p_Command
        End Sub

        Public Function Fill(ByVal p_DataSet As DataSet) As Integer
            Return New SqliteDataAdapter(m_Command.Inner).Fill(p_DataSet)
        End Function
    End Class

End Namespace
