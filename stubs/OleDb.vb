' Stand-in for the Access OLE DB provider: hands on to Mono.Data.Sqlite (Data Source is an SQLite file).
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend Sqlite As New SqliteConnection
        Property ConnectionString As String

        Sub Open()
            Sqlite.ConnectionString = ConnectionString
            Sqlite.Open()
        End Sub

        Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private Sqlite As New SqliteCommand
        ''' <summary>
        ''' Unlike the real OleDbCommand, which exposes an OleDbParameterCollection, this stub hands
        ''' out the SQLite command's own parameter collection.
        ''' </summary>
        ReadOnly Property Parameters As SqliteParameterCollection = Sqlite.Parameters

        Sub New(sql As String, connection As OleDbConnection)
            Sqlite.CommandText = sql
            Sqlite.Connection = connection.Sqlite
        End Sub

        Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader With {.Sqlite = Sqlite.ExecuteReader()}
        End Function
    End Class

    Public Class OleDbDataReader
        Friend Sqlite As SqliteDataReader

        Function Read() As Boolean
            Return Sqlite.Read()
        End Function

        Default ReadOnly Property Item(index As Integer) As Object
            Get
                Return Sqlite(index)
            End Get
        End Property

        Sub Close()
            Sqlite.Close()
        End Sub
    End Class
End Namespace
