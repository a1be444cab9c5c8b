' Stands in for System.Data.OleDb.OleDbDataAdapter and OleDbCommandBuilder (Jet 4.0 provider):
' Fill appends the rows of the select to a table; Update writes a table's added, changed and deleted
' rows with the INSERT/UPDATE/DELETE the newest builder derives from the select at that moment.
Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public ReadOnly Property TableMappings As New Common.DataTableMappingCollection
        Friend Builder As OleDbCommandBuilder

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.New(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Function Fill(dataTable As DataTable) As Integer
            Dim conn As OleDbConnection = SelectCommand.Connection
            Return conn.Use(Function()
                                Using cmd As Mono.Data.Sqlite.SqliteCommand = conn.ToSqlite(SelectCommand),
                                      adapter As New Mono.Data.Sqlite.SqliteDataAdapter(cmd)
                                    Return adapter.Fill(dataTable)
                                End Using
                            End Function)
        End Function

        Public Function Update(dataTable As DataTable) As Integer
            If dataTable.GetChanges() Is Nothing Then Return 0
            If Builder Is Nothing Then Throw New InvalidOperationException("Update requires a valid InsertCommand, UpdateCommand or DeleteCommand when passed DataRow collection with changed rows.")
            Return SelectCommand.Connection.Use(Function() Builder.Write(dataTable))
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Dim mapping As Common.DataTableMapping = Common.DataTableMappingCollection.GetTableMappingBySchemaAction(TableMappings, srcTable, srcTable, MissingMappingAction.Passthrough)
            Return Update(dataSet.Tables(mapping.DataSetTable))
        End Function
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly Adapter As OleDbDataAdapter

        Public Sub New(adapter As OleDbDataAdapter)
            Me.Adapter = adapter
            adapter.Builder = Me
        End Sub

        ' The base table is the one the select reads from; rows are found by its primary key alone.
        Friend Function Write(table As DataTable) As Integer
            Dim conn As Mono.Data.Sqlite.SqliteConnection = Adapter.SelectCommand.Connection.Sqlite
            Dim baseTable As String = Text.RegularExpressions.Regex.Match(Adapter.SelectCommand.CommandText, "\bfrom\s+\[?([\w.$~-]+)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
            Dim tableColumns As New Collections.Generic.List(Of String), keys As New Collections.Generic.List(Of String)
            Using info As New Mono.Data.Sqlite.SqliteCommand("PRAGMA table_info([" & baseTable & "])", conn), r As Mono.Data.Sqlite.SqliteDataReader = info.ExecuteReader()
                While r.Read()
                    tableColumns.Add(r.GetString(1))
                    If r.GetInt32(5) > 0 Then keys.Add(r.GetString(1))
                End While
            End Using
            Dim columns As String() = table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).Where(Function(n) tableColumns.Contains(n, StringComparer.OrdinalIgnoreCase)).ToArray()
            Dim count As Integer = 0
            For Each row As DataRow In table.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
                Using cmd As New Mono.Data.Sqlite.SqliteCommand(conn)
                    If row.RowState = DataRowState.Added Then
                        cmd.CommandText = "INSERT INTO [" & baseTable & "] ([" & String.Join("], [", columns) & "]) VALUES (" & String.Join(", ", columns.Select(Function(c) "?")) & ")"
                        For Each c As String In columns
                            cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = row(c)})
                        Next
                    Else
                        If keys.Count = 0 Then Throw New InvalidOperationException("Dynamic SQL generation is not supported against a SelectCommand that does not return any key column information.")
                        If row.RowState = DataRowState.Modified Then
                            cmd.CommandText = "UPDATE [" & baseTable & "] SET " & String.Join(", ", columns.Select(Function(c) "[" & c & "] = ?"))
                            For Each c As String In columns
                                cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = row(c)})
                            Next
                        Else
                            cmd.CommandText = "DELETE FROM [" & baseTable & "]"
                        End If
                        ' The WHERE compares only the key columns' original values, so a row that
                        ' was changed in the database since Fill is still updated or deleted here.
                        ' The framework's builder by default also compares the original value of
                        ' each other searchable column, and then throws DBConcurrencyException for
                        ' such a row.
                        cmd.CommandText &= " WHERE " & String.Join(" AND ", keys.Select(Function(k) "[" & k & "] = ?"))
                        For Each k As String In keys
                            cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = row(k, DataRowVersion.Original)})
                        Next
                    End If
                    If cmd.ExecuteNonQuery() = 0 Then Throw New DBConcurrencyException("Concurrency violation: the command affected 0 of the expected 1 records.")
                End Using
                row.AcceptChanges()
                count += 1
            Next
            Return count
        End Function
    End Class

End Namespace
