''' <summary>
''' Opens the input form the way the program does, behind the expiry check: the test's own data
''' copy gets a valid date far ahead and the test's own setup statements, the splash runs the
''' start-up checks, then the form loads.
''' </summary>
Public Class InputScreen
    Implements IDisposable

    Public ReadOnly Data As New TestData()
    Public ReadOnly Form As BriraVik.UI
    Public ReadOnly Db As New DrareTra.Database()

    Public Sub New(ParamArray setup() As String)
        Db.ExecuteSQL("UPDATE tbl00System SET ValidDate = '2099-12-31'", DrareTra.Database.DBType.Main)
        For Each statement In setup
            Db.ExecuteSQL(statement, DrareTra.Database.DBType.Main)
        Next
        Using splash As New BriraVik.Splash()
            splash.Show()
        End Using
        Form = New BriraVik.UI()
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>A control of the form by its name.</summary>
    Public Function Control(name As String) As Control
        Return Form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>A menu item of the form by its name.</summary>
    Public Function Item(name As String) As ToolStripMenuItem
        Return Item(DirectCast(Control("Menu"), MenuStrip).Items, name)
    End Function

    Private Shared Function Item(items As ToolStripItemCollection, name As String) As ToolStripMenuItem
        For Each menuItem In items.OfType(Of ToolStripMenuItem)
            If menuItem.Name = name Then Return menuItem
            Dim found = Item(menuItem.DropDownItems, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks a button or menu item, by name, as a user would.</summary>
    Public Sub Click(name As String)
        Dim found = Form.Controls.Find(name, True)
        If found.Length > 0 Then DirectCast(found(0), Button).PerformClick() Else Item(name).PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Cases() As DataTable
        Return Db.GetDataTable("SELECT * FROM tbl01UI ORDER BY CaseID", DrareTra.Database.DBType.Main)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Data.Dispose()
    End Sub
End Class
