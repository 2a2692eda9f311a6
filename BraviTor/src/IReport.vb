' Contract for a report window: previewing a given C1Report, printing, showing titled or error
' messages, closing.
Imports C1.C1Report
Public Interface IReport
    Property FormTitle() As String
    Property FormTag() As String
    Property ReportID() As Int32
    ReadOnly Property ApplicationPath() As String
    Sub LoadReportPreview(ByVal report As C1Report)
    Sub PrintReport()
    Sub DisplayMessage(ByVal message As String, ByVal header As String)
    Sub DisplayErrorMessage(ByVal message As String)
    Sub CloseForm()
End Interface
