''' <summary>
''' Splash screen contract: application path, titled messages, ending the application.
''' </summary>
Public Interface ISplash
    ReadOnly Property ApplicationPath()
    Sub DisplayMessage(ByVal message As String, ByVal title As String)
    Sub EndApplication()
End Interface
