''' <summary>
''' Builds one CREATE TABLE statement in a StringBuilder and then runs it. The constructor writes
''' the header and a [ID] Int32 IDENTITY(1,1) column, so the first-column flag is already cleared
''' and every public Add call begins with a comma separator. Each Add method appends a bracketed
''' column name and its type. Text, Boolean, currency, double, integer and memo columns carry NOT
''' NULL, while date and date-time columns do not. Create closes the parenthesis and hands the text
''' to g.Data.DoCommandExclusive, so it belongs after the last Add; a second call would append
''' another parenthesis. Example: New("Parts"), then AddTextColumn("Name", 40), then Create gives
''' "CREATE TABLE Parts( [ID] Int32 IDENTITY(1,1),  [Name] Varchar(40) NOT NULL)".
''' </summary>
Public Class CLS_DatabaseTable
    Private m_bldr As New Text.StringBuilder
    Private m_bolFirst As Boolean = True

    Public Sub New(ByVal p_strTableName As String)
        m_bldr.Append("CREATE TABLE " & p_strTableName & "(")

        AddIdentityColumn("ID")
    End Sub

    Public Sub AddTextColumn(ByVal p_strColumn As String, ByVal p_intLength As Integer)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Varchar(" & p_intLength & ") NOT NULL")
    End Sub

    Public Sub AddBooleanColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Boolean NOT NULL")
    End Sub

    Public Sub AddCurrencyColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Currency NOT NULL")
    End Sub

    Public Sub AddDateColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Date")
    End Sub

    Public Sub AddDateTimeColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] DateTime")
    End Sub

    Public Sub AddDoubleColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Double NOT NULL")
    End Sub

    Public Sub AddIntegerColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Int32 NOT NULL")
    End Sub

    Public Sub AddMemoColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Memo NOT NULL")
    End Sub

    Private Sub AddIdentityColumn(ByVal p_strColumn As String)
        If m_bolFirst = True Then
            m_bolFirst = False
        Else
            m_bldr.Append(", ")
        End If

        m_bldr.Append(" [" & p_strColumn & "] Int32 IDENTITY(1,1)")
    End Sub

    Public Sub Create()
        m_bldr.Append(")")

        g.Data.DoCommandExclusive(m_bldr.ToString)
    End Sub
End Class
