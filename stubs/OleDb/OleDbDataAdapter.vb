' Stands in for System.Data.OleDb.OleDbDataAdapter (Microsoft Jet 4.0 through OleDb), which Mono does
' not implement: fills a table from the command's statement, run on SQLite.
Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Private ReadOnly command As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            command = selectCommand
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using statement As SqliteCommand = command.ToSqlite(), adapter As New SqliteDataAdapter(statement)
                Return adapter.Fill(dataTable)
            End Using
        End Function
    End Class

End Namespace
