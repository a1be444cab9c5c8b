' Shared helpers for working with an OLE DB database: loading a query into a named DataTable,
' writing a DataTable's changes back, testing a connection string, and upgrading the schema step
' by step. OpenTable, UpdateTable and CheckConnection show errors in a message box titled
' g_pluginName instead of throwing. UpdateDatabase reads the highest version recorded in
' tblVersion and applies every later step in order. Each step records its own version number, so a
' database that is already current runs no steps.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

#End Region

Public Class clsDBFunctions
    Public Shared Function OpenTable(ByVal tableName As String, ByVal query As String, ByVal connectionString As String) As DataTable

        '**** Purpose of procedure code *********************************************
        'RETRIEVES DATA FROM DATABASE
        '----------------------------------------------------------------------------

        Try


            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(query, connectionString)
            Dim dataTable As DataTable = New DataTable(tableName)

            ' Because the adapter was built from a connection string, Fill opens and closes its
            ' own connection.
            adapter.Fill(dataTable)
            Return dataTable
        Catch ex As Exception

            ' After the message, the function reaches its end without a Return, so the caller
            ' receives Nothing and must check for it.
            MsgBox("Error in OpenTable()" & vbCr & "Message = " & ex.Message, vbCritical + vbOKOnly, g_pluginName)
        End Try

    End Function

    Public Shared Sub UpdateTable(ByVal dataTable As DataTable, ByVal query As String, ByVal connectionString As String)
        '**** Purpose of procedure code *********************************************
        'WRITES CHANGES OF A DATA TABLE BACK TO THE DATABASE
        '----------------------------------------------------------------------------

        Try


            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(query, connectionString)
            ' The command builder attaches to the adapter and generates insert, update and delete
            ' commands from the select query. That query must therefore select a single table and
            ' include its key column.
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

            ' Each row is written according to its RowState, and unchanged rows are skipped.
            adapter.Update(dataTable)

        Catch ex As Exception

            MsgBox("Error in UpdateTable()" & vbCr & "Message = " & ex.Message, vbCritical + vbOKOnly, g_pluginName)
        End Try

    End Sub


    ''' <summary>
    ''' Returns True only when the connection actually opens, so a connection string that is well
    ''' formed but points to an unreachable source still fails.
    ''' </summary>
    Public Shared Function CheckConnection(ByVal ConnString As String) As Boolean
        Dim TestConnection As OleDbConnection
        TestConnection = New OleDbConnection

        Try
            TestConnection.ConnectionString = ConnString
            TestConnection.Open()
            TestConnection.Close()
            Return True

        Catch ex As Exception

            MsgBox("Invalid Connection" & vbCr & ex.Message, MsgBoxStyle.Critical, g_pluginName)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Unlike the other helpers, errors from the ALTER and INSERT commands are not caught here and
    ''' go to the caller.
    ''' </summary>
    Public Shared Sub UpdateDatabase()
        Dim vconn As New OleDbConnection(g_connString)
        vconn.Open()

        Dim dTable As New Data.DataTable
        Dim daTable As OleDbDataAdapter = New OleDbDataAdapter("Select Version " &
                                                                "from tblVersion order by Version Desc", vconn)


        ' Any failure reading tblVersion, such as the table not existing or having no rows, leaves
        ' this at 0. Every step then runs, starting with creating that table if it is missing.
        Dim OpenVers As Integer = 0
        ' This is set True as soon as Fill succeeds, even when the table has no rows. An empty
        ' tblVersion then gives OpenVers 0 but skips the create table command.
        Dim haveVersionTable As Boolean = False
        Try
            daTable.Fill(dTable)
            haveVersionTable = True
            ' The query sorts by Version in descending order, so row 0 holds the highest version.
            ' With rows 1 and 2 present, OpenVers is 2 and only step 3 runs.
            OpenVers = CInt(dTable.Rows(0).Item("Version"))
        Catch ex As Exception

        End Try

        ' Step 1 changes MaxHeightFt and MaxLengthFt to Single.
        If OpenVers < 1 Then
            Dim cmd As New OleDbCommand("", vconn)
            cmd.CommandText = "create table tblVersion(Version Integer, Primary Key(Version))"
            If Not haveVersionTable Then cmd.ExecuteNonQuery()

            cmd.CommandText = "alter table MSEWallGeneral alter MaxHeightFt Single"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "alter table MSEWallGeneral alter MaxLengthFt Single"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "insert into tblVersion(Version) values(1)"
            cmd.ExecuteNonQuery()
            ' The connection is closed and reopened between steps, so the next step's ALTER
            ' commands run on a fresh connection after this step's schema changes.
            vconn.Close()

            vconn.Open()

        End If

        ' Step 2 adds NumberOfCoupons and sets it to 0 in existing rows, so they do not hold
        ' nulls.
        If OpenVers < 2 Then
            Dim cmd As New OleDbCommand("", vconn)
            cmd.CommandText = "alter table MSEWallGeneral add Column NumberOfCoupons Integer"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "update MSEWallGeneral set NumberOfCoupons = 0"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "insert into tblVersion(Version) values(2)"
            cmd.ExecuteNonQuery()
            vconn.Close()

            vconn.Open()

        End If

        ' Step 3 turns NumberOfCoupons, MaxHeightFt and MaxLengthFt into text columns of up to 30
        ' characters.
        If OpenVers < 3 Then
            Dim cmd As New OleDbCommand("", vconn)
            cmd.CommandText = "alter table MSEWallGeneral alter column NumberOfCoupons varchar(30)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "alter table MSEWallGeneral alter column MaxHeightFt varchar(30)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "alter table MSEWallGeneral alter column MaxLengthFt varchar(30)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "insert into tblVersion(Version) values(3)"
            cmd.ExecuteNonQuery()
            vconn.Close()

            vconn.Open()

        End If

        'and make sure to close your connection when done
        vconn.Close()

    End Sub

End Class
