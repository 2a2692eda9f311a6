' Builds a C1Report master report from the Reports.xml layout and shows it through the IReport
' view. Initialize loads the master definition and copies its SubReports field as a pattern. It
' then adds a first subreport field for the view's ReportID, and AddReport appends more subreport
' fields for other IDs. The shared height offset stacks each new field below the previous one.
' Initialize must therefore run before AddReport and ShowReport, which do nothing while the
' template or master report is unset. ShowReport previews the result and, outside preview mode,
' prints it and closes the form.
Imports C1.C1Report
Imports System.Drawing

Public Class ReportPresenter

#Region "Member Variables"
    Private view As IReport
    Private masterReport As C1Report
    ''' <summary>
    ''' Copy of the master report's SubReports field. Only its size, position, growth setting and
    ''' section are reused for each new subreport field, and it stays Nothing until Initialize
    ''' reaches the clone.
    ''' </summary>
    Private template As Field
    ''' <summary>
    ''' Running vertical offset from the template's top for the next subreport field, grown by each
    ''' added field's height. With the template at Y 500 and a height of 300, fields land at 500,
    ''' 800, then 1100.
    ''' </summary>
    Dim height As Double = 0
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates a new instance of the Report Presenter class
    ''' </summary>
    ''' <param name="myView"></param>
    Public Sub New(ByVal myView As IReport)
        view = myView
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Initializes the form variables/values
    ''' </summary>
    Public Sub Initialize()
        Try
            view.FormTitle = "Case ID: " & glngCaseID

            'Load the master report template
            Dim dom As New Xml.XmlDocument
            Dim newfield As Field
            dom.Load("C:\Fabrikam\Illustration\Data\Reports.xml")
            masterReport = New C1Report()

            masterReport.Load(dom, "MasterReport")

            ''Create the master template for the subreports
            template = masterReport.Fields("SubReports").Clone
            newfield = New Field()
            With newfield
                ' AddReport uses the same alignment value, so every subreport field lines up
                ' alike.
                .Align = CType(7, FieldAlignEnum)
                .Name = "SubInputData"
                .Size = template.Size
                ' On a first call height is still 0, so this field sits exactly where the template
                ' sits.
                .Location = New PointF(template.Location.X, template.Location.Y + height)
                .CanGrow = template.CanGrow
                .Section = template.Section
            End With

            Dim subreport As C1Report
            'Load Input Data page
            subreport = New C1Report
            subreport.Load(dom, GetReportName(view.ReportID))
            ' Size was copied from the template, so this adds the template's height to the offset
            ' that the next AddReport starts from.
            height += newfield.Height
            newfield.Subreport = subreport
            masterReport.Fields.Add(newfield)

            masterReport.Fields("fldVersion").Text = "Version " & My.Application.Info.Version.ToString
            ' Shows Date.MinValue when the version table has no row for the running version.
            masterReport.Fields("fldEffective").Text = "Effective: " & CStr(GetEffectiveDate())

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Generates the reports and displays the the Form displayed on Screen
    ''' </summary>
    Public Sub ShowReport()
        ' A master report that Initialize could not load has already been reported there.
        If masterReport Is Nothing Then Exit Sub
        ' The whole report, including any fields AddReport added, is handed to the view before
        ' printing, so printing follows the previewed layout.
        view.LoadReportPreview(masterReport)
        If Not gblnPreview Then
            view.PrintReport()
            view.CloseForm()
        End If
    End Sub
    ''' <summary>
    ''' Adds a Report to the Template
    ''' </summary>
    ''' <param name="reportID"></param>
    ''' <remarks>Reports have been added to this template as and when the data for these sections gets populated in the database</remarks>
    Public Sub AddReport(reportID As Integer)
        Dim subreport As C1Report
        Dim newField As Field
        Dim dom As New Xml.XmlDocument
        ' Before Initialize the template is Nothing, and the call leaves the report unchanged.
        If template Is Nothing Then Exit Sub
        dom.Load("C:\Fabrikam\Illustration\Data\Reports.xml")

        newField = New Field()
        With newField
            .Align = CType(7, FieldAlignEnum)
            .Name = "Sub" & reportID.ToString
            .Size = template.Size
            .Location = New PointF(template.Location.X, template.Location.Y + height)
            .CanGrow = template.CanGrow
            .Section = template.Section
            ' Set only on fields added here, never on the first subreport placed by Initialize.
            .ForcePageBreak = 1
        End With

        subreport = New C1Report
        subreport.Load(dom, GetReportName(reportID))
        ' Keeps the stacking going, so a later AddReport places its field below this one.
        height += newField.Height
        newField.Subreport = subreport
        masterReport.Fields.Add(newField)

    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Gets the report name 
    ''' </summary>
    ''' <param name="ID"></param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetReportName(ByVal ID As Integer) As String
        ' Chooses the layout name from the ID. ID 0 is the cover, or a page named by the SN lookup
        ' of the cover-page report type. IDs 1 to 6 append the SN lookup of genuReportType, and
        ' page 4 exists only for the three report types tested below. IDs 7 to 11 are rider pages
        ' that exist only while their rider flag is set. When no branch matches, for example ID 7
        ' with gblnAdb False or ID 12, the function returns Nothing.
        If ID = 0 Then
            If genuReportTypeCP = CIllus.eReportType.ReportCoverPage Then
                GetReportName = "rpt08page00Cover"
            Else
                GetReportName = "rpt08page00" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportTypeCP, "SN")
            End If
        ElseIf ID = 1 Then
            GetReportName = "rpt08page01" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportType, "SN")
        ElseIf ID = 2 Then
            GetReportName = "rpt08page02" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportType, "SN")
        ElseIf ID = 3 Then
            GetReportName = "rpt08page03" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportType, "SN")
        ElseIf ID = 4 And (genuReportType = CIllus.eReportType.ReportTrad Or genuReportType = CIllus.eReportType.ReportFE Or genuReportType = CIllus.eReportType.ReportSPWL) Then
            GetReportName = "rpt08page04" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportType, "SN")
        ElseIf ID = 5 Then
            GetReportName = "rpt08page05" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportType, "SN")
        ElseIf ID = 6 Then
            GetReportName = "rpt08page06" & sysLU(CIllus.eLookupDescription.LookupReportType, genuReportType, "SN")
        ElseIf ID = 7 And gblnAdb Then
            GetReportName = "rpt08page01Rider"
        ElseIf ID = 8 And gblnWaiver Then
            GetReportName = "rpt08page02Rider"
        ElseIf ID = 9 And gblnGIPO Then
            GetReportName = "rpt08page03Rider"
        ElseIf ID = 10 And gblnPayor Then
            GetReportName = "rpt08page04Rider"
        ElseIf ID = 11 And gblnTermRider Then
            GetReportName = "rpt08page05Rider"
        End If
    End Function
    ''' <summary>
    ''' Gets the effective date for the version number
    ''' </summary>
    ''' <returns>Object</returns>
    ''' <remarks></remarks>
    Private Function GetEffectiveDate() As Object
        Dim dbLayer As New DrareTra.Database
        Dim dt As DataTable
        ' Matches rows on the exact version string of the running assembly.
        dt = dbLayer.GetDataTable("SELECT * FROM tbl00VersionDoc WHERE Version = '" & My.Application.Info.Version.ToString & "'", DrareTra.Database.DBType.CaseDB)
        ' Only the first matching row is used. Its EffectiveDate goes through ToString and CDate,
        ' so the parse follows the current culture.
        If dt.Rows.Count > 0 Then Return CDate(dt.Rows(0)("EffectiveDate").ToString)
        Return Date.MinValue

    End Function
#End Region

End Class
