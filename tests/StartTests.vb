''' <summary>
''' The start-up checks through SplashPresenter, with a view that records what it is asked to do
''' instead of ending the test run.
''' </summary>
Public Class StartTests
    Implements BraviTor.ISplash

    ''' <summary>
    ''' Every message the presenter would show is kept, so a test can assert exactly one or none.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Set instead of quitting, so the expiry path does not end the test run.
    ''' </summary>
    Private ended As Boolean

    Private ReadOnly Property ApplicationPath As Object Implements BraviTor.ISplash.ApplicationPath
        Get
            ' The current directory is the folder TestData made, so relative paths resolve into
            ' the test's own copy.
            Return "."
        End Get
    End Property
    Private Sub DisplayMessage(message As String, title As String) Implements BraviTor.ISplash.DisplayMessage
        messages.Add(message)
    End Sub
    Private Sub EndApplication() Implements BraviTor.ISplash.EndApplication
        ended = True
    End Sub

    Private Sub StartWithValidDate(validDate As Date)
        Dim db As New DrareTra.Database()
        ' Written before Initialize, which reads the valid date from the main database.
        db.ExecuteSQL("UPDATE tbl00System SET ValidDate = '" & validDate.ToString("yyyy-MM-dd") & "'", DrareTra.Database.DBType.Main)
        Call New BraviTor.SplashPresenter(Me).Initialize()
    End Sub

    <Fact>
    Public Sub ShippedDataHasExpiredAndEndsTheProgram()
        Using New TestData()
            ' No date is written here, so the check sees the date shipped with the data, which has
            ' already passed.
            Call New BraviTor.SplashPresenter(Me).Initialize()
            Assert.Contains("The term for this program has expired", Assert.Single(messages))
            Assert.True(ended)
        End Using
    End Sub

    <Fact>
    Public Sub DateWithinElevenDaysWarnsAndGoesOn()
        Using New TestData()
            ' Five days falls inside the warning window, so one message names the date and
            ' start-up goes on.
            StartWithValidDate(Today.AddDays(5))
            Assert.Contains("This program will expire on " & Today.AddDays(5).ToShortDateString, Assert.Single(messages))
            Assert.False(ended)
        End Using
    End Sub

    <Fact>
    Public Sub DateFarAheadStartsSilently()
        Using New TestData()
            StartWithValidDate(Today.AddYears(1))
            Assert.Empty(messages)
            Assert.False(ended)
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunCopiesThePreviousUsersAndCasesWithNewUserIds()
        Using data As New TestData(), boxes As New ModalBoxes()
            Dim db As New DrareTra.Database()
            ' Copies the database into the path the OldCaseDB queries read, and Convert = 1 asks
            ' start-up to import from it.
            File.Copy("C:/SALT/Illustration/Data/01Gen01.mdb", "C:/Program Files/SALT/Illustration/Data/01Gen01.mdb")
            db.ExecuteSQL("UPDATE tbl00System SET [Convert] = 1", DrareTra.Database.DBType.Main)
            ' Old rows may leave a number empty.
            db.ExecuteSQL("UPDATE tbl01UI SET PayorAge = NULL WHERE CaseID = 1", DrareTra.Database.DBType.OldCaseDB)
            db.ExecuteSQL("UPDATE tbl01User SET State = NULL WHERE UserID = 2", DrareTra.Database.DBType.OldCaseDB)
            Dim oldUsers = db.GetDataTable("SELECT * FROM tbl01User", DrareTra.Database.DBType.OldCaseDB)
            Dim oldCases = db.GetDataTable("SELECT * FROM tbl01UI ORDER BY CaseID", DrareTra.Database.DBType.OldCaseDB)

            StartWithValidDate(Today.AddYears(1))

            Dim users = db.GetDataTable("SELECT * FROM tbl01User ORDER BY UserID", DrareTra.Database.DBType.Main)
            Dim cases = db.GetDataTable("SELECT * FROM tbl01UI ORDER BY CaseID", DrareTra.Database.DBType.Main)
            ' Imported rows are appended after the existing ones, so each table doubles and copied
            ' case i sits at index oldCases count plus i.
            Assert.Equal(2 * oldUsers.Rows.Count, users.Rows.Count)
            Assert.Equal(2 * oldCases.Rows.Count, cases.Rows.Count)
            For i = 0 To oldCases.Rows.Count - 1
                Dim copy = cases.Rows(oldCases.Rows.Count + i)
                Dim oldUser = oldUsers.Select("UserID = " & oldCases.Rows(i)("UserID").ToString)(0)
                Dim newUser = users.Select("UserID = " & copy("UserID").ToString)(0)
                Assert.Equal(oldCases.Rows(i)("Name"), copy("Name"))
                ' Copied users get ids past the old ones, yet the names match, so each copied case
                ' points at its renumbered user.
                Assert.True(CInt(newUser("UserID")) > oldUsers.Rows.Count)
                Assert.Equal(oldUser("UserName"), newUser("UserName"))
            Next
            ' Convert is cleared, so the import does not run again on the next start.
            Assert.False(CBool(db.GetDataTable("SELECT [Convert] FROM tbl00System", DrareTra.Database.DBType.Main).Rows(0)(0)))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

End Class
