' Stands in for System.Data.OleDb.OleDbConnection (Microsoft Jet 4.0 through OleDb), which Mono does
' not implement. Compiled into DrareTra, so Database.vb uses it instead of System.Data's. It opens the
' SQLite file named by the connection string's Data Source instead of the .mdb file; the Jet provider
' and password are not read.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        ' The Jet functions the callers' SQL uses, made known to SQLite before any file is opened.
        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetFormat))
            SqliteFunction.RegisterFunction(GetType(JetUCase))
            SqliteFunction.RegisterFunction(GetType(JetLCase))
        End Sub

        Public Sub New()
            Sqlite = New SqliteConnection()
        End Sub

        ''' <summary>
        ''' The Windows path is read relative to the working folder, with '/' for '\', as
        ''' MONO_IOMAP reads it: C:\SALT\x.mdb is ./C:/SALT/x.mdb. As with Jet, a missing file
        ''' fails on Open.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim settings As New Common.DbConnectionStringBuilder() With {.ConnectionString = connectionString}
            Sqlite = New SqliteConnection("Data Source=" & CStr(settings("Data Source")).Replace("\", "/") & ";FailIfMissing=True")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Me)
        End Function
    End Class

End Namespace
