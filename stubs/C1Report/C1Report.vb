' Stand-in for the C1.C1Report report engine (a renderer, not to be had here): a plain report
' definition read from an XML document, whose fields are static text or the columns of one row.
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

        Public ReadOnly Property Height As Double
            Get
                Return Size.Height
            End Get
        End Property

        Public Function Clone() As Field
            Return DirectCast(MemberwiseClone(), Field)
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

        Public Sub Load(doc As Xml.XmlDocument, name As String)
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace
