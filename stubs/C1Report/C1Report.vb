' Stand-in for the C1.C1Report report engine (a renderer, not to be had here). Its definition file
' is its own plain XML (the shipped Reports.xml):
'   <Reports>
'     <Report Name="..." Source="DBRPTLU" Table="tbl08Page01Trad" Where="TypeID = 1">   one row
'       <Field Name="..." Text="static text" Section="0|2" Left Top Width Height CanGrow/>
'       <Field Column="var*"/>          a column of the row; with a trailing * every column so beginning
'       <Field Source="Aspdb" Table="tbl08Detail" Columns="EOY,Age" Widths="6,5"/>   one line a row
'     </Report>
'   </Reports>
' Data is read through DataProvider (source name, SQL) when the report is rendered. Fields in
' Section 2 are the page footer; Height counts lines; a subreport field lays out its subreport.
Namespace C1.C1Report

    Public Enum FieldAlignEnum
        General = 0
    End Enum

    Public Class Field
        Public Property Name As String
        Public Property Text As String
        Public Property Align As FieldAlignEnum
        Public Property Size As SizeF
        Public Property Location As PointF
        Public Property CanGrow As Boolean
        Public Property Section As Integer
        Public Property Subreport As C1Report
        Public Property ForcePageBreak As Integer
        Friend Column, Source, Table, Columns, Widths As String

        Public ReadOnly Property Height As Double
            Get
                Return Size.Height
            End Get
        End Property

        Public Function Clone() As Field
            Return DirectCast(MemberwiseClone(), Field)
        End Function

        ''' <summary>The lines this field prints, given the row of its report.</summary>
        Friend Function Render(row As DataRow) As List(Of String)
            Dim lines As New List(Of String)
            If Subreport IsNot Nothing Then
                lines.AddRange(Subreport.RenderLines())
                If Not CanGrow AndAlso lines.Count > Height Then lines.RemoveRange(CInt(Height), lines.Count - CInt(Height))
            ElseIf Table <> "" Then
                Dim w() As String = Widths.Split(","c)
                For Each r As DataRow In C1Report.DataProvider(Source, "SELECT " & Columns & " FROM " & Table).Rows
                    Dim line As String = ""
                    For i As Integer = 0 To r.Table.Columns.Count - 1
                        line &= r(i).ToString().PadLeft(CInt(w(Math.Min(i, w.Length - 1))))
                    Next
                    lines.Add(line.TrimEnd())
                Next
            ElseIf Column <> "" Then
                For Each c As DataColumn In row.Table.Columns
                    If If(Column.EndsWith("*"), c.ColumnName.StartsWith(Column.TrimEnd("*"c), StringComparison.OrdinalIgnoreCase), String.Equals(c.ColumnName, Column, StringComparison.OrdinalIgnoreCase)) Then
                        lines.Add(row(c).ToString())
                    End If
                Next
            ElseIf Text <> "" Then
                lines.AddRange(Text.Split({vbCrLf, vbLf}, StringSplitOptions.None))
            End If
            Return lines
        End Function
    End Class

    Public Class FieldCollection
        Inherits List(Of Field)

        Default Public Overloads ReadOnly Property Item(name As String) As Field
            Get
                For Each f As Field In Me
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Throw New KeyNotFoundException(name)
            End Get
        End Property
    End Class

    Public Class C1Report
        Public ReadOnly Property Fields As New FieldCollection
        ''' <summary>Runs a query (source name, SQL) against the data the report names; set by the
        ''' program that shows the report.</summary>
        Public Shared Property DataProvider As Func(Of String, String, DataTable)
        Private source, table, where As String

        Public Sub Load(doc As Xml.XmlDocument, name As String)
            Dim report As Xml.XmlElement = Nothing
            For Each r As Xml.XmlElement In doc.DocumentElement.SelectNodes("Report")
                If String.Equals(r.GetAttribute("Name"), name, StringComparison.OrdinalIgnoreCase) Then report = r
            Next
            If report Is Nothing Then Throw New ArgumentException("Report '" & name & "' is not in the report definition file.")
            source = report.GetAttribute("Source")
            table = report.GetAttribute("Table")
            where = report.GetAttribute("Where")
            Fields.Clear()
            For Each f As Xml.XmlElement In report.SelectNodes("Field")
                Fields.Add(New Field With {.Name = f.GetAttribute("Name"), .Text = f.GetAttribute("Text"),
                    .Column = f.GetAttribute("Column"), .Source = f.GetAttribute("Source"), .Table = f.GetAttribute("Table"),
                    .Columns = f.GetAttribute("Columns"), .Widths = f.GetAttribute("Widths"),
                    .Section = CInt(Val(f.GetAttribute("Section"))), .CanGrow = f.GetAttribute("CanGrow") = "true",
                    .Location = New PointF(CSng(Val(f.GetAttribute("Left"))), CSng(Val(f.GetAttribute("Top")))),
                    .Size = New SizeF(CSng(Val(f.GetAttribute("Width"))), CSng(Val(f.GetAttribute("Height"))))})
            Next
        End Sub

        ''' <summary>The report's body as lines (its fields in order), without page breaks.</summary>
        Friend Function RenderLines() As List(Of String)
            Dim lines As New List(Of String)
            Dim row As DataRow = Nothing
            If table <> "" Then row = DataProvider(source, "SELECT * FROM " & table & If(where <> "", " WHERE " & where, "")).Rows(0)
            For Each f As Field In Fields
                lines.AddRange(f.Render(row))
            Next
            Return lines
        End Function

        ''' <summary>
        ''' Renders the report into pages of text: the body fields in order of their Top, a new page
        ''' before each field with ForcePageBreak set, and the Section 2 fields as each page's footer.
        ''' </summary>
        Public Function RenderPages() As List(Of String)
            Dim pages As New List(Of String)
            Dim page As New List(Of String)
            Dim footer As New List(Of String)
            For Each f As Field In Fields.Where(Function(x) x.Section = 2)
                footer.AddRange(f.Render(Nothing))
            Next
            For Each f As Field In Fields.Where(Function(x) x.Section <> 2).OrderBy(Function(x) x.Location.Y)
                If f.ForcePageBreak <> 0 AndAlso page.Count > 0 Then
                    pages.Add(String.Join(vbCrLf, page.Concat({""}).Concat(footer)))
                    page.Clear()
                End If
                page.AddRange(f.Render(Nothing))
            Next
            pages.Add(String.Join(vbCrLf, page.Concat({""}).Concat(footer)))
            Return pages
        End Function
    End Class

End Namespace
