''' <summary>
''' Drives the input form through InputScreen as a user would, clicking buttons and menu items by
''' name and reading the form back through BraviTor.IInput and the case table. Each test builds its
''' own screen, and so its own data copy. ModalBoxes is opened alongside wherever the code under
''' test may raise a message box, which would otherwise block the click. Cases orders tbl01UI by
''' CaseID, so row 0 is the first case and the last row is the highest id.
''' </summary>
Public Class InputFormTests

    <Fact>
    Public Sub OpensOnTheNewestCaseWithItsPlanChecked()
        Using screen As New InputScreen()
            ' The highest CaseID is the newest case, and the form is expected to open on it.
            Dim newest = screen.Cases().Rows.Cast(Of DataRow).Last()
            Dim view As BraviTor.IInput = screen.Form
            Assert.Equal(CInt(newest("CaseID")), view.CaseID)
            Assert.Equal(newest("Name").ToString, view.Name)
            Assert.Equal(newest("IssueAge").ToString, view.IssueAge)
            Assert.True(screen.Control("ddlGender").Enabled)
            ' Next is disabled because the form already sits on the last case.
            Assert.False(screen.Control("btnNext").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NavigationMovesThroughTheCases()
        Using screen As New InputScreen()
            ' The ids in CaseID order give the case each navigation button should reach. ids(1)
            ' needs at least two cases in the data.
            Dim ids = screen.Cases().Rows.Cast(Of DataRow).Select(Function(r) CInt(r("CaseID"))).ToList()
            Dim view As BraviTor.IInput = screen.Form
            screen.Click("btnFirst")
            Assert.Equal(ids(0), view.CaseID)
            screen.Click("btnNext")
            Assert.Equal(ids(1), view.CaseID)
            screen.Click("btnPrevious")
            Assert.Equal(ids(0), view.CaseID)
            screen.Click("btnLast")
            Assert.Equal(ids.Last(), view.CaseID)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAPlanAndARiderSetsTheTitleAndInputs()
        Using screen As New InputScreen()
            Dim view As BraviTor.IInput = screen.Form
            ' From the premium-given annuity case, a plan sold by face amount list takes a face amount.
            screen.Click("TermTo25ToolStripMenuItem3")
            Assert.True(view.ShowFaceAmount)
            Assert.Equal(BraviTor.AmountOptions.FaceAmount, view.AmountOption)

            ' Picking a term plan checks the first term entry and puts the plan name at the start
            ' of the window title.
            screen.Click("TermTo7010ToolStripMenuItem")
            Assert.True(view.TermChecked(0))
            Assert.StartsWith("Term to 70-10", view.FormTitle)

            screen.Click("WholeLifeToolStripMenuItem")
            ' Whole Life clears the term check, so plan items act as one choice across the term
            ' and traditional menus.
            Assert.False(view.TermChecked(0))
            Assert.True(view.TraditionalChecked(0))
            Assert.StartsWith("Whole Life", view.FormTitle)
            ' The dividend accumulation rate of tbl02System, 0.045, as a percent.
            Assert.Equal("4.5", view.AccumulationRate)

            ' The ADB item toggles rather than sets, so the prior state is read first. Both the
            ' check and the txtADB box are expected to flip from it.
            Dim adbOn = view.RiderChecked(0)
            screen.Click("ADBToolStripMenuItem")
            Assert.NotEqual(adbOn, view.RiderChecked(0))
            Assert.Equal(Not adbOn, screen.Control("txtADB").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AnIssueAgeOutsideThePlanLimitsIsRefusedAndNothingIsSaved()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            Dim before = screen.Cases()
            screen.Click("btnFirst")
            ' Case 1 is traditional, so its plan's issue-age limits apply.
            Assert.True(DirectCast(screen.Form, BraviTor.IInput).TraditionalChecked(0))
            ' 120 is past the plan's maximum issue age. Add must refuse before inserting, which
            ' leaves the row count unchanged.
            screen.Control("txtIssueAge").Text = "120"
            screen.Click("btnAdd")
            Assert.Contains("age", boxes.AllText.ToLower())
            Assert.Equal(before.Rows.Count, screen.Cases().Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TheADBAmountIsCheckedAgainstTheRiderRowForTheIssueAge()
        ' ADB amounts up to 5,000 to issue age 30, up to 100,000 to issue age 65.
        Using screen As New InputScreen("UPDATE tbl06EditRiders SET MaxIssAge = 30, MaxFaceAmount = 5000 WHERE PlanID = 1 AND Rider = 1",
                                        "INSERT INTO tbl06EditRiders VALUES (1, 1, 65, 1000, 100000)"), boxes As New ModalBoxes()
            ' Case 1: Whole Life, issue age 45.
            screen.Click("btnFirst")
            screen.Click("ADBToolStripMenuItem")
            screen.Control("txtADB").Text = "10000"
            screen.Click("btnProcess")
            Assert.Equal({"The illustration has been processed."}, boxes.Texts)

            ' At 45 the rider row up to age 65 allows up to 100,000. At 25 the row up to age 30
            ' applies, and the same 10,000 breaks its 5,000 limit.
            screen.Control("txtIssueAge").Text = "25"
            screen.Click("btnProcess")
            Assert.Equal("The ADB is greater than the maximum allowed.", boxes.Texts.Last())
        End Using
    End Sub

    <Fact>
    Public Sub SaveAddAndDeleteChangeTheCaseTable()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            Dim view As BraviTor.IInput = screen.Form
            screen.Control("txtName").Text = "Renamed Insured"
            screen.Click("btnFirst")
            ' No box means that leaving the case saved the edit without any prompt.
            Assert.Equal("", boxes.AllText)
            ' The form opened on the newest case, so the rename lands on the last row.
            Assert.Equal("Renamed Insured", screen.Cases().Rows.Cast(Of DataRow).Last()("Name"))

            Dim count = screen.Cases().Rows.Count
            screen.Click("btnAdd")
            Assert.Equal(count + 1, screen.Cases().Rows.Count)
            ' Rows(count) is the added row with the highest CaseID, and the form moves onto it.
            Assert.Equal(CInt(screen.Cases().Rows(count)("CaseID")), view.CaseID)

            ' Delete asks first. Answering Yes lets it remove the case just added.
            boxes.Answer = DialogResult.Yes
            screen.Click("btnDelete")
            Assert.Equal(count, screen.Cases().Rows.Count)
        End Using
    End Sub

End Class
