''' <summary>
''' The illustration calculation as another program calls it, CClient.TrafficCop on a case, checked
''' against the shipped rates worked by hand (20_products.sql, 21_rates.sql) in what the run writes
''' to the output database.
''' </summary>
Public Class CalculationTests

    <Fact>
    Public Sub WholeLifeCaseWritesPremiumsCashValuesAndDividends()
        Using data As New TestData(), boxes As New ModalBoxes()
            ' Case 1: Whole Life, male 45, NonTobacco, 10,000 face, annual, cash dividends.
            Assert.True(New BraviTor.CClient().TrafficCop(1))

            Dim years As DataTable = TestData.Output("SELECT * FROM tbl08Detail WHERE TypeID IS NULL ORDER BY Dur")
            ' Years 1-10, every fifth year, and the last (age 100).
            Assert.Equal(Enumerable.Range(1, 10).Concat({15, 20, 25, 30, 35, 40, 45, 50, 55}), years.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Dur"))))
            Dim year1 As DataRow = years.Rows(0)
            ' Premium 26.50 per 1000 (4 + 0.5 * 45) on 10 units, no band reduction below 25,000.
            Assert.Equal("265.00", year1("GtdOutlay"))
            Assert.Equal("10,000", year1("GtdDB"))
            ' No cash value in the first two years; year 3 is 1000 * 3 / 55 = 54.55 per 1000.
            Assert.Equal("0.00", year1("GtdNetCV"))
            Assert.Equal("545.50", years.Rows(2)("GtdNetCV"))
            ' Dividend at attained age 46: 0.5 + 0.04 * 46 = 2.34 per 1000, paid in cash.
            Assert.Equal("23", year1("NonGtdCashDiv"))
            Assert.Equal("N/A", year1("NonGtdDivAccum"))
            ' Padded with spacer rows to the 33 lines of the page.
            Assert.Equal(33, TestData.Output("SELECT * FROM tbl08Detail").Rows.Count)

            Dim cashValue As DataRow = TestData.Output("SELECT * FROM tbl08SummaryTrad WHERE ValueType = 'G' AND ValueID = 1").Rows(0)
            Assert.Equal("1,818", cashValue("Year_10"))
            Assert.Equal("3,636", cashValue("Year_20"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TermCaseWritesLevelThenYearlyPremiumsWithTheBandReduction()
        Using data As New TestData(), boxes As New ModalBoxes()
            ' Case 2: Term to 70-10, male 45, NonTobacco, 100,000 face: runs to age 70.
            Assert.True(New BraviTor.CClient().TrafficCop(2))

            Dim years As DataTable = TestData.Output("SELECT * FROM tbl08DetailTerm WHERE TypeID IS NULL ORDER BY Dur")
            Assert.Equal(25, CInt(years.Rows(years.Rows.Count - 1)("Dur")))
            ' Level 4.55 per 1000 less the 0.30 reduction for 100,000 and over.
            Assert.Equal("425.00", years.Rows(0)("GtdOutlay"))
            Assert.Equal("425.00", years.Rows(9)("GtdOutlay"))
            ' Year 15, attained age 59: 1 + 0.004 * 59 * 59 = 14.92 per 1000, less the reduction.
            Assert.Equal(15, CInt(years.Rows(10)("Dur")))
            Assert.Equal("1,462.00", years.Rows(10)("GtdOutlay"))
            Assert.Equal("100,000", years.Rows(10)("GtdDB"))
            Assert.Equal("N/A", years.Rows(0)("GtdADBOutlay"))

            Dim premium As DataRow = TestData.Output("SELECT * FROM tbl08SummaryTerm WHERE GtdValueID = 1").Rows(0)
            Assert.Equal("425", premium("Year_5"))
            ' Year 20 is also age 65: attained age 64, 17.38 less 0.30.
            Assert.Equal("1,708", premium("Year_65"))
            Assert.Equal("N/A", TestData.Output("SELECT * FROM tbl08SummaryTerm WHERE GtdValueID = 2").Rows(0)("Year_5"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AnnuityAccumulatesThePremiumsAtTheCreditedAndGuaranteedRates()
        Using data As New TestData(), boxes As New ModalBoxes()
            ' Case 3: FPDA - 2%, age 55 to maturity 65, 10,000 first premium then 1,000 a year,
            ' credited 2%, guaranteed 1%.
            Assert.True(New BraviTor.CClient().TrafficCop(3))

            Dim years As DataTable = TestData.Output("SELECT * FROM tbl08DetailAnnuity WHERE TypeID IS NULL ORDER BY Dur")
            Assert.Equal(10, years.Rows.Count)
            Assert.Equal("10,200.00", years.Rows(0)("NonGtdAccountValue"))
            Assert.Equal("10,100.00", years.Rows(0)("GtdAccountValue"))
            ' Less the 7% surrender charge of year 1.
            Assert.Equal("9,486.00", years.Rows(0)("NonGtdSurrValue"))
            ' Year 2: 10,200 * 1.02 + 1,000 * 1.02.
            Assert.Equal("1,000.00", years.Rows(1)("PremPaidYr"))
            Assert.Equal("11,424.00", years.Rows(1)("NonGtdAccountValue"))
            Assert.Equal("11,211.00", years.Rows(1)("GtdAccountValue"))
            ' No surrender charge after year 6.
            Assert.Equal(years.Rows(6)("NonGtdAccountValue"), years.Rows(6)("NonGtdSurrValue"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TermTo25RiderLeavesTheBaseBandReductionInLaterYears()
        Using data As New TestData(), boxes As New ModalBoxes()
            Call New DrareTra.Database().ExecuteSQL("UPDATE tbl01UI SET FaceAmount = 50000, TermTo25Rider = 1, TermTo25RiderUnits = 10000, NumChildren = 2 WHERE CaseID = 1", DrareTra.Database.DBType.Main)

            Assert.True(New BraviTor.CClient().TrafficCop(1))

            ' 26.50 per 1000 less 1.00 for 50,000 and over, every year; the rider has no band.
            Dim years As DataTable = TestData.Output("SELECT * FROM tbl08Detail WHERE TypeID IS NULL ORDER BY Dur")
            Assert.Equal("1,275.00", years.Rows(0)("GtdOutlay"))
            Assert.Equal("1,275.00", years.Rows(1)("GtdOutlay"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ARiderThePlanDefinesNoValuesForAddsNoPremium()
        Using data As New TestData(), boxes As New ModalBoxes()
            ' Term to 70-10 has no ADB values (tbl06ValueDefn ValueID 5).
            Call New DrareTra.Database().ExecuteSQL("UPDATE tbl01UI SET ADB = 1, ADBAmount = 10000 WHERE CaseID = 2", DrareTra.Database.DBType.Main)

            Assert.True(New BraviTor.CClient().TrafficCop(2))

            Assert.Equal("425.00", TestData.Output("SELECT * FROM tbl08DetailTerm WHERE TypeID IS NULL ORDER BY Dur").Rows(0)("GtdOutlay"))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AnErrorWhileReadingTheRatesFailsTheRun()
        Using data As New TestData(), boxes As New ModalBoxes()
            ' The premium's value definition, read after the death benefit's, has no cease value.
            Call New DrareTra.Database().ExecuteSQL("UPDATE tbl06ValueDefn SET CeaseValue = NULL WHERE ProdID = 1 AND ValueID = 1", DrareTra.Database.DBType.Main)

            Assert.False(New BraviTor.CClient().TrafficCop(1))

            Assert.Contains("CO1_bas.ReadInData", boxes.AllText)
            Assert.Equal(0, TestData.Output("SELECT * FROM tbl08Detail").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub MissingPayorRateIsReportedAndNothingIsComputed()
        Using data As New TestData(), boxes As New ModalBoxes()
            ' The payor rates run to payor age 70.
            Call New DrareTra.Database().ExecuteSQL("UPDATE tbl01UI SET IssueAge = 10, PayorBenefit = 1, PayorAge = 75 WHERE CaseID = 1", DrareTra.Database.DBType.Main)

            Assert.False(New BraviTor.CClient().TrafficCop(1))

            Assert.Equal(2, boxes.Texts.Count)
            Assert.StartsWith("Could not find rate for sql:", boxes.Texts(0))
            Assert.Contains("tbl03Payor", boxes.Texts(0))
            Assert.Equal("Invalid Payor Age", boxes.Texts(1))
            Assert.Equal(0, TestData.Output("SELECT * FROM tbl08Detail").Rows.Count)
        End Using
    End Sub

End Class
