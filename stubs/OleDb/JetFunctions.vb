' Stands in for the Microsoft Jet SQL functions Format, UCase and LCase that the callers' SQL uses
' (modOutput.LookupVar): registered with SQLite under the same names by OleDbConnection.

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Format(value, style) as Jet does it: text that reads as a number or a date is formatted as
    ''' that number or date, with the named styles (Currency, Percent, Short Date, ...) or a pattern
    ''' ('#,##0', 'mm/dd/yyyy'). In a Jet date pattern m is the month, in .NET M.
    ''' </summary>
    <SqliteFunction(Name:="Format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormat
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim value As Object = args(0)
            Dim style As String = CStr(args(1))
            If IsNumeric(value) Then
                value = CDbl(value)
            ElseIf IsDate(value) Then
                value = CDate(value)
                If Regex.IsMatch(style, "^[dmy/\-., ]+$", RegexOptions.IgnoreCase) Then style = style.ToLower().Replace("m", "M")
            End If
            Return Format(value, style)
        End Function
    End Class

    <SqliteFunction(Name:="UCase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetUCase
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return UCase(CStr(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="LCase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetLCase
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return LCase(CStr(args(0)))
        End Function
    End Class

End Namespace
