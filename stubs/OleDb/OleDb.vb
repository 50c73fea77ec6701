' Stand-in for the Jet OLE DB provider, whose System.Data.OleDb throws "not implemented" under Mono.
' This source is compiled into each project that uses OleDb: Visual Basic binds these types before
' System.Data's. A .mdb file here is an SQLite file, opened through Mono.Data.Sqlite; only the
' connection string's Data Source counts. Only the members that the code calls are here, and only
' the Jet SQL that it sends is translated.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Private ReadOnly connectionString As String
        Friend Sqlite As Global.Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Me.connectionString = connectionString
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return ConnectionState.Open
            End Get
        End Property

        ''' <summary>Opens the Data Source file, "\" read as "/" and its name in any case; Jet fails on a missing file.</summary>
        Public Sub Open()
            ' Open does not check whether the connection is already open, so a second call opens a
            ' new SQLite connection over the first; System.Data.OleDb instead throws
            ' InvalidOperationException when Open is called on an open connection.
            Dim file As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso String.Compare(pair(0).Trim(), "Data Source", True) = 0 Then file = pair(1).Trim().Replace("\"c, "/"c)
            Next
            Dim folder As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(file))
            If Not IO.File.Exists(file) AndAlso IO.Directory.Exists(folder) Then
                For Each found As String In IO.Directory.GetFiles(folder)
                    If String.Compare(IO.Path.GetFileName(found), IO.Path.GetFileName(file), True) = 0 Then file = found
                Next
            End If
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            Sqlite = New Global.Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose()
            Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New Generic.List(Of Object)

        ''' <summary>Parameters bind to the ? marks in order; their names are not used.</summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            ' Nothing is returned here, whereas System.Data.OleDb's AddWithValue returns the
            ' OleDbParameter it adds.
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText() As String
        Public Property Connection() As OleDbConnection
        Public ReadOnly Property Parameters() As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            ' The behavior argument is ignored, so CommandBehavior.CloseConnection leaves the
            ' connection open here; System.Data.OleDb closes the connection when such a reader is
            ' closed.
            Using command As Global.Mono.Data.Sqlite.SqliteCommand = Prepare(), reader As Global.Mono.Data.Sqlite.SqliteDataReader = command.ExecuteReader()
                Return New OleDbDataReader(reader)
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As Global.Mono.Data.Sqlite.SqliteCommand = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The first column of the first row, or Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Dim reader As OleDbDataReader = ExecuteReader(CommandBehavior.Default)
            If reader.Read() Then Return reader(0)
            Return Nothing
        End Function

        Public Sub Dispose()
        End Sub

        Private Function Prepare() As Global.Mono.Data.Sqlite.SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then Throw New InvalidOperationException("The command needs an open connection.")
            Dim command As New Global.Mono.Data.Sqlite.SqliteCommand(ToSqlite(CommandText), Connection.Sqlite)
            For Each value As Object In Parameters.Values
                Dim parameter As New Global.Mono.Data.Sqlite.SqliteParameter()
                parameter.Value = value
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        ''' <summary>
        ''' The Jet constructs that the code sends, in SQLite's words. Quoted text is set aside first
        ''' (a "double-quoted" literal becomes 'single-quoted'), so the rewrites touch only the SQL.
        ''' IIf and [brackets] are SQLite's own.
        ''' </summary>
        Private Shared Function ToSqlite(ByVal sql As String) As String
            ' System.Data.OleDb passes the command text to Jet unchanged, but here it is
            ' rewritten: for example, DELETE * FROM t becomes DELETE FROM t, and SELECT a INTO t
            ' FROM u becomes CREATE TABLE t AS SELECT a FROM u.
            Dim literals As New Generic.List(Of String)
            Dim statement As New Text.StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim quote As Char = sql(i)
                If quote = "'"c OrElse quote = """"c Then
                    Dim value As New Text.StringBuilder()
                    i += 1
                    While i < sql.Length AndAlso Not (sql(i) = quote AndAlso (i + 1 = sql.Length OrElse sql(i + 1) <> quote))
                        If sql(i) = quote Then i += 1
                        value.Append(sql(i))
                        i += 1
                    End While
                    literals.Add("'" & value.ToString().Replace("'", "''") & "'")
                    If value.Length = 0 Then statement.Append("''") Else statement.Append(ChrW(1) & (literals.Count - 1) & ChrW(1))
                Else
                    statement.Append(quote)
                End If
                i += 1
            End While
            Dim s As String = statement.ToString()
            Dim ic As Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline
            s = Text.RegularExpressions.Regex.Replace(s, "^\s*DELETE\s+(\*|\w+)\s+FROM\b", "DELETE FROM", ic)
            s = Text.RegularExpressions.Regex.Replace(s, "^\s*SELECT\s+(.+?)\s+INTO\s+(\w+)\s+FROM\b", "CREATE TABLE $2 AS SELECT $1 FROM", ic)
            s = Text.RegularExpressions.Regex.Replace(s, "@@IDENTITY", "last_insert_rowid()", ic)
            s = Text.RegularExpressions.Regex.Replace(s, "\bIsNull\s*\(([^()]*)\)", "($1 IS NULL)", ic)
            s = Text.RegularExpressions.Regex.Replace(s, "\bFormat\s*\(([^(),]+),\s*''\s*\)", "CAST($1 AS TEXT)", ic)
            s = Text.RegularExpressions.Regex.Replace(s, "\bSET\s+\w+\.(\w+)", "SET $1", ic)
            Return Text.RegularExpressions.Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(1), Function(m As Text.RegularExpressions.Match) literals(CInt(m.Groups(1).Value)))
        End Function
    End Class

    ''' <summary>Holds the whole result, so that no statement keeps the file locked.</summary>
    Public Class OleDbDataReader
        Private ReadOnly names() As String
        Private ReadOnly types() As Type
        Private ReadOnly rows As New Generic.List(Of Object())
        Private row As Integer = -1
        Private closed As Boolean

        Friend Sub New(ByVal reader As Global.Mono.Data.Sqlite.SqliteDataReader)
            ReDim names(reader.FieldCount - 1)
            ReDim types(reader.FieldCount - 1)
            For i As Integer = 0 To names.Length - 1
                names(i) = reader.GetName(i)
                ' Jet's Long is 32 bits.
                types(i) = reader.GetFieldType(i)
                If types(i) Is GetType(Long) Then types(i) = GetType(Integer)
            Next
            While reader.Read()
                Dim values(names.Length - 1) As Object
                reader.GetValues(values)
                For i As Integer = 0 To values.Length - 1
                    If TypeOf values(i) Is Long Then values(i) = CInt(values(i))
                Next
                rows.Add(values)
            End While
        End Sub

        Public Function Read() As Boolean
            row += 1
            Return row < rows.Count
        End Function

        Public Sub Close()
            ' Close only sets the flag, so Read and Item go on working afterwards; on a closed
            ' reader, System.Data.OleDb's Read and Item throw InvalidOperationException.
            closed = True
        End Sub

        Public ReadOnly Property IsClosed() As Boolean
            Get
                Return closed
            End Get
        End Property

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount() As Integer
            Get
                Return names.Length
            End Get
        End Property

        Public Function GetName(ByVal i As Integer) As String
            Return names(i)
        End Function

        Public Function GetFieldType(ByVal i As Integer) As Type
            Return types(i)
        End Function

        ''' <summary>Column names match in any case, as in Jet.</summary>
        Public Function GetOrdinal(ByVal name As String) As Integer
            For i As Integer = 0 To names.Length - 1
                If String.Compare(names(i), name, True) = 0 Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return TypeOf rows(row)(i) Is DBNull
        End Function

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return rows(row)(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return rows(row)(GetOrdinal(name))
            End Get
        End Property
    End Class
End Namespace
