Imports System.Collections
''' <summary>
''' This stack holds procedure names. The top entry labels each error, so a name must be pushed
''' before HandleError or DisplayError is called, because Peek on an empty stack throws
''' InvalidOperationException.
''' </summary>
Public Class CErrHandler
    Inherits Generic.Stack(Of String)

    Private log As DrareTra.ErrorLog

    Public Sub HandleError(ByVal excep As Exception)
        ' The log is created from the first error. Later errors go through LogError on that same
        ' log.
        If log Is Nothing Then
            log = New DrareTra.ErrorLog(excep, Me.Peek)
         Else
            log.LogError(excep, Me.Peek)
        End If
        MsgBox("The following error has occurred in procedure: " & vbCrLf & Me.Peek & vbCrLf & "  " & excep.Message & vbCrLf & vbCrLf & excep.StackTrace, MsgBoxStyle.Critical, "Northwind Illustration")

    End Sub

    ''' <summary>
    ''' This sub is used when a .Net error is not being generated.  It allows immediate display on the form
    ''' It was expressedly added for the Graded Benefit form so that an error did not send the user to another form
    ''' </summary>
    ''' <param name="location">Form name or procedure name</param>
    ''' <param name="message">Error message to display</param>
    ''' <remarks></remarks>
    Public Sub DisplayError(ByVal location As String, ByVal message As String)
        message = "The following error has occurred in procedure: " & vbCrLf & Me.Peek & vbCrLf & "Error with " & location & vbCrLf & vbCrLf & message
        MsgBox(message, MsgBoxStyle.Critical, "Northwind Illustration")

    End Sub
End Class
