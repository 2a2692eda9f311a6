' Appends a plain-text record of an exception to a fixed log file. Each LogError call opens the
' file, writes a timestamp header, an optional location, the message and stack trace, any chain of
' inner exceptions indented by depth, and then the full ToString text, before it flushes and
' closes the file. The errorFile field carries the open stream from LogError into
' LogInnerException, so LogInnerException only works while a LogError call is under way. Both
' constructors log at once, so creating an instance already writes one entry.
Imports System.Text
Imports System.IO
Public Class ErrorLog

    ''' <summary>
    ''' Holds only the stream of the LogError call in progress. Each call replaces it with a fresh
    ''' stream and closes that stream at the end.
    ''' </summary>
    Dim errorFile As FileStream

    Public Sub New(ByVal ex As Exception)
        LogError(ex)
    End Sub

    Public Sub New(ByVal ex As Exception, ByVal location As String)
        LogError(ex, location)
    End Sub

    Public Sub LogError(ByVal ex As Exception)
        ' The True flag only affects GetPreamble, which is never called, so GetBytes writes no
        ' byte order mark.
        Dim encoding As New UTF8Encoding(True)
        Dim byteList As New List(Of Byte)
        errorFile = GetErrorFile()
        byteList.AddRange(encoding.GetBytes("*********Error occurred on: " + DateTime.Now.ToString + "*********" + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        byteList.AddRange(encoding.GetBytes("Message: " + ex.Message + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        byteList.AddRange(encoding.GetBytes("Stack Trace: " + ex.StackTrace.ToString + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        ' Inner exceptions are written before the Full Error block, so they appear between the
        ' outer stack trace and the full text.
        If ex.InnerException IsNot Nothing Then
            LogInnerException(ex.InnerException, 1)
        End If
        ' Exception.ToString already includes the inner chain. The run of six newlines separates
        ' this entry from the next one.
        byteList.AddRange(encoding.GetBytes("Full Error: " + ex.ToString + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        errorFile.Flush()
        errorFile.Close()
    End Sub

    Public Sub LogError(ByVal ex As Exception, ByVal location As String)
        Dim encoding As New UTF8Encoding(True)
        Dim byteList As New List(Of Byte)
        errorFile = GetErrorFile()
        byteList.AddRange(encoding.GetBytes("*********Error occurred on: " + DateTime.Now.ToString + "*********" + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        byteList.AddRange(encoding.GetBytes("Happened in: " + location + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        byteList.AddRange(encoding.GetBytes("Message: " + ex.Message + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        byteList.AddRange(encoding.GetBytes("Stack Trace: " + ex.StackTrace.ToString + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        If ex.InnerException IsNot Nothing Then
            LogInnerException(ex.InnerException, 1)
        End If
        byteList.AddRange(encoding.GetBytes("Full Error: " + ex.ToString + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine + ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        errorFile.Flush()
        errorFile.Close()
    End Sub

    ''' <summary>
    ''' Append mode positions writes at the end of an existing file, and File.Create makes the file
    ''' when it is missing. The caller must close the returned stream.
    ''' </summary>
    Private Function GetErrorFile() As FileStream
        If File.Exists("C:\SALT\Illustration\Data\ErrorLog.txt") Then
            Return File.Open("C:\SALT\Illustration\Data\ErrorLog.txt", FileMode.Append)
        Else
            Return File.Create("C:\SALT\Illustration\Data\ErrorLog.txt")
        End If
    End Function

    ''' <summary>
    ''' Returns tabCount tab characters. For example, 2 gives two tabs, and 0 or less gives an empty
    ''' string.
    ''' </summary>
    Private Function GetTabString(ByVal tabCount As Integer)
        Dim tabs As New StringBuilder
        For i = 0 To tabCount - 1
            tabs.Append(vbTab)
        Next
        Return tabs.ToString
    End Function

    ''' <summary>
    ''' Recursion follows InnerException until it is Nothing and adds one tab per level. For an
    ''' exception with inner A, which has inner B, A is written with one tab and B with two. Only
    ''' the message and stack trace are written for each level.
    ''' </summary>
    Private Sub LogInnerException(ByVal ex As Exception, ByVal tabCount As Integer)
        Dim encoding As New UTF8Encoding(True)
        Dim byteList As New List(Of Byte)
        byteList.AddRange(encoding.GetBytes(GetTabString(tabCount) & "Message: " & ex.Message & ControlChars.NewLine & ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        byteList.AddRange(encoding.GetBytes(GetTabString(tabCount) & "Stack Trace: " & ex.StackTrace.ToString & ControlChars.NewLine & ControlChars.NewLine))
        errorFile.Write(byteList.ToArray, 0, byteList.Count)
        byteList.Clear()
        If ex.InnerException IsNot Nothing Then
            LogInnerException(ex.InnerException, tabCount + 1)
        End If
    End Sub

End Class
