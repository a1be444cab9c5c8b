' Stands in for System.Data.OleDb.OleDbConnection with the Jet 4.0 provider (Mono's OleDb is not
' implemented). An .mdb here is an SQLite file opened through Mono.Data.Sqlite; with
' "Extended Properties=DBASE IV" the Data Source is a folder whose <name>.dbf files are the tables.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String

        Friend Sqlite As Mono.Data.Sqlite.SqliteConnection
        ' The folder of a dBASE IV connection, Nothing for a database file.
        Private DbaseFolder As String
        Private ReadOnly DbfFields As New Collections.Generic.Dictionary(Of String, NetTopologySuite.IO.Esri.Dbf.Fields.DbfField())(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly DbfEncodings As New Collections.Generic.Dictionary(Of String, Text.Encoding)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            If Sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim cs As New Common.DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Dim source As String = CStr(cs("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim ext As Object = Nothing
            Dim file As New Mono.Data.Sqlite.SqliteConnectionStringBuilder()
            If cs.TryGetValue("Extended Properties", ext) AndAlso CStr(ext).StartsWith("dBASE", StringComparison.OrdinalIgnoreCase) Then
                If Not IO.Directory.Exists(source) Then Throw New IO.DirectoryNotFoundException("'" & source & "' is not a valid path.")
                DbaseFolder = source
                file.DataSource = ":memory:"
            Else
                ' SQLite would create a missing file and accept an empty one; Jet refuses both.
                If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Could not find file '" & source & "'.", source)
                Dim header(15) As Byte
                Using s As IO.FileStream = IO.File.OpenRead(source)
                    s.Read(header, 0, 16)
                End Using
                If Text.Encoding.ASCII.GetString(header) <> "SQLite format 3" & ChrW(0) Then Throw New InvalidOperationException("Unrecognized database format '" & source & "'.")
                file.DataSource = source
            End If
            Sqlite = New Mono.Data.Sqlite.SqliteConnection(file.ToString())
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        ' Runs work on this connection, opening it for the time of the work when it is closed, as
        ' a data adapter does.
        Friend Function Use(Of T)(work As Func(Of T)) As T
            Dim wasClosed As Boolean = Sqlite Is Nothing
            If wasClosed Then Open()
            Try
                Return work()
            Finally
                If wasClosed Then Close()
            End Try
        End Function

        ' The SQLite command for a Jet command: "…" is a string literal in Jet, ? markers are bound
        ' by position, and in dBASE mode each <name>.dbf named is loaded into a table of that name.
        Friend Function ToSqlite(command As OleDbCommand, Optional dbfTables As Collections.Generic.List(Of String) = Nothing) As Mono.Data.Sqlite.SqliteCommand
            If Sqlite Is Nothing Then Throw New InvalidOperationException("The command requires an open and available Connection. The connection's current state is closed.")
            Dim sql As String = Text.RegularExpressions.Regex.Replace(command.CommandText, "'[^']*'|""([^""]*)""",
                Function(m) If(m.Groups(1).Success, "'" & m.Groups(1).Value.Replace("'", "''") & "'", m.Value))
            If DbaseFolder IsNot Nothing Then
                sql = Text.RegularExpressions.Regex.Replace(sql, "[\w$~-]+\.dbf\b",
                    Function(m)
                        LoadDbf(m.Value)
                        If dbfTables IsNot Nothing Then dbfTables.Add(m.Value)
                        Return "[" & m.Value & "]"
                    End Function, Text.RegularExpressions.RegexOptions.IgnoreCase)
            End If
            Dim cmd As New Mono.Data.Sqlite.SqliteCommand(sql, Sqlite)
            For Each p As OleDbParameter In command.Parameters.Items
                cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = If(p.Value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Friend Function ExecuteNonQuery(command As OleDbCommand) As Integer
            Dim dbfTables As New Collections.Generic.List(Of String)
            Using cmd As Mono.Data.Sqlite.SqliteCommand = ToSqlite(command, dbfTables)
                Dim count As Integer = cmd.ExecuteNonQuery()
                ' Rows changed in a .dbf table are written back to the file.
                If count > 0 Then dbfTables.ForEach(AddressOf SaveDbf)
                Return count
            End Using
        End Function

        ' Reads the .dbf file into an SQLite table named like the file, its records in file order.
        Private Sub LoadDbf(name As String)
            Using reader As New NetTopologySuite.IO.Esri.Dbf.DbfReader(IO.Path.Combine(DbaseFolder, name))
                Dim fields As NetTopologySuite.IO.Esri.Dbf.Fields.DbfField() = reader.Fields.ToArray()
                DbfFields(name) = fields
                DbfEncodings(name) = reader.Encoding
                Using tx As Mono.Data.Sqlite.SqliteTransaction = Sqlite.BeginTransaction(),
                      cmd As New Mono.Data.Sqlite.SqliteCommand("DROP TABLE IF EXISTS [" & name & "]", Sqlite, tx)
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "CREATE TABLE [" & name & "] (" & String.Join(", ", fields.Select(Function(f) "[" & f.Name & "] " & SqliteType(f))) & ")"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "INSERT INTO [" & name & "] VALUES (" & String.Join(", ", fields.Select(Function(f) "?")) & ")"
                    For Each f As NetTopologySuite.IO.Esri.Dbf.Fields.DbfField In fields
                        cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter())
                    Next
                    Dim deleted As Boolean
                    While reader.Read(deleted)
                        If deleted Then Continue While
                        For i As Integer = 0 To fields.Length - 1
                            cmd.Parameters(i).Value = If(fields(i).Value, DBNull.Value)
                        Next
                        cmd.ExecuteNonQuery()
                    End While
                    tx.Commit()
                End Using
            End Using
        End Sub

        Private Shared Function SqliteType(field As NetTopologySuite.IO.Esri.Dbf.Fields.DbfField) As String
            Select Case field.FieldType
                Case NetTopologySuite.IO.Esri.Dbf.DbfType.Numeric, NetTopologySuite.IO.Esri.Dbf.DbfType.Float
                    Return If(field.NumericScale = 0, "BIGINT", "DOUBLE")
                Case NetTopologySuite.IO.Esri.Dbf.DbfType.Logical
                    Return "YESNO"
                Case NetTopologySuite.IO.Esri.Dbf.DbfType.Date
                    Return "DATETIME"
                Case Else
                    Return "TEXT"
            End Select
        End Function

        ' Writes the table back over its .dbf file, with the file's own fields and encoding.
        Private Sub SaveDbf(name As String)
            Dim fields As NetTopologySuite.IO.Esri.Dbf.Fields.DbfField() = DbfFields(name)
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("SELECT * FROM [" & name & "] ORDER BY rowid", Sqlite),
                  rows As Mono.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader(),
                  writer As New NetTopologySuite.IO.Esri.Dbf.DbfWriter(IO.Path.Combine(DbaseFolder, name), fields, DbfEncodings(name))
                While rows.Read()
                    For i As Integer = 0 To fields.Length - 1
                        fields(i).Value = If(rows.IsDBNull(i), Nothing, rows.GetValue(i))
                    Next
                    writer.Write()
                End While
            End Using
        End Sub
    End Class

End Namespace
