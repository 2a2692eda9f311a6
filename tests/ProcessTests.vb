''' <summary>
''' A case entered on the input form, added, and run with Process, as a user does: the save
''' writes tbl01UI, the run computes the case from it, and the report shows the saved case.
''' </summary>
Public Class ProcessTests

    ''' <summary>Chooses the list item a user would click, by its text.</summary>
    Private Shared Sub Choose(screen As InputScreen, list As String, text As String)
        Dim box = DirectCast(screen.Control(list), ComboBox)
        box.SelectedIndex = Enumerable.Range(0, box.Items.Count).First(Function(i) box.GetItemText(box.Items(i)) = text)
    End Sub

    <Fact>
    Public Sub AWholeLifeCaseAddedOnTheFormIsProcessedAndPreviewed()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            ' The form opens on the annuity case; the user picks Whole Life and fills it in.
            screen.Click("WholeLifeToolStripMenuItem")
            screen.Control("txtName").Text = "Ann Example"
            Choose(screen, "ddlTobacco", "NonTobacco")
            Choose(screen, "ddlDivOption", "Cash")
            Choose(screen, "ddlAssessment", "Annual")
            screen.Control("txtIssueAge").Text = "30"
            DirectCast(screen.Control("rbFaceAmount"), RadioButton).Checked = True
            screen.Control("txtAmount").Text = "50000"
            screen.Click("btnAdd")
            screen.Click("btnProcess")
            Assert.Equal({"The illustration has been processed."}, boxes.Texts)

            ' 19 per 1000 at age 30, less the 1.00 reduction from 50,000 on; dividend 1.74 per 1000.
            Dim year1 As DataRow = TestData.Output("SELECT * FROM tbl08Detail WHERE TypeID IS NULL ORDER BY Dur").Rows(0)
            Assert.Equal({"31", "900.00", "50,000", "87"}, {year1("Age").ToString, year1("GtdOutlay"), year1("GtdDB"), year1("NonGtdCashDiv")})

            ' The saved case stores no product code, yet its report opens.
            screen.Click("AllPagesToolStripMenuItem")
            Using window = Application.OpenForms.OfType(Of BriraVik.Report)().Single()
                Assert.Equal("Case ID: " & screen.Cases().Rows.Cast(Of DataRow).Last()("CaseID").ToString, window.Text)
                Assert.Contains("Ann Example", window.Controls(0).Text)
                Assert.Matches("\n     1   31     900.00     50,000       0.00", window.Controls(0).Text)
            End Using
            Assert.Single(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AGivenPremiumWithNoBandsBuysTheFaceItPaysFor()
        Using screen As New InputScreen("UPDATE tbl01UI SET AmountDefined = 1, GrossPremium = 275 WHERE CaseID = 1",
                                        "UPDATE tbl06Products SET PolicyFee = 10 WHERE ProdID = 1",
                                        "DELETE FROM tbl03BandList WHERE ProdID = 1"), boxes As New ModalBoxes()
            screen.Click("btnFirst")
            screen.Click("btnProcess")
            Assert.Contains("Could not find banding premium reduction.  Processing will continue without reduction.", boxes.Texts)
            Assert.Equal("The illustration has been processed.", boxes.Texts.Last())

            ' 275 less the 10 policy fee buys 10 units at 26.50 per 1000.
            Dim year1 As DataRow = TestData.Output("SELECT * FROM tbl08Detail WHERE TypeID IS NULL ORDER BY Dur").Rows(0)
            Assert.Equal({"275.00", "10,000"}, {year1("GtdOutlay"), year1("GtdDB")})
        End Using
    End Sub

    <Fact>
    Public Sub AnAnnuityAddedOnTheFormIsProcessed()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            screen.Click("btnFirst")
            screen.Click("FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem")
            screen.Control("txtIssueAge").Text = "55"
            screen.Control("txtMaturityAge").Text = "65"
            screen.Control("txtIssueDate").Text = "1/15/2024"
            screen.Control("txtRate").Text = "3"
            screen.Control("txtInitPrem").Text = "10000"
            screen.Control("txtModalPrem").Text = "1000"
            screen.Click("btnAdd")
            screen.Click("btnProcess")
            Assert.Equal({"The illustration has been processed."}, boxes.Texts)

            ' Year 1: 10,000 at the 1% guarantee less the 7% surrender charge, and at 3% current.
            Dim year1 As DataRow = TestData.Output("SELECT * FROM tbl08DetailAnnuity WHERE TypeID IS NULL ORDER BY Dur").Rows(0)
            Assert.Equal({"56", "10,000.00", "10,100.00", "9,393.00", "10,300.00"}, {year1("AttAge"), year1("PremPaidYr"), year1("GtdAccountValue"), year1("GtdSurrValue"), year1("NonGtdAccountValue")})
        End Using
    End Sub

End Class
