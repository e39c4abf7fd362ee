' Stand-in for the maker's TSSFL.Db.SQLiteService: one SQLite file at a time, through Mono.Data.Sqlite.
Imports System.Data
Imports Mono.Data.Sqlite

Namespace TSSFL.Db

    Public Class SQLiteService
        Private conn As SqliteConnection

        ''' <summary>
        ''' The database file that Connect opens.
        ''' </summary>
        Public Property DbFile As String

        Public Sub Connect()
            conn = New SqliteConnection("Data Source=" & DbFile & ";FailIfMissing=True")
            conn.Open()
        End Sub

        ''' <summary>
        ''' Runs a statement that changes the database and returns the rows it touched.
        ''' </summary>
        Public Function Modify(sql As String) As Integer
            Using cmd As New SqliteCommand(sql, conn)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Runs a query; each ? in sql takes the next of values.
        ''' </summary>
        Public Function Query(sql As String, ParamArray values() As Object) As DataTable
            Using cmd As New SqliteCommand(sql, conn)
                For Each v In values
                    cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                Next
                Dim dt As New DataTable
                Using r = cmd.ExecuteReader()
                    dt.Load(r)
                End Using
                Return dt
            End Using
        End Function

        Public Sub Disconnect()
            If conn IsNot Nothing Then conn.Close() : conn.Dispose() : conn = Nothing
        End Sub
    End Class

End Namespace
