' Stand-in for the Jet OLE DB provider (Mono's System.Data.OleDb throws "OleDb is not
' implemented" and there is no Jet here). It keeps the OleDb class names the pages use and hands
' their SQL to SQLite through Mono.Data.Sqlite: parameters bind by position as in OLE DB, "@name"
' placeholders become "?", and "DELETE * FROM" becomes "DELETE FROM". The Data Source is a SQLite
' file; a relative path is taken from the application's folder. Only the members the pages call.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim file As String = Text.RegularExpressions.Regex.Match(connectionString, "Data Source\s*=\s*([^;]+)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            If Not IO.Path.IsPathRooted(file) Then file = IO.Path.Combine(Web.HttpRuntime.AppDomainAppPath, file)
            Sqlite = New SqliteConnection("Data Source=" & file & ";Version=3")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal parameter As OleDbParameter) As OleDbParameter
            Items.Add(parameter)
            Return parameter
        End Function

        Public Function Add(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
    End Class

    Public Class OleDbCommand
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection
        Private ReadOnly CommandText As String

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = Text.RegularExpressions.Regex.Replace(CommandText, "@\w+", "?")
            sql = Text.RegularExpressions.Regex.Replace(sql, "DELETE\s+\*\s+FROM", "DELETE FROM", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim command As New SqliteCommand(sql, Connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters.Items
                command.Parameters.Add(New SqliteParameter With {.Value = parameter.Value})
            Next
            Return command
        End Function

        ' Each SQLite command is disposed once it has run: its prepared statements would otherwise
        ' keep the file open after the connection is closed, until the garbage collector runs.
        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ' The rows are read at once, so no statement stays open on the file.
        Public Function ExecuteReader() As OleDbDataReader
            Dim table As New DataTable
            Using command As SqliteCommand = ToSqlite(), reader As SqliteDataReader = command.ExecuteReader()
                table.Load(reader)
            End Using
            Return New OleDbDataReader(table)
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Table As DataTable
        Private Row As Integer = -1

        Friend Sub New(ByVal table As DataTable)
            Me.Table = table
        End Sub

        Public Function Read() As Boolean
            Row += 1
            Return Row < Table.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Table.Rows(Row)(name)
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.New(New OleDbCommand(sql, connection))
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Using command As SqliteCommand = SelectCommand.ToSqlite()
                Return New SqliteDataAdapter(command).Fill(dataSet)
            End Using
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal tableName As String) As Integer
            Using command As SqliteCommand = SelectCommand.ToSqlite()
                Return New SqliteDataAdapter(command).Fill(dataSet, tableName)
            End Using
        End Function
    End Class

End Namespace
