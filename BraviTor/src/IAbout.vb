''' <summary>
''' Contract for an about window: settable version, title and disclaimer, read-only version parts
''' and application title, and closing.
''' </summary>
Public Interface IAbout


    Property Version() As String
    Property Title() As String
    Property Disclaimer() As String


    ReadOnly Property MajorVersion() As String
    ReadOnly Property MinorVersion() As String
    ReadOnly Property RevisionVersion() As String
    ReadOnly Property ApplicationTitle() As String


    Sub CloseForm()

End Interface
