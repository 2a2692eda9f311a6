''' <summary>
''' Preview and print from the input form's menus: the case is computed, the page tables merged,
''' and the report window shows (or the printer stand-in prints) one page a page report.
''' </summary>
Public Class ReportTests

    ''' <summary>The report window the menu opened, if any.</summary>
    Private Shared Function ReportWindow() As BriraVik.Report
        Return Application.OpenForms.OfType(Of BriraVik.Report)().SingleOrDefault()
    End Function

    ''' <summary>The pages the report window shows.</summary>
    Private Shared Function Pages(window As BriraVik.Report) As String()
        Return window.Controls(0).Text.Split({vbCrLf & New String("="c, 100) & vbCrLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub PreviewAllShowsEveryPageOfTheCaseWithItsValues()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            ' Case 1: John Sample, Whole Life, 45, 10,000 face, annual premium 265.00, no riders.
            screen.Click("btnFirst")
            screen.Click("AllPagesToolStripMenuItem")
            Using window = ReportWindow()
                ' Cover, explanation, definitions, premiums, dividends, detail and summary.
                Dim shown = Pages(window)
                Assert.Equal(7, shown.Length)
                Assert.Equal("Case ID: 1", window.Text)
                Assert.All(shown, Sub(p) Assert.Contains("John Sample", p))
                Assert.All(shown, Sub(p) Assert.Contains("Version 1.0.0.0" & vbCrLf & "Effective: 8/1/2026", p))
                Assert.Contains("Issue age:       45", shown(1))
                Assert.Contains("Total premium:   $265.00 Annual, payable to age 100", shown(1))
                ' The detail page lists the yearly rows the run wrote: year 1, age 46.
                Assert.Matches("\n     1   46     265.00     10,000       0.00", shown(5))
            End Using
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewOfOnePolicyPageOrOneRiderPageShowsThatPage()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            screen.Click("btnFirst")
            screen.Click("Page2DefinitionsToolStripMenuItem")
            Using window = ReportWindow()
                Assert.Single(Pages(window))
                Assert.Contains("DEFINITIONS", Pages(window)(0))
            End Using
            ' The ADB rider chosen and the case processed, as a user does before previewing it.
            screen.Click("ADBToolStripMenuItem")
            screen.Control("txtADB").Text = "10000"
            screen.Click("btnProcess")
            screen.Click("ADBToolStripMenuItem1")
            Using window = ReportWindow()
                Dim page = Assert.Single(Pages(window))
                Assert.Contains("Whole Life - ACCIDENTAL DEATH BENEFIT RIDER", page)
                Assert.Contains("ADB amount: 10,000", page)
                ' Page 7 of 7: the rider page follows the six policy pages.
                Assert.Contains("Page 7 of 7", page)
            End Using
            Assert.Equal({"The illustration has been processed."}, boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ARiderPageOfAnAnnuityFollowsItsTwoPages()
        Using screen As New InputScreen("UPDATE tbl01UI SET ADB = 1, ADBAmount = 10000 WHERE CaseID = 3"), boxes As New ModalBoxes()
            screen.Click("btnLast")
            screen.Click("AllPagesToolStripMenuItem")
            Using window = ReportWindow()
                ' Cover, explanation, definitions and the ADB rider page.
                Dim shown = Pages(window)
                Assert.Equal(4, shown.Length)
                Assert.Contains("Page 3 of 3", shown(3))
            End Using
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AUserWithNoStateStillGetsTheReport()
        Using screen As New InputScreen("UPDATE tbl01User SET State = NULL WHERE UserID = 1"), boxes As New ModalBoxes()
            screen.Click("btnFirst")
            screen.Click("AllPagesToolStripMenuItem")
            Using window = ReportWindow()
                Assert.Equal(7, Pages(window).Length)
                Assert.Contains("Tampa, , 33601", Pages(window)(0))
            End Using
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PrintAllWritesOneSheetAPageAndLeavesNoWindow()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            screen.Click("btnFirst")
            screen.Click("AllPagesToolStripMenuItem1")
            Assert.Null(ReportWindow())
            Dim printed = Directory.GetFiles(Path.Combine(screen.Data.Folder, "Printed"), "Page*.png")
            Assert.Equal(7, printed.Length)
            Using sheet As New Drawing.Bitmap(printed(0))
                Assert.Equal(850, sheet.Width)
            End Using
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ACaseThatCannotBeComputedShowsNoReport()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            ' No premium rate is shipped for issue age 99.
            screen.Db.ExecuteSQL("UPDATE tbl01UI SET IssueAge = 99 WHERE CaseID = 1", DrareTra.Database.DBType.Main)
            screen.Click("btnFirst")
            screen.Click("AllPagesToolStripMenuItem")
            Assert.Null(ReportWindow())
            Assert.Contains("The illustration could not be processed.", boxes.AllText)
        End Using
    End Sub

End Class
