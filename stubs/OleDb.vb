' Stand-in for Jet / Access reached through System.Data.OleDb (OleDbConnection, OleDbCommand,
' OleDbParameter and its collection, OleDbDataAdapter, OleDbDataReader) and for the ADOX catalog
' (COM) whose Create makes an empty database file. Only the members the program calls are here.
' The work is handed on to Mono.Data.Sqlite: the file named by the connection string's Data Source
' holds an SQLite database, and the Jet SQL the program sends is translated to SQLite's:
' [names] stay as they are, "?" parameters bind by position, #...# date literals (read as Jet reads
' them, whatever the machine's culture: month first as m/d/yyyy, or year first as yyyy/m/d or
' yyyy-m-d, with an optional time) and DateTime parameters become 'yyyy-MM-dd HH:mm:ss' text, which is
' how datetime columns are stored (whole seconds, sortable) and read back as DateTime,
' "delete * from" loses its "*", and "select * into [new] from [old]" makes [new] with the column
' types of [old] and copies the rows. Failing SQL raises the SQLite error.

Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        ''' <summary>
        ''' Opens the database file, making an empty one when it is missing.
        ''' </summary>
        Public Sub Open()
            Dim builder As New SqliteConnectionStringBuilder
            builder.DataSource = DataSourcePath(ConnectionString)
            Sqlite = New SqliteConnection(builder.ConnectionString)
            Sqlite.Open()
        End Sub

        ''' <summary>
        ''' The Data Source path read as Windows reads it: "\" and "/" both separate, and a trailing
        ''' dot of a folder name is dropped, so "...\bin./database.mdb" is database.mdb in bin.
        ''' </summary>
        Friend Shared Function DataSourcePath(ByVal connectionString As String) As String
            Dim builder As New Common.DbConnectionStringBuilder
            builder.ConnectionString = connectionString
            Dim parts() As String = CStr(builder("Data Source")).Split("\"c, "/"c)
            For i As Integer = 0 To parts.Length - 1
                If parts(i) <> "." AndAlso parts(i) <> ".." Then parts(i) = parts(i).TrimEnd("."c)
            Next
            Return String.Join("/", parts)
        End Function
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' Parameters bind by position to the "?" markers; a name given to AddWithValue is not used.
    ''' </summary>
    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim parameter As New OleDbParameter
            parameter.Value = value
            Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Private commandText As String
        Private connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            commandText = cmdText
            Me.connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Dim selectInto As Match = Regex.Match(commandText, "^\s*select\s+\*\s+into\s+(\[[^\]]*\])\s+from\s+(\[[^\]]*\])\s*;?\s*$", RegexOptions.IgnoreCase)
            ' The program uses one connection from the serial thread and the UI thread, one statement at a time.
            SyncLock connection
                If selectInto.Success Then Return CopyTable(selectInto.Groups(2).Value, selectInto.Groups(1).Value)
                Using command As SqliteCommand = ToSqlite()
                    Return command.ExecuteNonQuery()
                End Using
            End SyncLock
        End Function

        ''' <summary>
        ''' The rows are read at once, so no SQLite statement stays open behind the reader.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Dim table As New DataTable
            Fill(table)
            Return New OleDbDataReader(table)
        End Function

        Friend Function Fill(ByVal dataTable As DataTable) As Integer
            SyncLock connection
                Using command As SqliteCommand = ToSqlite(), adapter As New SqliteDataAdapter(command)
                    Return adapter.Fill(dataTable)
                End Using
            End SyncLock
        End Function

        ''' <summary>
        ''' Jet's "select * into [new] from [old]": [new] gets the columns and column types of [old]
        ''' (no keys), then the rows. A missing [old] or an existing [new] raises an error.
        ''' </summary>
        Private Function CopyTable(ByVal oldName As String, ByVal newName As String) As Integer
            Dim columns As New List(Of String)
            Using command As New SqliteCommand("PRAGMA table_info(" & oldName & ")", connection.Sqlite), reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    columns.Add("[" & CStr(reader("name")) & "] " & CStr(reader("type")))
                End While
            End Using
            If columns.Count = 0 Then Throw New SqliteException("no such table: " & oldName)
            Using command As New SqliteCommand("CREATE TABLE " & newName & "(" & String.Join(", ", columns) & ")", connection.Sqlite)
                command.ExecuteNonQuery()
            End Using
            Using command As New SqliteCommand("INSERT INTO " & newName & " SELECT * FROM " & oldName, connection.Sqlite)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Private Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(commandText, "^\s*delete\s+\*\s+from\b", "DELETE FROM", RegexOptions.IgnoreCase)
            ' A #...# outside brackets is a date literal; a bracketed name is left as it is.
            sql = Regex.Replace(sql, "\[[^\]]*\]|#([^#]*)#", Function(m As Match) If(m.Groups(1).Success, "'" & DateText(DateTime.ParseExact(m.Groups(1).Value.Trim(), JetDateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None)) & "'", m.Value))
            Dim command As New SqliteCommand(sql, connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters
                Dim value As Object = parameter.Value
                If TypeOf value Is DateTime Then value = DateText(CDate(value))
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Private Shared ReadOnly JetDateFormats() As String = {"M/d/yyyy", "M/d/yyyy H:m:s", "M/d/yyyy h:m:s tt", "yyyy/M/d", "yyyy/M/d H:m:s", "yyyy-M-d", "yyyy-M-d H:m:s"}

        Private Shared Function DateText(ByVal value As DateTime) As String
            Return value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly table As DataTable
        Private row As Integer = -1

        Friend Sub New(ByVal table As DataTable)
            Me.table = table
        End Sub

        Public Function Read() As Boolean
            row += 1
            Return row < table.Rows.Count
        End Function

        ''' <summary>
        ''' No statement stays open behind the reader (its rows were read at once); Close ends the
        ''' reading, so a later Read finds no row.
        ''' </summary>
        Public Sub Close()
            row = table.Rows.Count
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return SelectCommand.Fill(dataTable)
        End Function
    End Class

End Namespace

Namespace Global.ADOX

    Public Class Catalog
        ''' <summary>
        ''' Makes the empty database file the connection string names; an existing file is an error.
        ''' </summary>
        Public Sub Create(ByVal connectString As String)
            Dim path As String = Global.System.Data.OleDb.OleDbConnection.DataSourcePath(connectString)
            If IO.File.Exists(path) Then Throw New IO.IOException("Database already exists: " & path)
            IO.File.Create(path).Close()
        End Sub
    End Class

End Namespace
