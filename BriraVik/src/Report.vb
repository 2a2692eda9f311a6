''' <summary>
''' The report window. ReportPresenter builds the master report and hands it over through
''' LoadReportPreview; the window shows its pages as text and prints them through the printer
''' stand-in into the folder named by My.Settings.PrintFolder.
''' </summary>
Public Class Report
    Inherits System.Windows.Forms.Form
    Implements BraviTor.IReport

    Private txtReport As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .WordWrap = False,
        .ScrollBars = ScrollBars.Both, .Font = New Font(FontFamily.GenericMonospace, 9)}
    Private WithEvents document As New PngPrintDocument With {.Folder = My.Settings.PrintFolder}
    Private printFont As New Font(FontFamily.GenericMonospace, 8)
    Private pages As List(Of String)
    Private sheets As Queue(Of List(Of String))
    Private mReportID As Integer

    Public Sub New()
        ClientSize = New Size(900, 700)
        Controls.Add(txtReport)
        ' The report engine reads the tables a report names through the program's data layer. A
        ' report names its source by DBType: DBRPTLU and Aspdb are the output database, CaseDB the main one.
        C1.C1Report.C1Report.DataProvider = Function(source, sql) New DrareTra.Database().GetDataTable(sql, CType([Enum].Parse(GetType(DrareTra.Database.DBType), source), DrareTra.Database.DBType))
    End Sub

    Public Property FormTitle() As String Implements BraviTor.IReport.FormTitle
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

    Public Property FormTag() As String Implements BraviTor.IReport.FormTag
        Get
            Return CStr(Tag)
        End Get
        Set(ByVal value As String)
            Tag = value
        End Set
    End Property

    Public Property ReportID() As Integer Implements BraviTor.IReport.ReportID
        Get
            Return mReportID
        End Get
        Set(ByVal value As Integer)
            mReportID = value
        End Set
    End Property

    Public ReadOnly Property ApplicationPath() As String Implements BraviTor.IReport.ApplicationPath
        Get
            Return Application.StartupPath
        End Get
    End Property

    Public Sub LoadReportPreview(ByVal report As C1.C1Report.C1Report) Implements BraviTor.IReport.LoadReportPreview
        pages = report.RenderPages()
        txtReport.Text = String.Join(vbCrLf & New String("="c, 100) & vbCrLf, pages)
    End Sub

    Public Sub PrintReport() Implements BraviTor.IReport.PrintReport
        document.Print()
    End Sub

    Private Sub document_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs) Handles document.BeginPrint
        sheets = New Queue(Of List(Of String))(pages.Select(Function(p) p.Split({vbCrLf}, StringSplitOptions.None).ToList()))
    End Sub

    ''' <summary>
    ''' Prints the next report page, or as much of it as fits on the sheet; the rest of a long page
    ''' goes on the next sheet, and a line wider than the sheet runs on below.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles document.PrintPage
        Dim lines As List(Of String) = sheets.Peek()
        Dim lineHeight As Single = printFont.GetHeight(e.Graphics)
        Dim perLine As Integer = CInt(Math.Floor(e.MarginBounds.Width / (e.Graphics.MeasureString(New String("M"c, 100), printFont).Width / 100)))
        Dim y As Single = e.MarginBounds.Top
        Do While lines.Count > 0 And y + lineHeight <= e.MarginBounds.Bottom
            e.Graphics.DrawString(Strings.Left(lines(0), perLine), printFont, Brushes.Black, e.MarginBounds.Left, y)
            If lines(0).Length > perLine Then lines(0) = Mid(lines(0), perLine + 1) Else lines.RemoveAt(0)
            y += lineHeight
        Loop
        If lines.Count = 0 Then sheets.Dequeue()
        e.HasMorePages = sheets.Count > 0
    End Sub

    Public Sub DisplayMessage(ByVal message As String, ByVal header As String) Implements BraviTor.IReport.DisplayMessage
        MsgBox(message, MsgBoxStyle.Information, header)
    End Sub

    Public Sub DisplayErrorMessage(ByVal message As String) Implements BraviTor.IReport.DisplayErrorMessage
        MsgBox(message, MsgBoxStyle.Critical)
    End Sub

    Public Sub CloseForm() Implements BraviTor.IReport.CloseForm
        Close()
    End Sub
End Class
