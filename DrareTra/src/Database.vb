' Runs SQL text against Jet OLE DB connections to Access database files and writes any failure to
' the error log. Callers pick a target with DBType, and GetConnection maps it to one of three
' connection objects that the instance keeps and reuses. GetDataTable and ExecuteSQL each close a
' connection they opened, log any exception and then rethrow it. OpenConnection and
' CloseConnection let a caller keep one connection open across several ExecuteSQL calls.
' GetDataTable always opens the connection itself, so the connection must be closed when it is
' called.
Imports System.Data.OleDb
Imports System.Data
Public Class Database

    Dim mainConnection As OleDbConnection
    Dim outputConnection As OleDbConnection
    Dim previousConnection As OleDbConnection
    ''' <summary>
    ''' Created on the first error, because the ErrorLog constructor writes that error at once.
    ''' Later errors reuse the same instance.
    ''' </summary>
    Dim log As ErrorLog

    ''' <summary>
    ''' The alias members take the values of the first three members. For example, Aspdb equals
    ''' Output, so GetConnection returns outputConnection for it.
    ''' </summary>
    Public Enum DBType
        Main
        Output
        PreviousMain
        CaseDB = Main
        Access = Main
        Client = Main
        DBUI = Main
        Aspdb = Output
        DBRPTLU = Output
        OldCaseDB = PreviousMain
    End Enum

    ''' <summary>
    ''' This only builds the connection objects and does not open them. A failure here is logged and
    ''' not thrown.
    ''' </summary>
    Public Sub New()
        Try
            mainConnection = New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\SALT\Illustration\Data\01Gen01.mdb;JET OLEDB:Database Password=YOUR_DB_PASSWORD")
            outputConnection = New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\SALT\Illustration\Data\01Out01.mdb;JET OLEDB:Database Password=YOUR_DB_PASSWORD")
        Catch ex As Exception
            If log Is Nothing Then
                log = New ErrorLog(ex)
            Else
                log.LogError(ex)
            End If
        End Try
    End Sub

    'Retrieve a database table or very specific part of tables to show the user
    Public Function GetDataTable(ByVal query As String, ByVal targetDB As DBType) As DataTable
        ' Fill adds the result columns and rows to this empty table.
        Dim table As New DataTable()
        Dim connection As OleDbConnection = GetConnection(targetDB)

        Dim mainCommand As OleDbCommand = connection.CreateCommand()
        mainCommand.CommandType = CommandType.Text
        mainCommand.CommandText = query
        Dim dataAdapter As New OleDbDataAdapter(mainCommand)

        Try
            connection.Open()
            dataAdapter.Fill(table)
            connection.Close()
        Catch ex As Exception
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
            If log Is Nothing Then
                log = New ErrorLog(ex)
            Else
                log.LogError(ex)
            End If
            ' Rethrows after logging so the caller still sees the failure.
            Throw ex
        End Try
        Return table
    End Function

    'Execute a non-query SQL statement (insert, update, delete) and return the number of rows affected
    Public Function ExecuteSQL(ByVal query As String, ByVal targetDB As DBType) As Integer
        Dim rowsAffected As Integer
        Dim connection As OleDbConnection = GetConnection(targetDB)

        Dim mainCommand As OleDbCommand = connection.CreateCommand()
        mainCommand.CommandType = CommandType.Text
        mainCommand.CommandText = query

        Try
            ' closeConn records whether this call owns the open, so a connection opened earlier
            ' through OpenConnection stays open afterwards. For example, after
            ' OpenConnection(Output), two ExecuteSQL calls with Aspdb share one open connection
            ' until CloseConnection(Output).
            Dim closeConn As Boolean
            If connection.State <> ConnectionState.Open Then
                connection.Open()
                closeConn = True
            Else
                closeConn = False
            End If

            rowsAffected = mainCommand.ExecuteNonQuery()

            If closeConn = True Then connection.Close()
        Catch ex As Exception
            ' On failure the connection is closed even if the caller opened it.
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
            If log Is Nothing Then
                log = New ErrorLog(ex)
            Else
                log.LogError(ex)
            End If
            Throw ex
        End Try
        Return rowsAffected
    End Function

    ''' <summary>
    ''' Main and Output return the objects built in the constructor. PreviousMain builds its
    ''' connection on first use and then caches it, so repeated calls for one target return the same
    ''' object.
    ''' </summary>
    Private Function GetConnection(ByVal targetDB As DBType) As OleDbConnection
        Dim targetConnection As New OleDbConnection()
        Select Case targetDB
            Case DBType.Main
                targetConnection = mainConnection
            Case DBType.Output
                targetConnection = outputConnection
            Case DBType.PreviousMain
                If previousConnection Is Nothing Then
                    previousConnection = New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Program Files\SALT\Illustration\Data\01Gen01.mdb;JET OLEDB:Database Password=YOUR_DB_PASSWORD")
                End If
                targetConnection = previousConnection
        End Select
        Return targetConnection
    End Function

    ''' <summary>
    ''' Errors are logged and swallowed, so a failed open shows up later when a command runs.
    ''' </summary>
    Public Sub OpenConnection(ByVal targetDB As DBType)
        Try
            Dim targetConnection As OleDbConnection = GetConnection(targetDB)
            targetConnection.Open()
        Catch ex As Exception
            If log Is Nothing Then
                log = New ErrorLog(ex)
            Else
                log.LogError(ex)
            End If
        End Try
    End Sub

    Public Sub CloseConnection(ByVal targetDB As DBType)
        Try
            Dim targetConnection As OleDbConnection = GetConnection(targetDB)
            targetConnection.Close()
        Catch ex As Exception
            If log Is Nothing Then
                log = New ErrorLog(ex)
            Else
                log.LogError(ex)
            End If
        End Try
    End Sub

End Class
