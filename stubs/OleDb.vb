' Stand-in for the Jet OLE DB provider, run on Microsoft.Data.Sqlite.
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub Open()
            Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Dim path As String = builder("Data Source")
            ' Keeps only the file name, opened in the working directory; real OleDb opens the full
            ' path via its provider.
            Sqlite = New SqliteConnection("Data Source=" & Mid(path, InStrRev(path, "\") + 1) & ";Mode=ReadWrite")
            Sqlite.Open()
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits SqliteCommand

        Public Sub New(sql As String, connection As OleDbConnection)
            MyBase.New(sql, connection.Sqlite)
        End Sub

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader With {.Reader = MyBase.ExecuteReader()}
        End Function
    End Class

    Public Class OleDbDataReader
        Friend Reader As SqliteDataReader

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Reader(name)
            End Get
        End Property
    End Class
End Namespace
