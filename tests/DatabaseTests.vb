''' <summary>
''' The data layer on the built databases, with the Jet SQL its callers send.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub ReadsTheCasesWithYesNoAndDateColumns()
        Using data As New TestData()
            Dim cases As DataTable = New DrareTra.Database().GetDataTable("SELECT * FROM tbl01UI", DrareTra.Database.DBType.Access)

            ' The built database holds three cases, so the insert in the next test gets CaseID 4.
            Assert.Equal(3, cases.Rows.Count)
            ' modOutput.LookupVar tests a Yes/No column with = -1, as Jet stores True.
            Assert.True(cases.Rows(0)("Underwriting") = -1)
            ' The first case has ADB off; CBool reads it from its text form.
            Assert.False(CBool(cases.Rows(0)("ADB").ToString))
            ' IssueDate comes back as a Date equal to the VB literal, January 15.
            Assert.Equal(#1/15/2024#, cases.Rows(2)("IssueDate"))
        End Using
    End Sub

    <Fact>
    Public Sub InsertedCaseGetsTheNextCaseID()
        Using data As New TestData()
            Dim db As New DrareTra.Database()
            ' The shape InputPresenter.SaveData sends: INSERT ... SELECT with True/False literals.
            db.ExecuteSQL("Insert Into tbl01UI (UserID, Gender, Tobacco, Name , ProductType , ProductIndex , ADB , Waiver  ,TermTo25Rider )" & vbCrLf &
                          "Select 2, 2, 3, 'Ann O''Neil', 1, 0, True, False ,False " & vbCrLf, DrareTra.Database.DBType.Access)

            ' Translate splits the SQL at quoted text, so 'Ann O''Neil' passes through whole and
            ' SQLite reads the doubled quote as one quote; the new row is CaseID 4, after the
            ' three built cases.
            Dim added As DataRow = db.GetDataTable("SELECT * FROM tbl01UI WHERE CaseID = 4", DrareTra.Database.DBType.Access).Rows(0)
            Assert.Equal("Ann O'Neil", added("Name"))
            Assert.Equal(True, added("ADB"))
            ' SubCode is not named in the insert, yet it reads as 0.
            Assert.Equal(0, CInt(added("SubCode")))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteStarDotStarEmptiesTheTable()
        Using data As New TestData()
            Dim db As New DrareTra.Database()

            ' Translate turns "Delete *.* from" into "DELETE FROM", and ExecuteNonQuery returns
            ' the 5 rows the built table held.
            Assert.Equal(5, db.ExecuteSQL("Delete *.* from tbl06EditFaceAmount", DrareTra.Database.DBType.Access))
            Assert.Equal(0, db.GetDataTable("SELECT * FROM tbl06EditFaceAmount", DrareTra.Database.DBType.Access).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DateLiteralIsReadMonthFirstAsJetDoes()
        Using data As New TestData()
            Dim db As New DrareTra.Database()
            ' 'Sam #2' is quoted, so its # is left alone, and only the #...# outside quotes goes
            ' to IsoDate. Because 29 cannot be a month, the date survives only when read month
            ' first, and a midnight time gives '2024-02-29'.
            db.ExecuteSQL("Update tbl01UI SET Name = 'Sam #2', IssueDate=#" & CDate("2/29/2024") & "#" & vbCrLf & "WHERE CaseID = 3", DrareTra.Database.DBType.Access)

            Dim row As DataRow = db.GetDataTable("SELECT * FROM tbl01UI WHERE CaseID = 3", DrareTra.Database.DBType.Access).Rows(0)
            Assert.Equal(#2/29/2024#, row("IssueDate"))
            Assert.Equal("Sam #2", row("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateSetsTableQualifiedColumns()
        Using data As New TestData()
            Dim db As New DrareTra.Database()
            ' Both qualifiers are stripped: the first follows SET, and the second follows the
            ' comma that starts the next line, since the lookbehind allows whitespace after a
            ' comma.
            db.ExecuteSQL("UPDATE tbl02System SET tbl02System.DivAccumRate = 0.05" & vbCrLf & ", tbl02System.FirstYearDividend = 3;", DrareTra.Database.DBType.Access)

            Dim row As DataRow = db.GetDataTable("SELECT * FROM tbl02System", DrareTra.Database.DBType.Access).Rows(0)
            Assert.Equal(0.05, row("DivAccumRate"))
            Assert.Equal(3, row("FirstYearDividend"))
        End Using
    End Sub

    <Fact>
    Public Sub IndexColumnJoinsTheComboLists()
        Using data As New TestData()
            ' The statement InputPresenter.LoadComboBoxes sends.
            Dim table As DataTable = New DrareTra.Database().GetDataTable("SELECT tbl06Combo.Index, tbl06Combo.ID, tbl06Combo.Desc, tbl00Lookup.SN, tbl00Lookup.LN FROM tbl00Lookup INNER JOIN tbl06Combo ON (tbl00Lookup.ID = tbl06Combo.ID) AND (tbl00Lookup.Index = tbl06Combo.Index) ORDER BY tbl06Combo.Index, tbl06Combo.ID;", DrareTra.Database.DBType.Access)

            ' Translate rewrites each Index outside brackets to [Index], in the select list, the
            ' join and the ORDER BY; the result column is still named Index, which
            ' DataTable.Select reads here.
            Dim tobacco() As DataRow = table.Select("Index = 9")
            Assert.Equal({"Tobacco", "NonTobacco"}, tobacco.Select(Function(r) CStr(r("LN"))))
            Assert.Equal(5, table.Select("Index = 10").Length)
        End Using
    End Sub

    <Fact>
    Public Sub FormatUCaseAndLCaseWorkAsInJet()
        Using data As New TestData()
            Dim db As New DrareTra.Database()
            ' JetFormat lowers a date pattern made only of d, m, y and separators and turns m into
            ' M, so 'mmmm d, yyyy' becomes 'MMMM d, yyyy' and 'mm/dd/yyyy' becomes 'MM/dd/yyyy'.
            Dim values() As String = {"UCase(Format('1/5/2024 12:00:00 AM','mmmm d, yyyy'))", "Format('1/5/2024','mm/dd/yyyy')",
                "Format('1234.5','Currency')", "Format('1234567.4','#,##0')", "Format('0.045','Percent')", "LCase('Tampa')"}
            For i As Integer = 0 To values.Length - 1
                ' Each expression gets its own row: the sum binds before &, so i = 0 inserts VarID
                ' 100 and the update below targets only that row.
                db.ExecuteSQL("INSERT INTO tbl08rptLookup (ReportType, PageID, VarID) VALUES (99, 0, " & 100 + i & ")", DrareTra.Database.DBType.DBRPTLU)
                ' The statement modOutput.LookupVar builds.
                db.ExecuteSQL("UPDATE tbl08rptLookup SET [Value] = " & values(i) & vbCrLf & "WHERE [VarID] = " & 100 + i & " And [PageID]=0 AND ReportType = 99", DrareTra.Database.DBType.DBRPTLU)
            Next

            Dim rows As DataTable = db.GetDataTable("SELECT * FROM tbl08rptLookup WHERE ReportType = 99 ORDER BY VarID", DrareTra.Database.DBType.DBRPTLU)
            ' UCase runs on the already formatted text, hence JANUARY; the number strings are
            ' formatted as Double.
            Assert.Equal({"JANUARY 5, 2024", "01/05/2024", "$1,234.50", "1,234,567", "4.50%", "tampa"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Value"))))
        End Using
    End Sub

    <Fact>
    Public Sub FailingStatementIsLoggedAndRethrownAndTheNextCallWorks()
        Using data As New TestData()
            Dim db As New DrareTra.Database()

            ' SQLite's error for the missing table reaches the caller as the thrown exception's
            ' message.
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() db.GetDataTable("SELECT * FROM tbl99Missing", DrareTra.Database.DBType.Access))

            Assert.Contains("no such table: tbl99Missing", ex.Message)
            ' The same failure is also written to the error log.
            Dim log As String = File.ReadAllText(Path.Combine(data.Folder, "C:/SALT/Illustration/Data/ErrorLog.txt"))
            Assert.Contains("no such table: tbl99Missing", log)
            ' A later statement on the same Database object still runs and returns the two built
            ' users.
            Assert.Equal(2, db.GetDataTable("SELECT * FROM tbl01User", DrareTra.Database.DBType.Access).Rows.Count)
        End Using
    End Sub

End Class
