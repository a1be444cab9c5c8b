' Stands in for System.Data.OleDb.OleDbCommand, OleDbParameter and OleDbParameterCollection (Jet
' 4.0 provider): the command text runs on the connection's SQLite database, its ? markers bound by
' position to the parameters in the order they were added (their names are not used).
Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Connection.ExecuteNonQuery(Me)
        End Function
    End Class

    Public Class OleDbParameter
        Friend ParameterName As String
        Friend Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter() With {.ParameterName = parameterName, .Value = value}
            Items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

End Namespace
