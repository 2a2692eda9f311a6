' Stands in for System.Data.OleDb.OleDbCommand (Microsoft Jet 4.0 through OleDb), which Mono does not
' implement: runs the statement on the connection's SQLite file, after rewriting the Jet SQL that the
' callers send and SQLite reads otherwise.

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Private ReadOnly connection As OleDbConnection

        Friend Sub New(ByVal connection As OleDbConnection)
            Me.connection = connection
        End Sub

        Public Property CommandType As CommandType

        Public Property CommandText As String

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Friend Function ToSqlite() As SqliteCommand
            Return New SqliteCommand(Translate(CommandText), connection.Sqlite) With {.CommandType = CommandType}
        End Function

        ''' <summary>
        ''' Rewrites, outside quoted text: "Delete *.* from t" to "DELETE FROM t"; a #date# literal
        ''' (read as Jet reads it, month first) to a quoted ISO date; "UPDATE t SET t.col =" to
        ''' "SET col ="; the column name Index, a keyword in SQLite, to [Index]. Format, UCase and
        ''' LCase are SQLite functions here (JetFunctions.vb).
        ''' </summary>
        Private Shared Function Translate(ByVal sql As String) As String
            Dim isUpdate As Boolean = Regex.IsMatch(sql, "^\s*UPDATE\b", RegexOptions.IgnoreCase)
            ' The split keeps the quoted parts at the odd positions.
            Dim parts() As String = Regex.Split(sql, "('(?:[^']|'')*')")
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = Regex.Replace(parts(i), "\bDelete\s+\*\.\*\s+from\b", "DELETE FROM", RegexOptions.IgnoreCase)
                parts(i) = Regex.Replace(parts(i), "#([^#]*)#", AddressOf IsoDate)
                If isUpdate Then parts(i) = Regex.Replace(parts(i), "(?<=\bSET\s+|,\s*)\w+\.(?=\w+\s*=)", "", RegexOptions.IgnoreCase)
                parts(i) = Regex.Replace(parts(i), "(?<![\[\w])Index(?![\]\w])", "[Index]", RegexOptions.IgnoreCase)
            Next
            Return String.Concat(parts)
        End Function

        Private Shared Function IsoDate(ByVal literal As Match) As String
            Dim value As Date
            If Not Date.TryParse(literal.Groups(1).Value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, value) Then Return literal.Value
            Return "'" & value.ToString(If(value.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Globalization.CultureInfo.InvariantCulture) & "'"
        End Function
    End Class

End Namespace
