' Stand-in for the Oracle client (System.Data.OracleClient): no Oracle server can be had here, so
' each call is handed on to Mono.Data.Sqlite and the database is an SQLite file.
Imports Mono.Data.Sqlite

Namespace System.Data.OracleClient

    Public Class OracleConnection
        Friend ReadOnly mcnnSqlite As New SqliteConnection

        Public Property ConnectionString As String
            Get
                Return mcnnSqlite.ConnectionString
            End Get
            Set(value As String)
                mcnnSqlite.ConnectionString = value
            End Set
        End Property

        Public Sub Open()
            mcnnSqlite.Open()
        End Sub
    End Class

    Public Class OracleCommand
        Private ReadOnly mcmdSqlite As SqliteCommand
        Public ReadOnly Parameters As OracleParameterCollection

        Public Sub New(strSql As String, cnn As OracleConnection)
            mcmdSqlite = New SqliteCommand(strSql, cnn.mcnnSqlite)
            Parameters = New OracleParameterCollection(mcmdSqlite)
        End Sub

        Public Function ExecuteReader() As Common.DbDataReader
            Return mcmdSqlite.ExecuteReader()
        End Function

        Public Function ExecuteScalar() As Object
            Return mcmdSqlite.ExecuteScalar()
        End Function
    End Class

    Public Class OracleParameterCollection
        Private ReadOnly mcmdSqlite As SqliteCommand

        Friend Sub New(cmd As SqliteCommand)
            mcmdSqlite = cmd
        End Sub

        ' Oracle names a parameter without the colon that the SQL puts before it.
        Public Sub AddWithValue(strName As String, objValue As Object)
            mcmdSqlite.Parameters.AddWithValue(":" & strName, objValue)
        End Sub
    End Class

End Namespace
