''' <summary>
''' Gives each test its own working folder holding a fresh copy of the built data folders
''' (run/C:...), and makes it the current directory, as the program runs from its own folder.
''' </summary>
Public Class TestData
    Implements IDisposable

    Public ReadOnly Folder As String
    Private ReadOnly previous As String = Environment.CurrentDirectory

    Public Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "illus-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim cp = Process.Start(New ProcessStartInfo("cp", "-a " & Quote(RunFolder() & "/.") & " " & Quote(Folder)) With {.UseShellExecute = False})
        cp.WaitForExit()
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>The run/ folder the build made, found above the test assembly.</summary>
    Public Shared Function RunFolder() As String
        Dim dir As String = Path.GetDirectoryName(GetType(TestData).Assembly.Location)
        Do Until Directory.Exists(Path.Combine(dir, "run"))
            dir = Path.GetDirectoryName(dir)
        Loop
        Return Path.Combine(dir, "run")
    End Function

    ''' <summary>Rows of the output database, which an illustration run writes.</summary>
    Public Shared Function Output(sql As String) As DataTable
        Return New DrareTra.Database().GetDataTable(sql, DrareTra.Database.DBType.Output)
    End Function

    Private Shared Function Quote(s As String) As String
        Return "'" & s & "'"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = previous
        Directory.Delete(Folder, True)
    End Sub
End Class
