' Stand-in for ADO (the ADODB COM library, which Linux lacks): the Connection and Recordset members
' that dbUpgrade calls. Compiled into dbUpgrade beside stubs/OleDb, on whose connection it runs, so
' it opens the same SQLite file the same way. A Recordset holds its rows from Open on; Update
' writes the fields that were set back to the row, found by its rowid.
Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Class Connection
        Public Property ConnectionString() As String
        Friend Db As Global.System.Data.OleDb.OleDbConnection

        ''' <summary>
        ''' Takes no arguments, unlike ADO's Connection.Open, whose optional connection string, user
        ''' ID, password and options arguments cannot be passed to this stub.
        ''' </summary>
        Public Sub Open()
            Db = New Global.System.Data.OleDb.OleDbConnection(ConnectionString)
            Db.Open()
        End Sub

        Public Sub Close()
            Db.Close()
        End Sub
    End Class

    Public Class Field
        Private ReadOnly row() As Object
        Private ReadOnly changed() As Boolean
        Private ReadOnly index As Integer

        Friend Sub New(ByVal row() As Object, ByVal changed() As Boolean, ByVal index As Integer)
            Me.row = row
            Me.changed = changed
            Me.index = index
        End Sub

        Public Property Value() As Object
            Get
                Return row(index)
            End Get
            Set(ByVal value As Object)
                row(index) = value
                changed(index) = True
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly row() As Object
        Private ReadOnly changed() As Boolean

        Friend Sub New(ByVal row() As Object, ByVal changed() As Boolean)
            Me.row = row
            Me.changed = changed
        End Sub

        ''' <summary>A field by its position in the query (the row's rowid is held before them).</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                ' Only a position is accepted here, because the index goes through CInt; ADO's
                ' Fields.Item also takes a field name.
                Return New Field(row, changed, CInt(index) + 1)
            End Get
        End Property
    End Class

    Public Class Recordset
        Public Property CursorType() As CursorTypeEnum
        Public Property LockType() As LockTypeEnum
        Private db As Global.System.Data.OleDb.OleDbConnection
        Private table As String
        Private ReadOnly names As New Generic.List(Of String)
        Private ReadOnly rows As New Generic.List(Of Object())
        Private ReadOnly changes As New Generic.List(Of Boolean())
        Private position As Integer

        ''' <summary>Runs a one-table SELECT on the connection.</summary>
        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object)
            db = CType(ActiveConnection, Connection).Db
            Dim sql As String = CStr(Source)
            table = Text.RegularExpressions.Regex.Match(sql, "\bFROM\s+(\w+)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
            Dim command As New Global.System.Data.OleDb.OleDbCommand(Text.RegularExpressions.Regex.Replace(sql, "^\s*SELECT\s", "SELECT rowid, ", Text.RegularExpressions.RegexOptions.IgnoreCase), db)
            Dim reader As Global.System.Data.OleDb.OleDbDataReader = command.ExecuteReader(Global.System.Data.CommandBehavior.Default)
            For i As Integer = 0 To reader.FieldCount - 1
                names.Add(reader.GetName(i))
            Next
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                For i As Integer = 0 To values.Length - 1
                    values(i) = reader(i)
                Next
                rows.Add(values)
                changes.Add(New Boolean(values.Length - 1) {})
            End While
            reader.Close()
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return position >= rows.Count
            End Get
        End Property

        ''' <summary>As in ADO, an empty recordset has no first record.</summary>
        Public Sub MoveFirst()
            If rows.Count = 0 Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            position = 0
        End Sub

        Public Sub MoveNext()
            ' Unlike ADO, which raises an error when MoveNext is called while EOF is already True,
            ' this stub just moves further past the end.
            position += 1
        End Sub

        Public ReadOnly Property Fields() As Fields
            Get
                Return New Fields(rows(position), changes(position))
            End Get
        End Property

        ''' <summary>
        ''' CursorType and LockType are never read, so Update writes even under adLockReadOnly,
        ''' which ADO refuses.
        ''' </summary>
        Public Sub Update()
            For i As Integer = 1 To names.Count - 1
                If changes(position)(i) Then
                    Dim command As New Global.System.Data.OleDb.OleDbCommand("UPDATE " & table & " SET [" & names(i) & "] = ? WHERE rowid = ?", db)
                    command.Parameters.AddWithValue("?", rows(position)(i))
                    command.Parameters.AddWithValue("?", rows(position)(0))
                    command.ExecuteNonQuery()
                    changes(position)(i) = False
                End If
            Next
        End Sub

        Public Sub Close()
            rows.Clear()
        End Sub
    End Class
End Namespace
