Option Strict Off
Option Explicit On
Imports C1.C1Report
Imports DrareTra


''' <summary>
''' Holds the state of one illustration run in module fields and shared globals. TrafficCop clears
''' that state with ResetLocalVariables and then calls MapVariables, ReadInData, and then
''' AccumulateValues or AccumulateValuesAnnuity. Each step reads what the step before it left in
''' those fields, so the steps cannot be reordered or run separately for a new case.
''' </summary>
Module modClient

    Public Const gcintMaxTermLife As Integer = 9
    Public Const gcintMaxTradLife As Integer = 6
    Public Const gcintMaxAnnuity As Integer = 2
    ''' <summary>
    ''' Used twice: MapVariables subtracts it from the fixed 2% renewal rate to get the
    ''' non-guaranteed payout rate (0.02 − 0.005 = 0.015), and AccumulateValuesAnnuity passes it to
    ''' SolveFor as the convergence tolerance.
    ''' </summary>
    Public Const gcsngAnnuityRenewalSpread As Double = 0.005
    Public Const gcsngAnnuityRenewalSpread_New As Double = 0.02
    Public Const gcstrVersion As String = "01"
    Public Const gcstrReportName As String = "OutputReports"
    Public Const gblnDebugOn As Boolean = False

    ''' <summary>
    ''' Filled by GetProductSub through MapVariables. ReadInData loads the rider units and rates
    ''' only when this is True.
    ''' </summary>
    Public gblnTermRider As Boolean
    ''' <summary>
    ''' Taken from the case row only when the term rider is selected and TermTo25RiderUnits is not
    ''' blank; otherwise MapVariables sets it to 0.
    ''' </summary>
    Public gintNumberOfChildren As Integer
    Public gintTermTo25Units As Integer

    ''' <summary>
    ''' Per-thousand term rider rates by duration. ReadInData sizes this to the projection length
    ''' and fills it only when the rider's table type is constant.
    ''' </summary>
    Private masngTermTo25Prem() As Single
    Private madblDivAccumPolicy() As Double
    Private madblNetCV() As Double
    Private madblTotalCVGtd() As Double
    Private madblTotalDBGtd() As Double
    Private madblTotalDBNonGtd() As Double
    Private malngTotalPuaPolicy() As Integer
    Private masngADBPrem() As Single
    Private masngSOMortality() As Single
    Private masngSOMortality2() As Single
    Private masngWPPrem() As Single
    ''' <summary>
    ''' Face amount in thousands, for example 25 for a face of 25,000. PremiumBanding writes it as a
    ''' side effect when it gets a positive product ID. AccumulateValues multiplies the per-thousand
    ''' rates by it, so ReadInData's first-year step must run before accumulation.
    ''' </summary>
    Private mdblUnits As Double
    ''' <summary>
    ''' Case row from tbl01UI, loaded by TrafficCop. MapVariables reads row 0 without a count check,
    ''' so the row must exist before it runs.
    ''' </summary>
    Private dtUI As DataTable
    Private msngADBUnits As Single
    Private msngGIPOUnits As Single
    ''' <summary>
    ''' Premium multiplier for the billing mode: 1 for annual or single premium, otherwise the
    ''' product's SAMode, QMode or MMode value. ReadInData sets it, and the premium, rider and
    ''' annuity accumulations after that step read it.
    ''' </summary>
    Private msngModeFactor As Single
    Private msngPayorUnits As Single
    Private msngPolFee As Single
    Private msngWPUnits As Single
    ''' <summary>
    ''' Short-name lookup of the product type. The value "AN" switches ReadInData's premium schedule
    ''' and totals loop to the annuity paths.
    ''' </summary>
    Private mstrProductType As String
    ''' <summary>
    ''' First policy year that has a dividend. ReadInData zeroes the dividends before it, so a value
    ''' of 3 clears years 1 and 2.
    ''' </summary>
    Private mintFirstDiv As Integer

    ''' <summary>
    ''' Fixed at two elements because ReadInData writes only the first-year term rider premium, at
    ''' index 1. ResetLocalVariables clears it with Array.Clear instead of Erase so it keeps that
    ''' size.
    ''' </summary>
    Public gasngTermTo25TotalPrem(1) As Single
    ''' <summary>
    ''' These two-element holders are indexed at 1 without any ReDim: ReadInData reads the GIPO rate
    ''' at the issue age and the payor rate at the payor age into index 1. They are therefore
    ''' cleared, not erased, between runs.
    ''' </summary>
    Private masngGIPOPrem(1) As Single
    Private masngPayorPrem(1) As Single

    ''' <summary>
    ''' Queries the first tbl02System row on every access. With no rows it returns 0, so dividends
    ''' would then accumulate with no interest.
    ''' </summary>
    Public ReadOnly Property DivAccumRate() As Double
        Get
            Dim ObjDB As New Database
            Dim dblRate As Double
            Dim dtDA02SYS As DataTable = ObjDB.GetDataTable("Select * from tbl02System", Database.DBType.Client)
            If dtDA02SYS.Rows.Count > 0 Then
                dblRate = CDbl(dtDA02SYS.Rows(0).Item("DivAccumRate"))
            End If
            Return dblRate
        End Get
    End Property

    ''' <summary>
    ''' Replays the annuity account value at one rate, pdblRate, over pintYears and applies that
    ''' year's surrender charge, without the rounding that AccumulateValuesAnnuity uses. SolveFor
    ''' calls it to find the single rate that reproduces a target surrender value, so both methods
    ''' must accumulate premiums the same way.
    ''' </summary>
    Private Function GetAccumPrem(ByVal pdblRate As Double, ByVal pintYears As Integer) As Double

        Dim plngDur As Integer
        Dim pdblbef As Double
        Dim pdblAccum As Double

        For plngDur = 1 To pintYears

            ' Keeps the value from the start of the last year, because the surrender formula below
            ' credits 10% of it back.
            If plngDur = pintYears Then
                pdblbef = pdblAccum
            End If

            ' In year 1 only the renewal-size premium (index 2) is accumulated as a modal premium;
            ' the excess of the first premium over it earns a full year of interest. Example: a
            ' first premium of 10,000 and a renewal of 100 give 100 modal plus 9,900 × (1 + rate).
            If plngDur = 1 Then
                pdblAccum = pdblAccum + gadblBasePrem(2) * SDDAngleN(pdblRate, 1, msngModeFactor)
                pdblAccum = pdblAccum + (gadblBasePrem(1) - gadblBasePrem(2)) * (1 + pdblRate)
            Else
                ' Later years roll the prior value forward one year and add that year's modal
                ' premium accumulation.
                pdblAccum = pdblAccum * (1 + pdblRate) + gadblBasePrem(plngDur) * SDDAngleN(pdblRate, 1, msngModeFactor)
            End If

        Next

        ' Surrender value is value × (1 − SC) + 10% of the prior-year value × SC. Example: 10,000
        ' with a prior value of 9,500 and SC 0.06 gives 9,400 + 57 = 9,457.
        pdblAccum = pdblAccum * (1 - gasngSC(pintYears)) + 0.1 * pdblbef * gasngSC(pintYears)
        GetAccumPrem = pdblAccum

    End Function
    ''' <summary>
    ''' Secant search for the rate at which GetAccumPrem over pintYears equals pdblResult. p0 and p1
    ''' are the two starting rates, and f0 and f1 are how far each misses the target. It returns
    ''' once the last two misses are within TOL of each other, or once a step moves the rate by less
    ''' than pdblYieldTol. After pintMaxIterations rounds it raises error 20000.
    ''' </summary>
    Private Function SolveFor(ByVal pdblResult As Double, ByVal p0 As Double, ByVal p1 As Double, ByVal TOL As Double, ByVal pintMaxIterations As Integer, Optional ByVal pintYears As Integer = 10, Optional ByVal pdblYieldTol As Double = 0.00001) As Double

        Dim p2 As Double
        Dim f0 As Double
        Dim f1 As Double

        Dim i As Integer

        p2 = pdblResult
        f0 = GetAccumPrem(p0, pintYears) - pdblResult
        f1 = GetAccumPrem(p1, pintYears) - pdblResult

        Do While i <= pintMaxIterations

            ' When the last two misses are nearly equal, the secant step would divide by almost
            ' zero, so p1 is returned as it stands.
            If Math.Abs(f1 - f0) < TOL Then
                SolveFor = p1
                Exit Function
            End If

            ' Follows the line through (p0, f0) and (p1, f1) to zero. Example: a miss of 20 at
            ' 0.04 and −10 at 0.02 gives p2 = 0.02 + 10 × 0.02 / 30 ≈ 0.02667.
            p2 = p1 - f1 * ((p1 - p0) / (f1 - f0))

            ' Returns the new guess when the older miss f0 is under TOL, or when the step from p1
            ' is below pdblYieldTol.
            If Math.Abs(f0) < TOL Or Math.Abs(p2 - p1) < pdblYieldTol Then
                SolveFor = p2
                Exit Function
            End If

            ' Shifts the pair so the two newest guesses drive the next step; only the new guess
            ' needs a fresh GetAccumPrem call.
            i = i + 1
            p0 = p1
            f0 = f1
            p1 = p2

            f1 = GetAccumPrem(p2, pintYears) - pdblResult

        Loop

        '   Solution has not converged after the maximum number of iterations
        Err.Raise(20000, "SolveFor", "The number of iterations has been attained and no successful result has been achieved.")

    End Function
    ''' <summary>
    ''' Builds the rate-table column name for a format type by joining letters with the numeric
    ''' values of the gender, underwriting and tobacco arguments. For example, RateGT with gender 1
    ''' and tobacco 2 gives "G1T2". An unknown format gives an empty string.
    ''' </summary>
    Private Function SetFormat(ByVal pintType As Integer, ByVal pintGender As CIllus.eGenderConstants, ByRef pintTobacco As CIllus.eTobacco, ByVal pintUW As CIllus.eUnderwriting) As String

        Select Case pintType
            Case CIllus.eRateFormat.RateZ
                Return "Z"
            Case CIllus.eRateFormat.RateT
                Return "T" & pintTobacco
            Case CIllus.eRateFormat.RateU
                Return "U" & pintUW
            Case CIllus.eRateFormat.RateG
                Return "G" & pintGender
            Case CIllus.eRateFormat.RateUT
                Return "U" & pintUW & "T" & pintTobacco
            Case CIllus.eRateFormat.RateGT
                Return "G" & pintGender & "T" & pintTobacco
            Case CIllus.eRateFormat.RateGU
                Return "G" & pintGender & "U" & pintUW
            Case CIllus.eRateFormat.RateGUT
                Return "G" & pintGender & "U" & pintUW & "T" & pintTobacco
            Case Else
                Return ""
        End Select

    End Function
    ' Gets the payout factor for the current death benefit for the ten year guarenteed.
    Private Function GetPayoutFactor(ByVal pstrType As String, ByVal pintDur As Integer) As Single
        ' Returns a payout per 1,000 of value at duration pintDur. It chains Dx through the first
        ' pintDur mortality rates, builds a life annuity backward from the end of masngSOMortality
        ' to pintDur + 1, and builds an interest-only annuity for the first pintDur years. It then
        ' divides 1,000 by mode × (AX + Dx × AXX) and rounds to 2 places.
        Dim plngDur As Integer

        Dim pudtDBDef As New SaltRecursive

        Dim sngIntRate As Single
        Dim sngDx As Single
        Dim sngAX As Single
        Dim sngAXX As Single

        sngIntRate = 0.01

        '  Choose the guaranteed payout factor
        If UCase(pstrType) = "G" Then
            pudtDBDef.dblIntRate = sngIntRate
        Else
            ' Type "G" fixes the rate at 1%. Any other type uses the larger of 1% and
            ' gsngNonGtdSORate, for example 1.5% when that rate is 0.015.
            If sngIntRate > gsngNonGtdSORate Then
                pudtDBDef.dblIntRate = sngIntRate
            Else
                pudtDBDef.dblIntRate = gsngNonGtdSORate
            End If
        End If

        ' Dx starts at 1 and is chained at an annual mode. The mode switches to 12 before the
        ' annuity factors are built, and that same mode multiplies the final divisor, so the order
        ' of these settings matters.
        sngDx = 1

        'Set Defaults
        pudtDBDef.intPremMode = 1

        '----------------------------------------------------------------------------------------
        '  Calculate DX up to endpoint of current duration
        '----------------------------------------------------------------------------------------
        For plngDur = 1 To pintDur
            ' masngSOMortality holds rates per 1,000, hence the division.
            pudtDBDef.dblMortalityRateX_1 = masngSOMortality(plngDur) / 1000
            ' Calc_Dx returns the next Dx from the current one, using the mortality rate set on
            ' the object just before the call.
            sngDx = pudtDBDef.Calc_Dx(sngDx)
        Next plngDur

        '----------------------------------------------------------------------------------------
        '  Calculate annuity-due factor from the end of the mortality table back to current duration plus 1
        '----------------------------------------------------------------------------------------
        sngAXX = 0
        sngAX = 0
        pudtDBDef.intPremMode = 12

        ' Net single premiums without loadings
        pudtDBDef.dblNP = 1
        ' Runs from the last index of masngSOMortality, which ReadInData sizes to 116 −
        ' gintAgeAtMaturity, down to pintDur + 1. Each step folds one more year into AXX.
        For plngDur = 116 - gintAgeAtMaturity To pintDur + 1 Step -1

            pudtDBDef.dblMortalityRate = masngSOMortality(plngDur) / 1000
            sngAXX = pudtDBDef.CalcLifeAnnuity(sngAXX, False)
        Next plngDur

        '----------------------------------------------------------------------------------------
        '  Calculate interest factor from anniversary  up to current duration
        '----------------------------------------------------------------------------------------
        For plngDur = 1 To pintDur
            ' AX accumulates the interest-only annuity over the first pintDur years, at the same
            ' mode and rate as AXX.
            sngAX = pudtDBDef.CalcIntAnnuity(sngAX, True)
        Next plngDur

        '----------------------------------------------------------------------------------------
        '  Discount the interest factor to the current duration times the AXX factor
        '----------------------------------------------------------------------------------------
        GetPayoutFactor = RoundFn(1000 / (pudtDBDef.intPremMode * sngAX + pudtDBDef.intPremMode * sngDx * sngAXX), 2)

    End Function

    ' Returns a single premium at duration and interest.
    Private Function SDDAngleN(ByVal psngInterest As Single, ByVal pintDur As Integer, ByVal pintMode As Integer) As Single
        ' Accumulates pintDur steps of the interest annuity at psngInterest for the given mode,
        ' then grows the total by (1 + i)^pintDur. With pintDur 1 at 3%, the annuity total is
        ' multiplied by 1.03. Callers multiply a premium by the result to value one year of modal
        ' payments.
        Dim plngDur As Integer

        Dim pudtSD As New SaltRecursive

        Dim sngTA As Single

        pudtSD.dblIntRate = psngInterest

        ' Setsalt defaults
        pudtSD.intPremMode = CShort(pintMode)

        sngTA = 0

        ' Net single premiums without loadings
        pudtSD.dblNP = 1

        For plngDur = 1 To pintDur
            sngTA = pudtSD.CalcIntAnnuity(sngTA, True)
        Next plngDur

        SDDAngleN = sngTA * ((1 + psngInterest) ^ pintDur)

    End Function
    ''' <summary>
    ''' Copies the case row in dtUI into the shared fields the rest of the run reads. TrafficCop
    ''' must load dtUI and set genuProductType first, because the annuity and non-annuity split
    ''' below depends on it. It returns True once the fields are mapped; a failed conversion passes
    ''' its exception to the caller.
    ''' </summary>
    Private Function MapVariables(ByVal plngCaseID As Integer) As Boolean

        Dim strSQL As String

        Dim ObjDB As Database

        Dim dtDA02SYS As DataTable

        Dim i As Integer
        Dim dtUT01User As DataTable

        MapVariables = False

        ObjDB = New Database

        ' Gender is set before the GetProductSub call because that routine uses it, through the
        ' ByRef argument, to choose the male or female product ID.
        gintGender = CInt(dtUI.Rows(0).Item("Gender").ToString)
        GetProductSub(gintGender, genuProdID, gintSubCode, gblnAdb, gblnWaiver, gblnPayor, gblnGIPO, gblnTermRider, gsngADBUnits, gintPayorAge, CInt(dtUI.Rows(0).Item("CaseID").ToString))

        gintIssueAge = CInt(dtUI.Rows(0).Item("IssueAge").ToString)
        genuState = CInt(dtUI.Rows(0).Item("StateCode").ToString)

        If genuProductType = CIllus.eProductType.ProductAnnuity Then
            ' CurrentRate is stored as a percentage. A value of 4.5 becomes 0.045 here and "4.00"
            ' in the display string, which shows half a point less.
            gsngCurrentAccumRate = CSng(dtUI.Rows(0).Item("CurrentRate").ToString) * 0.01
            gstrCurrentRate = Format(CSng(dtUI.Rows(0).Item("CurrentRate").ToString) - 0.5, "#0.00##")
            gsngCurrentAccumRateRenewal = 0.02
            ' Non-guaranteed payout rate = 2% renewal − 0.5% spread = 1.5%. ReadInData later
            ' raises all three rates to the product's guaranteed interest if that is higher.
            gsngNonGtdSORate = gsngCurrentAccumRateRenewal - gcsngAnnuityRenewalSpread
            gintAgeAtMaturity = CInt(dtUI.Rows(0).Item("MaturityAge").ToString)
            gdatIssueDate = CDate(dtUI.Rows(0).Item("IssueDate").ToString)
            ' The maturity date keeps the issue month and day and adds the years between issue age
            ' and maturity age. For example, issue age 60 and maturity age 90 add 30 years to the
            ' issue year.
            gdatMaturityDate = Month(gdatIssueDate) & "/" & Day(gdatIssueDate) & "/" & (Year(gdatIssueDate) + gintAgeAtMaturity - gintIssueAge)
            gdblInitPrem = CDbl(dtUI.Rows(0).Item("SinglePremium").ToString)
            ' Only the four flexible-premium annuities take a renewal premium. The single-premium
            ' annuity gets 0, so its premium schedule in ReadInData is the initial premium alone.
            If genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2 Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity_1Pct Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2_1Pct Then
                gdblRenewalPrem = CDbl(dtUI.Rows(0).Item("GrossPremium").ToString)
            Else
                gdblRenewalPrem = 0
            End If
        Else
            ' Traditional and term cases take the dividend settings. The accumulation rate comes
            ' from the DivAccumRate property, a second query of tbl02System, and a missing system
            ' row leaves the dividend factor and the first dividend year at 0.
            gintDivOption = CInt(dtUI.Rows(0).Item("DivOption").ToString)
            gsngDivAccumRate = CSng(DivAccumRate)
            dtDA02SYS = ObjDB.GetDataTable("Select * from tbl02System", Database.DBType.Client)
            If dtDA02SYS.Rows.Count > 0 Then
                gsngDivFactor = CSng(dtDA02SYS.Rows(0).Item("PercentOfDiv").ToString)
                mintFirstDiv = CInt(dtDA02SYS.Rows(0).Item("FirstYearDividend").ToString)
            Else
                gsngDivFactor = 0
                mintFirstDiv = 0
            End If
            gdatMaturityDate = #1/1/1990#
        End If

        ' A tobacco value of 0 or less maps to TobNA.
        If CInt(dtUI.Rows(0).Item("Tobacco").ToString) > 0 Then
            gintTobacco = CInt(dtUI.Rows(0).Item("Tobacco").ToString)
        Else
            gintTobacco = CIllus.eTobacco.TobNA
        End If

        ' The single-premium annuity is forced to single-premium mode whatever the Mode column
        ' says, which gives a mode factor of 1 in ReadInData.
        If genuProdID = CClient.eProdID.ProdIDSinglePremAnnuity Then
            gintMode = CIllus.eMode.ModeSinglePremium
        Else
            gintMode = CInt(dtUI.Rows(0).Item("Mode").ToString)

        End If

        ' These four products always illustrate a given face of 1,000. Other products read
        ' GrossPremium or FaceAmount depending on AmountDefined, and that choice also sets
        ' gintAmountChoice.
        If genuProdID = CClient.eProdID.ProdIDFFreshStart Or genuProdID = CClient.eProdID.ProdIDMFreshStart Or genuProdID = CClient.eProdID.ProdIDFNewHorizons80 Or genuProdID = CClient.eProdID.ProdIDMNewHorizons80 Then
            gdblAmountGiven = 1000
            gintAmountChoice = CIllus.ePremiumFace.pfGivenFace
        Else
            If CInt(dtUI.Rows(0).Item("AmountDefined").ToString) = AmountOptions.GrossAmount Then
                gdblAmountGiven = CDbl(dtUI.Rows(0).Item("GrossPremium").ToString)
            Else
                gdblAmountGiven = CDbl(dtUI.Rows(0).Item("FaceAmount").ToString)
            End If
            gintAmountChoice = CInt(dtUI.Rows(0).Item("AmountDefined").ToString)
        End If

        ' Rider units are read only when the column is not blank and GetProductSub flagged the
        ' rider.
        If dtUI.Rows(0).Item("TermTo25RiderUnits").ToString <> "" And gblnTermRider Then
            gintTermTo25Units = CInt(dtUI.Rows(0).Item("TermTo25RiderUnits").ToString)
            gintNumberOfChildren = CInt(dtUI.Rows(0).Item("NumChildren").ToString)
        Else
            gintTermTo25Units = 0
            gintNumberOfChildren = 0
        End If

        ' ADB units come from the case row. With no ADB, the display text is set to 0, replacing
        ' the -1 that TrafficCop set.
        If dtUI.Rows(0).Item("ADBAmount").ToString <> "" And gblnAdb Then
            msngADBUnits = CInt(dtUI.Rows(0).Item("ADBAmount").ToString)
        Else
            msngADBUnits = 0
            gstrADBText = 0
        End If

        gsngMembershipDues = CSng(dtUI.Rows(0).Item("MembershipDues").ToString)
        gstrInsuredName = dtUI.Rows(0).Item("Name").ToString
        gstrCouncil = dtUI.Rows(0).Item("Council").ToString
        gstrLocatedAt = dtUI.Rows(0).Item("CouncilLocation").ToString
        glngCaseID = CLng(dtUI.Rows(0).Item("CaseID").ToString)
        glngUserID = CLng(dtUI.Rows(0).Item("UserID").ToString)
        gstrPreparedBy = dtUI.Rows(0).Item("UserID").ToString

        ' The preparer's address and phone come from the tbl01User row matching UserID.
        strSQL = "SELECT tbl01User.* From tbl01User WHERE ((tbl01User.UserID)=" & glngUserID & ")"

        dtUT01User = ObjDB.GetDataTable(strSQL, Database.DBType.Client)

        ' All four address slots start as a single space, so unused lines still print as blank
        ' lines.
        For i = 0 To 3
            gastrAddress(i) = " "
        Next

        If dtUT01User.Rows.Count > 0 Then
            ' Filled lines are packed from slot 0 upward, and i counts the slots used.
            i = 0
            If Not IsDBNull(dtUT01User.Rows(0).Item("Address1").ToString) Then
                gastrAddress(i) = dtUT01User.Rows(0).Item("Address1").ToString
                If gastrAddress(i) = "" Then

                    'This would cause the label to spread the address lines to the next label
                    gastrAddress(i) = " "

                End If
                i = i + 1
            End If

            If Not IsDBNull(dtUT01User.Rows(0).Item("Address2").ToString) Then
                gastrAddress(i) = dtUT01User.Rows(0).Item("Address2").ToString
                If gastrAddress(i) = "" Then

                    'This would cause the label to spread the address lines to the next label
                    gastrAddress(i) = " "

                End If
                i = i + 1
            End If

            If Not IsDBNull(dtUT01User.Rows(0).Item("City").ToString) Or Not IsDBNull(dtUT01User.Rows(0).Item("State").ToString) Or Not IsDBNull(dtUT01User.Rows(0).Item("Zip").ToString) Then
                ' City, state short name and ZIP are joined on one line. The state value goes
                ' through GetEnteredValue with 0 as the fallback before the lookup.
                gastrAddress(i) = dtUT01User.Rows(0).Item("City").ToString & sysLU(CIllus.eLookupDescription.LookupState, CInt(GetEnteredValue(dtUT01User.Rows(0).Item("State"), 0)), "SN") & " " & dtUT01User.Rows(0).Item("Zip").ToString
                If gastrAddress(i) = "" Then

                    'This would cause the label to spread the address lines to the next label
                    gastrAddress(i) = " "

                End If
                i = i + 1
            End If
            If Not IsDBNull(dtUT01User.Rows(0).Item("Telephone").ToString) Then
                gastrAddress(i) = Format(dtUT01User.Rows(0).Item("Telephone").ToString, "###-###-####")
                If gastrAddress(i) = "" Then

                    'This would cause the label to spread the address lines to the next label
                    gastrAddress(i) = " "

                End If
                i = i + 1
            End If

        End If

        MapVariables = True

    End Function


    ''' <summary>
    ''' Loads the product's rate tables into the ByRef arrays and sets the first-year totals and
    ''' rider premiums. It returns the number of projection years, which TrafficCop stores as
    ''' gintLastDur. It returns 0 when no initial premium exists for the issue age. It returns -1
    ''' when the payor rate is missing, when update edits reject a solved face, or when an exception
    ''' is caught.
    ''' </summary>
    Public Function ReadInData(ByVal pintProdId As Integer, ByVal pintSubCode As Integer, ByVal pintAge As Integer, ByVal pintGender As CIllus.eGenderConstants, ByVal pintTobacco As CIllus.eTobacco, ByRef pasngPrem() As Single, ByRef pasngCV() As Single, ByRef pasngDiv() As Single, ByRef pasngNSP() As Single, ByRef psngDB() As Single, ByVal pintUW As CIllus.eUnderwriting, ByRef pasngPuaDiv() As Single, ByRef pasngE96SP() As Single) As Integer

        Dim dtDA06PROD As DataTable
        Dim dtDA02OPTDEF As DataTable
        Dim dtDA03INITPREM As DataTable
        Dim dtDA01PRODCODE As DataTable
        Dim drw As DataRow() = Nothing

        Dim fintGPeriod As Integer
        Dim lintStartPeriod As Integer
        Dim lintLookupID As Integer

        Dim lstrFormatDB As String

        Dim lintSubCode As Integer

        Dim lintTermMaturity As Integer

        Dim lintPremPeriod As Integer

        Dim lstrSOKey As String
        Dim strSOAccKey As String
        Dim strSOCashKey As String
        Dim lstrGenderKey As String

        Dim sngReduction As Single
        Dim sngRiderReduction As Single

        Dim strSQL As String

        Dim ObjDB As Database

        Dim rowValue As DataRow()

        Try

            ' Pushed here and popped in Finally. The early Exit Function paths also run Finally,
            ' so each exit pops it.
            gerrHandler.Push("CO1_bas.ReadInData")

            ObjDB = New Database

            ReadInData = 0

            strSQL = "SELECT tbl06Products.* From tbl06Products WHERE (((tbl06Products.ProdID)=" & pintProdId & ") AND ((tbl06Products.SubCode)=" & pintSubCode & ")); "
            ' Rows(0) of this product query is read without a count check, so the product and sub
            ' code must exist in tbl06Products.
            dtDA06PROD = ObjDB.GetDataTable(strSQL, Database.DBType.Client)

            ' Set the mode factor and initial member fee divisor
            If gintMode = CIllus.eMode.ModeAnnual Or gintMode = CIllus.eMode.ModeSinglePremium Then
                msngModeFactor = 1
                gsngMemberFeeFactor = 1
            ElseIf gintMode = CIllus.eMode.ModeSemiAnnual Then
                msngModeFactor = dtDA06PROD.Rows(0).Item("SAMode").ToString
                gsngMemberFeeFactor = 2
            ElseIf gintMode = CIllus.eMode.ModeQuarterly Then
                msngModeFactor = dtDA06PROD.Rows(0).Item("QMode").ToString
                gsngMemberFeeFactor = 4
            ElseIf gintMode = CIllus.eMode.ModeMonthly Then
                msngModeFactor = dtDA06PROD.Rows(0).Item("MMode").ToString
                gsngMemberFeeFactor = 12
            End If

            ' Read in the guaranteed interest and set everything to the guaranteed
            ' interest rate if necessary.
            gsngGtdInterest = CSng(dtDA06PROD.Rows(0).Item("GtdInterest").ToString)

            ' Each working rate is floored at the product's guaranteed interest. For example, a 2%
            ' renewal rate becomes 3% when GtdInterest is 0.03.
            If gsngGtdInterest > gsngCurrentAccumRateRenewal Then
                gsngCurrentAccumRateRenewal = gsngGtdInterest
            End If

            If gsngGtdInterest > gsngCurrentAccumRate Then
                gsngCurrentAccumRate = gsngGtdInterest
            End If

            If gsngGtdInterest > gsngNonGtdSORate Then
                gsngNonGtdSORate = gsngGtdInterest
            End If

            gstrFormNumber = dtDA06PROD.Rows(0).Item("FormNumber").ToString
            gstrPlanName = dtDA06PROD.Rows(0).Item("PlanName").ToString
            msngPolFee = CSng(dtDA06PROD.Rows(0).Item("PolicyFee").ToString)

            mstrProductType = sysLU(CIllus.eLookupDescription.LookupProdType, CInt(dtDA06PROD.Rows(0).Item("ProdType").ToString), "SN")
            genuReportType = CInt(dtDA06PROD.Rows(0).Item("ReportType").ToString)
            genuReportTypeCP = CInt(dtDA06PROD.Rows(0).Item("ReportTypeCP").ToString)

            ' PUA table keys are built only for non-annuity products on the paid-up-additions
            ' option, and only the PUA read further down uses them.
            If mstrProductType <> "AN" And gintDivOption = CIllus.eDividendOptions.DivPUA Then
                lstrSOKey = "LSP" & "-" & dtDA06PROD.Rows(0).Item("ValMortNSPField").ToString
                strSOAccKey = "E96SP" & "-" & dtDA06PROD.Rows(0).Item("ValMortNSPField").ToString
                strSOCashKey = "CashDiv" & "-" & dtDA06PROD.Rows(0).Item("ValMortNSPField").ToString
            End If

            '  Go thru the ValueDefn file looking at all variables
            strSQL = "SELECT tbl06ValueDefn.* From tbl06ValueDefn WHERE (((tbl06ValueDefn.ProdID)=" & pintProdId & ") AND ((tbl06ValueDefn.SubCode)=" & pintSubCode & ")) Order By tbl06ValueDefn.ValueID;"

            ' From here on, dtDA06PROD holds the value-definition rows ordered by ValueID; the
            ' product row is no longer in it.
            dtDA06PROD = ObjDB.GetDataTable(strSQL, Database.DBType.Client)

            ' The ValueID 8 row sets the projection length and supplies the death benefit table
            ' below.
            rowValue = dtDA06PROD.Select("[ValueID]=8")
            If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportAnnuity Then
                ' Annuity reports run from issue age to maturity age, so issue age 55 and maturity
                ' age 90 give 35 years.
                fintGPeriod = gintAgeAtMaturity - gintIssueAge
            ElseIf rowValue.Length > 0 Then
                ' CeaseDefn 6 uses the span to maturity age. The other values read CeaseValue,
                ' which is taken as an age when CeaseUnits is UnitAge: CeaseValue 100 at issue age
                ' 35 gives 65 years, and the age-based results are floored at 0.
                If CInt(rowValue(0).Item("CeaseDefn")) = 6 Then
                    fintGPeriod = gintAgeAtMaturity - gintIssueAge
                ElseIf CInt(rowValue(0).Item("CeaseDefn")) = 0 Then
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        fintGPeriod = MAX(CInt(rowValue(0).Item("CeaseValue")) - pintAge, 0)
                    Else
                        fintGPeriod = MAX(CInt(rowValue(0).Item("CeaseValue")), 0)
                    End If
                Else
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        fintGPeriod = MAX(fintGPeriod - pintAge, 0)
                    End If
                End If
            End If

            ' ReDim drops old contents, so each projection array starts at zero with indexes 0 to
            ' fintGPeriod. The ADB and waiver rate arrays take a fixed 0–121 range, and
            ' masngSOMortality matches the range that GetPayoutFactor walks.
            ReDim gadblBasePrem(fintGPeriod)
            ReDim gadblADBPrem(fintGPeriod)
            ReDim malngTotalPuaPolicy(fintGPeriod)
            ReDim madblDivAccumPolicy(fintGPeriod)
            ReDim madblTotalDBGtd(fintGPeriod)
            ReDim madblTotalDBNonGtd(fintGPeriod)
            ReDim madblTotalCVGtd(fintGPeriod)
            ReDim madblNetCV(fintGPeriod)
            ReDim gadblTotalDB(fintGPeriod)
            ReDim masngADBPrem(121)
            ReDim gadblWPPrem(fintGPeriod)
            ReDim masngWPPrem(121)
            ReDim masngTermTo25Prem(fintGPeriod)
            ReDim masngSOMortality(116 - gintAgeAtMaturity)
            ReDim gasngSC(fintGPeriod)

            ' Death benefit
            Select Case CInt(rowValue(0).Item("ValueVariation"))
                Case CIllus.eTableType.TableAgeDur
                    ' Death benefit rates by duration come from tbl05DB column "Age <issue age>",
                    ' for durations 1 to the projection length.
                    ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl05DB", "Age " & pintAge, "Dur", 1, psngDB, 1, fintGPeriod, pintProdId, pintSubCode)
                Case CIllus.eTableType.TableConstant
                    For lintPremPeriod = 1 To fintGPeriod
                        psngDB(lintPremPeriod) = CSng(rowValue(0).Item("ConstantValue"))
                    Next
                Case CIllus.eTableType.TableNone
                    For lintPremPeriod = 1 To fintGPeriod
                        psngDB(lintPremPeriod) = 0
                    Next
                Case Else
                    Err.Raise(vbObjectError + 100, , "Invalid input 'ValueVariation'.")
            End Select


            ' The projection length is returned now and kept in lintTermMaturity, because
            ' fintGPeriod is reused for each rider's own period below.
            ReadInData = fintGPeriod
            lintTermMaturity = fintGPeriod

            '----------------------------------------------------------------------------------------
            '  Read in the premium
            '----------------------------------------------------------------------------------------
            rowValue = dtDA06PROD.Select("[ValueID]=1")
            lintStartPeriod = 1
            fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
            gintPremiumCease = fintGPeriod
            ' gintPremiumCease records how many years premiums are payable. An age-based cease
            ' value becomes years from issue: 65 at issue age 40 gives 25.
            If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                fintGPeriod = MAX(fintGPeriod - pintAge, 0)
                gintPremiumCease = fintGPeriod
            End If

            If mstrProductType = "AN" Then
                ' For annuities, CeaseDefn 9 stretches premium payments to maturity.
                If CInt(rowValue(0).Item("CeaseDefn")) = 9 Then
                    fintGPeriod = lintTermMaturity
                End If
                For lintPremPeriod = lintStartPeriod To fintGPeriod
                    If lintPremPeriod = lintStartPeriod Then
                        ' The first period carries the initial premium plus the renewal premium
                        ' for that year's remaining modes. With initial 10,000, renewal 100 and a
                        ' mode factor of 12, year 1 is 10,000 + 1,100 = 11,100 and each later year
                        ' is 1,200.
                        pasngPrem(lintPremPeriod) = gdblInitPrem + gdblRenewalPrem * (msngModeFactor - 1)
                    Else
                        pasngPrem(lintPremPeriod) = gdblRenewalPrem * msngModeFactor
                    End If
                Next
                ' Years after premiums cease are zeroed up to maturity.
                For lintPremPeriod = fintGPeriod + 1 To lintTermMaturity
                    pasngPrem(lintPremPeriod) = 0
                Next
            Else
                strSQL = "SELECT * FROM tbl03InitPrem " & vbCrLf & "WHERE ((tbl03InitPrem.ProdID)=" & pintProdId & ") AND ((tbl03InitPrem.SubCode)=" & pintSubCode & ") " & vbCrLf & "ORDER BY tbl03InitPrem.Age"
                dtDA03INITPREM = ObjDB.GetDataTable(strSQL, Database.DBType.Client)
                ' The rate column is chosen by the ValueID 1 format type, for example "G1T2" for
                ' gender-and-tobacco rates.
                lstrFormatDB = SetFormat(CInt(rowValue(0).Item("FormatType")), pintGender, pintTobacco, pintUW)

                ' The table has one row per issue age, and the same level rate is copied into
                ' every premium year.
                drw = dtDA03INITPREM.Select("[Age]=" & pintAge)
                For lintPremPeriod = lintStartPeriod To fintGPeriod
                    If drw.Length > 0 Then
                        pasngPrem(lintPremPeriod) = CSng(drw(0).Item(lstrFormatDB).ToString)
                    Else
                        ' With no rate for this age the run stops with 0. TrafficCop treats that
                        ' as no projection, so nothing is accumulated.
                        pasngPrem(lintPremPeriod) = 0
                        ReadInData = 0
                        Exit Function
                    End If
                Next
                ' Ultimate premiums, if any, continue from the year after the level period.
                lintStartPeriod = fintGPeriod + 1
            End If

            ' The ValueID 3 ultimate-premium table is read only when premiums stop before
            ' maturity. It covers lintStartPeriod through the cease period, keyed by attained age
            ' from issue age + lintStartPeriod − 1.
            If gintPremiumCease < lintTermMaturity Then
                rowValue = dtDA06PROD.Select("[ValueID]=3")
                If rowValue.Length > 0 Then
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                    ' gintPremiumCease takes the longer of the two periods, unless the ultimate
                    ' cease is age-based; then it becomes years from issue age.
                    gintPremiumCease = MAX(gintPremiumCease, fintGPeriod)
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        fintGPeriod = MAX(fintGPeriod - pintAge, 0)
                        gintPremiumCease = fintGPeriod
                    End If
                    ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl03UltPrem", "G" & pintGender & "T" & pintTobacco, "Age", lintStartPeriod, pasngPrem, pintAge + lintStartPeriod - 1, fintGPeriod + pintAge, pintProdId, pintSubCode)
                End If
            End If

            '----------------------------------------------------------------------------------------
            '  Read in the Accidental Death Benefit Riders
            '----------------------------------------------------------------------------------------
            If gblnAdb Then
                rowValue = dtDA06PROD.Select("[ValueID]=5")
                If rowValue.Length > 0 Then
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        ' Rider cease ages subtract one more year than the base plan does: cease
                        ' age 65 at issue age 40 gives 24 years.
                        fintGPeriod = MAX(fintGPeriod - pintAge - 1, 0)
                    End If
                    lintStartPeriod = 1
                    lstrFormatDB = SetFormat(CInt(rowValue(0).Item("FormatType")), pintGender, pintTobacco, pintUW)
                    ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl03ADB", lstrFormatDB, "Age", lintStartPeriod, masngADBPrem, pintAge + lintStartPeriod - 1, fintGPeriod + pintAge, pintProdId, pintSubCode)
                End If
            End If

            '----------------------------------------------------------------------------------------
            '  Read in the Waiver Premium
            '----------------------------------------------------------------------------------------
            If gblnWaiver Then
                rowValue = dtDA06PROD.Select("[ValueID]=4")
                If rowValue.Length > 0 Then
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        fintGPeriod = MAX(fintGPeriod - pintAge - 1, 0)
                    End If
                    ' Waiver premiums never run past the base premium period, because of this MIN.
                    fintGPeriod = MIN(gintPremiumCease, fintGPeriod)
                    lintStartPeriod = 1
                    lstrFormatDB = SetFormat(CInt(rowValue(0).Item("FormatType")), pintGender, pintTobacco, pintUW)
                    ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl03WP", lstrFormatDB, "Age", lintStartPeriod, masngWPPrem, pintAge + lintStartPeriod - 1, fintGPeriod + pintAge, pintProdId, pintSubCode)
                End If
            End If

            If gblnPayor Then
                rowValue = dtDA06PROD.Select("[ValueID]=6")
                If rowValue.Length > 0 Then
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))

                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        fintGPeriod = MAX(fintGPeriod - pintAge - 1, 0)
                    End If
                    fintGPeriod = MIN(gintPremiumCease, fintGPeriod)

                    ' Premium
                    lintStartPeriod = 1
                    ' A single payor rate, for payor age gintPayorAge, is read into index 1 of
                    ' masngPayorPrem.
                    ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl03Payor", "Age " & pintAge, "PayorAge", 1, masngPayorPrem, gintPayorAge, gintPayorAge, pintProdId, pintSubCode)
                    ' A zero rate means no rate was found for that payor age. The run stops with
                    ' -1 and sets gblnPayorSetFocus for the caller.
                    If masngPayorPrem(1) = 0 Then
                        MsgBox("Invalid Payor Age")
                        ReadInData = -1
                        gblnPayorSetFocus = True
                        Exit Function
                    End If

                End If
            End If

            'Guaranteed Increasing Purchase Option
            If gblnGIPO Then
                rowValue = dtDA06PROD.Select("[ValueID]=7")
                If rowValue.Length > 0 Then
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                        fintGPeriod = MAX(fintGPeriod - pintAge - 1, 0)
                    End If
                    fintGPeriod = MIN(gintPremiumCease, fintGPeriod)
                    lintStartPeriod = 1
                    lstrFormatDB = SetFormat(CInt(rowValue(0).Item("FormatType")), pintGender, pintTobacco, pintUW)
                    ' GIPO uses a single rate at the issue age, so only index 1 of the two-element
                    ' masngGIPOPrem is filled.
                    ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl03GIR", lstrFormatDB, "Age", lintStartPeriod, masngGIPOPrem, pintAge + lintStartPeriod - 1, pintAge + lintStartPeriod - 1, pintProdId, pintSubCode)
                End If
            End If

            ' Term to 25 Rider
            If gblnTermRider Then
                rowValue = dtDA06PROD.Select("[ValueID]=11")
                If rowValue.Length > 0 Then
                    fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                    If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                    End If
                    fintGPeriod = MIN(gintPremiumCease, fintGPeriod)
                    lintStartPeriod = 1
                    ' Only a constant-rate term rider is loaded. Any other table type leaves the
                    ' rates at the zeros from ReDim.
                    If CInt(rowValue(0).Item("ValueVariation")) = CIllus.eTableType.TableConstant Then
                        For lintPremPeriod = 1 To fintGPeriod
                            masngTermTo25Prem(lintPremPeriod) = CSng(rowValue(0).Item("ConstantValue"))
                        Next
                    End If
                End If
            End If

            '----------------------------------------------------------------------------------------
            '  Read in the Cash Value
            '----------------------------------------------------------------------------------------
            rowValue = dtDA06PROD.Select("[ValueID]=10")
            If rowValue.Length > 0 Then
                fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                    fintGPeriod = MAX(fintGPeriod - pintAge, 0)
                End If


                ' Cash value tables are keyed by a replacement sub code. Graded benefit products
                ' in Pennsylvania use the state code; the listed low product IDs and the graded
                ' and single-premium whole life products use the tobacco class. The original sub
                ' code is held in lintSubCode.
                If (pintProdId = CClient.eProdID.ProdIDMGradedBenefit Or pintProdId = CClient.eProdID.ProdIDFGradedBenefit) And genuState = CIllus.eStates.StatePennsylvania Then
                    lintSubCode = pintSubCode
                    pintSubCode = genuState
                ElseIf pintProdId <= CClient.eProdID.ProdIDFFinalExp Or pintProdId = CClient.eProdID.ProdIDMGradedBenefit Or pintProdId = CClient.eProdID.ProdIDFGradedBenefit Or pintProdId = CClient.eProdID.ProdIDMSinglePremWL Or pintProdId = CClient.eProdID.ProdIDFSinglePremWL Then
                    lintSubCode = pintSubCode
                    pintSubCode = pintTobacco
                End If

                Select Case CInt(rowValue(0).Item("ValueVariation"))
                    Case CIllus.eTableType.TableAgeDur
                        ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl04GCV", "Age " & pintAge, "Dur", 1, pasngCV, 1, fintGPeriod, pintProdId, pintSubCode)
                        'Change permanently if necessary
                        If pasngCV(fintGPeriod - 1) > 0 And pasngCV(fintGPeriod) = 0 Then
                            ' When the last value is 0 after a positive one, it becomes 1,000 per
                            ' thousand: rates of 980 then 0 become 980 then 1,000.
                            pasngCV(fintGPeriod) = 1000
                        End If

                    Case CIllus.eTableType.TableAttainedAge
                        ' Attained-age cash values come from tbl04GCV_AA in the gender-tobacco
                        ' column, for ages issue age + 1 to issue age + the projection years.
                        ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl04GCV_AA", "G" & pintGender & "T" & pintTobacco, "Age", 1, pasngCV, pintAge + 1, pintAge + fintGPeriod, pintProdId, pintSubCode)
                        'Change permanently if necessary
                        If pasngCV(fintGPeriod - 1) > 0 And pasngCV(fintGPeriod) = 0 Then
                            pasngCV(fintGPeriod) = 1000
                        End If

                    Case CIllus.eTableType.TableConstant
                        For lintPremPeriod = 1 To fintGPeriod
                            pasngCV(lintPremPeriod) = CSng(rowValue(0).Item("ConstantValue"))
                        Next
                    Case CIllus.eTableType.TableNone
                        For lintPremPeriod = 1 To fintGPeriod
                            pasngCV(lintPremPeriod) = 0
                        Next
                    Case Else
                        Err.Raise(vbObjectError + 100, , "Invalid input 'ValueVariation'.")

                End Select

            End If

            If lintSubCode <> pintSubCode Then
                pintSubCode = lintSubCode
            End If

            'Set CV to zero in first two years
            'except for the single premium reports
            If fintGPeriod >= 2 And UpgradeSupport.CIllus_definst.genuReportType <> CIllus.eReportType.ReportSPWL Then
                ' fintGPeriod is used as the loop counter here, so its earlier value is lost. The
                ' later steps re-read it or use lintTermMaturity instead.
                For fintGPeriod = 1 To 2
                    pasngCV(fintGPeriod) = 0
                Next
            End If

            '----------------------------------------------------------------------------------------
            '  Read in the Dividends
            '----------------------------------------------------------------------------------------
            rowValue = dtDA06PROD.Select("[ValueID]=9")
            If rowValue.Length > 0 Then
                fintGPeriod = CInt(rowValue(0).Item("CeaseValue"))
                If CInt(rowValue(0).Item("CeaseUnits")) = CIllus.eTableUnitDefinition.UnitAge Then
                    fintGPeriod = MAX(fintGPeriod - pintAge, 0)
                End If

                If pintProdId <= CClient.eProdID.ProdIDFFinalExp Or pintProdId = CClient.eProdID.ProdIDMGradedBenefit Or pintProdId = CClient.eProdID.ProdIDFGradedBenefit Then
                    lintSubCode = pintSubCode
                    pintSubCode = pintTobacco
                End If

                Select Case CInt(rowValue(0).Item("ValueVariation"))
                    Case CIllus.eTableType.TableAgeDur
                        ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl02Divs", "Age " & pintAge, "Dur", 1, pasngDiv, 1, fintGPeriod, pintProdId, 2)
                    Case CIllus.eTableType.TableAttainedAge
                        ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl02Divs_AA", "G" & pintGender & "T" & pintTobacco, "Age", 1, pasngDiv, pintAge + 1, pintAge + fintGPeriod, pintProdId, pintSubCode)
                    Case CIllus.eTableType.TableConstant
                        For lintPremPeriod = 1 To fintGPeriod
                            pasngDiv(lintPremPeriod) = CSng(rowValue(0).Item("ConstantValue"))
                        Next
                    Case Else
                        Err.Raise(vbObjectError + 100, , "Invalid input 'ValueVariation'.")

                End Select

                ' Dividends before the first dividend year are zeroed. mintFirstDiv 3 clears years
                ' 1 and 2; 0 or 1 clears nothing.
                For lintPremPeriod = 1 To mintFirstDiv - 1
                    pasngDiv(lintPremPeriod) = 0
                Next

            Else
                ' Without a dividend definition the option falls back to cash. That also keeps the
                ' PUA step below, which is the only later use of rowValue, from running with an
                ' empty rowValue.
                gintDivOption = CIllus.eDividendOptions.DivCash
            End If


            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                If gintGender = CIllus.eGenderConstants.GenderMale Then
                    lstrGenderKey = "M"
                Else
                    lstrGenderKey = "F"
                End If

                ' Annuity mortality comes from tbl07Annuity, column M2000 or F2000, for attained
                ' ages from maturity age to 115. That is 116 − gintAgeAtMaturity rates, matching
                ' the size of masngSOMortality.
                ReadAgeDur(CIllus.eTableType.TableAttainedAge, "tbl07Annuity", lstrGenderKey & "2000", "AA", 1, masngSOMortality, gintAgeAtMaturity, 115, -999, -999)

                ' Read Surrender Charge for product
                ReadAgeDur(CIllus.eTableType.TableDur, "tbl04SC", "Z", "Dur", 1, gasngSC, 1, 6, pintProdId, pintSubCode)
                ' Surrender charges cover years 1–6 only. Later years up to maturity are zero, so
                ' from year 7 the surrender value equals the account value.
                For lintPremPeriod = 7 To lintTermMaturity
                    gasngSC(lintPremPeriod) = 0
                Next
            End If


            If gintDivOption = CIllus.eDividendOptions.DivPUA Then
                ' Net single premiums are read from index 0, the issue age, through maturity. Both
                ' tables are pinned at 1,000 at maturity and one year past it. AccumulateValues
                ' divides by pasngE96SP for every year through maturity.
                ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl02PuaDiv", lstrSOKey, "AA", 0, pasngNSP, pintAge, lintTermMaturity + pintAge, -999, -999)
                pasngNSP(lintTermMaturity) = 1000
                pasngNSP(lintTermMaturity + 1) = 1000
                ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl02PuaDiv", strSOAccKey, "AA", 0, pasngE96SP, pintAge, lintTermMaturity + pintAge, -999, -999)
                pasngE96SP(lintTermMaturity) = 1000
                pasngE96SP(lintTermMaturity + 1) = 1000
                ReadAgeDur(CInt(rowValue(0).Item("ValueVariation")), "tbl02PuaDiv", strSOCashKey, "AA", 1, pasngPuaDiv, pintAge + 1, (lintTermMaturity + pintAge), -999, -999)
            End If

            ' NSP values are rounded to 5 places for every year, whether or not PUA values were
            ' read.
            For lintPremPeriod = 1 To lintTermMaturity
                pasngNSP(lintPremPeriod) = RoundFn(pasngNSP(lintPremPeriod), 5)
            Next

            '----------------------------------------------------------------------------------------
            '  Carry the premiums, death benefit, cash value into the totals
            '----------------------------------------------------------------------------------------
            For lintPremPeriod = 1 To lintTermMaturity

                ' Total Death benefits
                If lintPremPeriod = 1 Then

                    ' Year 1 fixes the face, base premium and rider units, and later years derive
                    ' their premiums from them. Annuities take the premium schedule as the base
                    ' premium, with no death benefit.
                    If genuProductType = CIllus.eProductType.ProductAnnuity Then
                        gblnResetFace = False
                        gadblTotalDB(lintPremPeriod) = 0
                        gadblBasePrem(lintPremPeriod) = pasngPrem(lintPremPeriod)
                    Else

                        'Are we going in face amount or back into units which is total premium

                        If gintAmountChoice = CIllus.ePremiumFace.pfGivenFace Then


                            'find premium reduction from first year billed or deducted premium
                            'and back into the gross premium
                            gadblBasePrem(lintPremPeriod) = RoundFn(modClient.PremiumBanding(genuProdID, gintSubCode, pasngPrem(lintPremPeriod), True, gdblAmountGiven, msngModeFactor, msngPolFee, sngReduction), 2)

                            ' The PremiumBanding call above turns the given face and per-thousand
                            ' rate into a modal gross premium, and leaves the band reduction in
                            ' sngReduction for later years. Example: face 25,000, rate 40,
                            ' reduction 2, fee 30, mode 1 gives 980.
                            gadblTotalDB(lintPremPeriod) = gdblAmountGiven
                            gdblAmountSolved = gadblBasePrem(lintPremPeriod)
                        ElseIf gintAmountChoice = CIllus.ePremiumFace.pfGivenPremium Then

                            ' With a given premium, PremiumBanding works back to a face. Example:
                            ' 980 with rate 40, fee 30 and a band from 25,000 with reduction 2
                            ' gives 25,000.
                            gadblTotalDB(lintPremPeriod) = RoundFn(modClient.PremiumBanding(genuProdID, gintSubCode, pasngPrem(lintPremPeriod), False, gdblAmountGiven, msngModeFactor, msngPolFee, sngReduction), 2)
                            gadblBasePrem(lintPremPeriod) = gdblAmountGiven
                            ' gblnResetFace is True only while CallUpdateEdits checks the solved
                            ' face. A rejected face ends the run with -1, with the flag cleared
                            ' again.
                            gblnResetFace = True
                            gdblAmountSolved = gadblTotalDB(lintPremPeriod)
                            If Not gobjEvents.CallUpdateEdits() Then
                                gblnResetFace = False
                                ReadInData = -1
                                Exit Function
                            End If
                            gblnResetFace = False

                        End If
                    End If

                    If gblnAdb Or gblnGIPO Or gblnPayor Or gblnWaiver Or gblnTermRider Then

                        ' Rider limit rows come from tbl06EditRiders for every non-zero rider and
                        ' are matched to the product through its LookupID. That is why
                        ' tbl06Products is read again here.
                        dtDA02OPTDEF = ObjDB.GetDataTable("SELECT tbl06EditRiders.PlanID AS Plan, tbl06EditRiders.Rider, tbl06EditRiders.MaxFaceAmount AS MaxofMaxface From tbl06EditRiders WHERE (((tbl06EditRiders.Rider) <> 0)) ORDER BY tbl06EditRiders.Rider;", Database.DBType.Client)

                        dtDA01PRODCODE = ObjDB.GetDataTable("SELECT * FROM tbl06Products WHERE (((tbl06Products.ProdID)=" & CInt(genuProdID) & "));", Database.DBType.Client)

                        lintLookupID = CInt(dtDA01PRODCODE.Rows(0).Item("LookupID").ToString)

                        If gblnAdb Then

                            rowValue = dtDA02OPTDEF.Select("[Rider] = 1 And Plan = " & lintLookupID)
                            If rowValue.Length > 0 Then
                                ' ADB units are capped at the plan's maximum face, and the capped
                                ' figure replaces the ADB display text.
                                If CSng(rowValue(0).Item("MaxofMaxface").ToString) < msngADBUnits Then
                                    msngADBUnits = CSng(rowValue(0).Item("MaxofMaxface").ToString)
                                    gstrADBText = msngADBUnits
                                End If
                            End If

                        End If


                        If gblnGIPO Then
                            rowValue = dtDA02OPTDEF.Select("[Rider] = 3 And Plan = " & lintLookupID)
                            ' GIPO, payor and waiver units start at the first-year face and are
                            ' capped the same way: a face of 50,000 with a maximum of 25,000 gives
                            ' 25,000 units.
                            msngGIPOUnits = gadblTotalDB(1)

                            If rowValue.Length > 0 Then
                                If CSng(rowValue(0).Item("MaxofMaxface").ToString) < msngGIPOUnits Then
                                    msngGIPOUnits = CSng(rowValue(0).Item("MaxofMaxface").ToString)
                                End If
                            End If
                        End If

                        If gblnPayor Then
                            rowValue = dtDA02OPTDEF.Select("[Rider] = 4 And Plan = " & lintLookupID)
                            msngPayorUnits = gadblTotalDB(1)
                            If rowValue.Length > 0 Then
                                If CSng(rowValue(0).Item("MaxofMaxface").ToString) < msngPayorUnits Then
                                    msngPayorUnits = CSng(rowValue(0).Item("MaxofMaxface").ToString)
                                End If
                            End If
                        End If


                        If gblnWaiver Then
                            rowValue = dtDA02OPTDEF.Select("[Rider] = 2 And Plan = " & lintLookupID)
                            msngWPUnits = gadblTotalDB(1)


                            If rowValue.Length > 0 Then
                                If CSng(rowValue(0).Item("MaxofMaxface").ToString) < msngWPUnits Then
                                    msngWPUnits = CSng(rowValue(0).Item("MaxofMaxface").ToString)
                                End If
                            End If
                        End If
                    Else

                        ' With no riders, the first-year rates and units are cleared so the rider
                        ' premiums below come out as 0.
                        masngPayorPrem(lintPremPeriod) = 0
                        msngPayorUnits = 0
                        masngGIPOPrem(lintPremPeriod) = 0
                        msngGIPOUnits = 0
                        masngADBPrem(lintPremPeriod) = 0
                        msngADBUnits = 0
                        masngWPPrem(lintPremPeriod) = 0
                        msngWPUnits = 0
                        masngTermTo25Prem(lintPremPeriod) = 0
                        gintTermTo25Units = 0
                    End If

                    'Compute premiums for payor, GIPO and term rider
                    'the results are a total policy premium values not pre-thousand values
                    If msngPayorUnits <> 0 Then
                        ' Rider premium = rate per thousand × units × mode factor / 1,000, rounded
                        ' to cents. A rate of 2.50 on 25,000 at mode 1 gives 62.50.
                        gadblPayorPrem(lintPremPeriod) = RoundFn(masngPayorPrem(lintPremPeriod) * msngPayorUnits * msngModeFactor / 1000, 2)
                    Else
                        gadblPayorPrem(lintPremPeriod) = 0
                    End If

                    If msngGIPOUnits <> 0 Then
                        gadblGIPOPrem(lintPremPeriod) = RoundFn(masngGIPOPrem(lintPremPeriod) * msngGIPOUnits * msngModeFactor / 1000, 2)
                    Else
                        gadblGIPOPrem(lintPremPeriod) = 0
                    End If

                    If gintTermTo25Units <> 0 Then
                        ' The term rider premium reuses PremiumBanding in given-face mode, with
                        ' product ID -5 and no policy fee. A non-positive ID leaves mdblUnits
                        ' alone, so the base plan's units survive.
                        gasngTermTo25TotalPrem(lintPremPeriod) = RoundFn(PremiumBanding(-5, gintSubCode, masngTermTo25Prem(lintPremPeriod), True, gintTermTo25Units, msngModeFactor, 0, sngRiderReduction), 2)
                    End If


                Else
                    'Else leg of all the If's for first year
                    gadblTotalDB(lintPremPeriod) = gadblTotalDB(lintPremPeriod - 1)

                    ' Later years carry the first-year death benefit forward unchanged.
                    If genuProductType = CIllus.eProductType.ProductAnnuity Then
                        gadblBasePrem(lintPremPeriod) = pasngPrem(lintPremPeriod)
                    Else

                        If pasngPrem(lintPremPeriod) <= 0 Then
                            gadblBasePrem(lintPremPeriod) = 0
                        Else
                            ' Later base premiums apply the year-1 band reduction to that year's
                            ' rate: face 25,000, rate 40, reduction 2, fee 30, mode 1 gives 980.
                            ' Years without a rate stay 0, and results are floored at 0.
                            gadblBasePrem(lintPremPeriod) = MAX(RoundFn(((gadblTotalDB(1) * (pasngPrem(lintPremPeriod) - sngReduction)) / 1000 + msngPolFee) * msngModeFactor, 2), 0)
                        End If


                    End If
                End If


                'Compute the premiums for the rest of the riders
                'These results are the total policy values not per-thousand values
                If msngADBUnits <> 0 Then
                    ' The ADB premium is computed for every year from that year's rate, using
                    ' units already capped in year 1.
                    gadblADBPrem(lintPremPeriod) = RoundFn(masngADBPrem(lintPremPeriod) * msngADBUnits * msngModeFactor / 1000, 2)
                Else
                    gadblADBPrem(lintPremPeriod) = 0
                End If

                If msngWPUnits <> 0 Then
                    gadblWPPrem(lintPremPeriod) = RoundFn(masngWPPrem(lintPremPeriod) * msngWPUnits * msngModeFactor / 1000, 2)
                Else
                    msngWPUnits = 0
                End If

                ' Annuities skip the total premium step.
                If mstrProductType = "AN" Then
                    GoTo Not_Next_Row
                End If


                'Total Premium
                If lintPremPeriod = 1 Then
                    ' Dues are divided by the number of payments a year, so 24 with monthly mode
                    ' gives 2.00. Only year 1 gets a total premium.
                    gsngMembershipDues = RoundFn(gsngMembershipDues / gsngMemberFeeFactor, 2)
                    gadblTotalPrem(lintPremPeriod) = gsngMembershipDues + gadblBasePrem(lintPremPeriod) + gadblADBPrem(lintPremPeriod) + gadblWPPrem(lintPremPeriod) + gadblGIPOPrem(lintPremPeriod) + gadblPayorPrem(lintPremPeriod) + gasngTermTo25TotalPrem(lintPremPeriod)
                End If

Not_Next_Row:
            Next

        Catch ex As Exception

            ' The run stops here, so no duration is returned for the caller to accumulate.
            ReadInData = -1
            gerrHandler.HandleError(ex)

        Finally
            gerrHandler.Pop()
        End Try

    End Function
    ''' <summary>
    ''' Runs one illustration for a case: it clears state, loads the case and system rows, maps the
    ''' case, reads rates, then accumulates values for the report type. gblnSuccessRun becomes True
    ''' only when ReadInData returns a positive length. FS and T25 reports stop after ReadInData,
    ''' annuity reports use AccumulateValuesAnnuity, and the others use AccumulateValues.
    ''' </summary>
    Public Sub TrafficCop(ByVal plngCaseID As Integer, Optional ByVal pstrDataDatabase As String = "", Optional ByVal pstrOutputDatabase As String = "")


        ' Working arrays with indexes 0 to 121, passed by reference to ReadInData and then to the
        ' accumulators, which read the values ReadInData wrote.
        Dim asngPrem(121) As Single
        Dim asngCV(121) As Single
        Dim asngDiv(121) As Single
        Dim asngNSP(121) As Single
        Dim asngDB(121) As Single
        Dim asngPuaDiv(121) As Single
        Dim asngE96SP(121) As Single

        Dim ObjDB As Database
        Dim dtDA00SYS As DataTable


        ObjDB = New Database

        ' Reset comes first, so no arrays, units or flags are left over from a previous case.
        ResetLocalVariables()

        dtUI = ObjDB.GetDataTable("Select * from tbl01UI Where CaseID = " & plngCaseID, Database.DBType.Client)
        dtDA00SYS = ObjDB.GetDataTable("Select * from tbl00System", Database.DBType.Client)
        ' The valid date comes from the first tbl00System row, which is read without a count
        ' check.
        gdatValidDate = CDate(dtDA00SYS.Rows(0)("ValidDate").ToString)
        glngCaseID = plngCaseID
        gstrCurrentRate = ""
        ' The product type must be set before MapVariables, which branches on it.
        genuProductType = CInt(dtUI.Rows(0).Item("ProductType").ToString)
        gblnPayorSetFocus = False
        ' -1 marks that no ADB text has been set yet; MapVariables or ReadInData replace it.
        gstrADBText = -1

        If MapVariables(plngCaseID) Then

            gintLastDur = ReadInData(genuProdID, gintSubCode, gintIssueAge, gintGender, gintTobacco, asngPrem, asngCV, asngDiv, asngNSP, asngDB, CIllus.eUnderwriting.UndStandard, asngPuaDiv, asngE96SP)

            ' A length of 0 or less (missing rate, payor failure, rejected face or caught error)
            ' leaves gblnSuccessRun False, as ResetLocalVariables set it.
            If gintLastDur > 0 And UpgradeSupport.CIllus_definst.genuReportType <> CIllus.eReportType.ReportFS And UpgradeSupport.CIllus_definst.genuReportType <> CIllus.eReportType.ReportT25 And UpgradeSupport.CIllus_definst.genuReportType <> CIllus.eReportType.ReportAnnuity Then
                AccumulateValues(asngPrem, asngCV, asngDiv, asngNSP, asngDB, asngPuaDiv, asngE96SP)
                gblnSuccessRun = True
            ElseIf gintLastDur > 0 And (UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFS Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportT25) Then
                gblnSuccessRun = True
            ElseIf gintLastDur > 0 And UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportAnnuity Then
                AccumulateValuesAnnuity(asngPrem, asngDB)
                gblnSuccessRun = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns the module and shared state to empty values. Dynamic arrays are released with Erase,
    ''' so ReadInData must ReDim them before use. Fixed-size arrays that are indexed without a ReDim
    ''' are cleared in place with Array.Clear, so they keep their length.
    ''' </summary>
    Public Sub ResetLocalVariables()

        UpgradeSupport.CIllus_definst.gerrHandler.Push("modclient.ResetLocalVariables")

        System.Array.Clear(gasngTermTo25TotalPrem, 0, gasngTermTo25TotalPrem.Length)
        Erase gadblADBPrem
        gblnTermRider = False
        gintNumberOfChildren = 0
        gintTermTo25Units = 0
        Erase masngTermTo25Prem
        Erase madblDivAccumPolicy
        Erase madblNetCV
        Erase madblTotalCVGtd
        Erase madblTotalDBGtd
        Erase madblTotalDBNonGtd
        Erase malngTotalPuaPolicy
        Erase masngADBPrem
        System.Array.Clear(masngGIPOPrem, 0, masngGIPOPrem.Length)
        System.Array.Clear(masngPayorPrem, 0, masngPayorPrem.Length)
        Erase masngSOMortality
        Erase masngSOMortality2
        Erase masngWPPrem

        mdblUnits = 0
        msngADBUnits = 0
        msngGIPOUnits = 0
        msngModeFactor = 0
        msngPayorUnits = 0
        msngPolFee = 0
        msngWPUnits = 0

        mstrProductType = ""
        mintFirstDiv = 0

        Erase gadblADBPrem
        Erase gadblBasePrem
        System.Array.Clear(gadblGIPOPrem, 0, gadblGIPOPrem.Length)
        System.Array.Clear(gadblPayorPrem, 0, gadblPayorPrem.Length)
        Erase gadblTotalDB
        System.Array.Clear(gadblTotalPrem, 0, gadblTotalPrem.Length)
        Erase gadblWPPrem
        Erase gasngSC
        System.Array.Clear(gastrAddress, 0, gastrAddress.Length)
        gblnAdb = False
        gblnGIPO = False
        gblnPayor = False
        gblnPayorSetFocus = False
        gblnWaiver = False
        gdatIssueDate = System.Date.FromOADate(0)
        gdblAmountGiven = 0
        gdblCurrentYield = 0
        gdblCurrentYieldAt10 = 0
        gdblInitPrem = 0
        gdblRenewalPrem = 0
        gintAgeAtMaturity = 0
        gintAmountChoice = 0
        gintIssueAge = 0
        gintLastDur = 0
        gintPayorAge = 0
        gintPremiumCease = 0
        gintSubCode = 0
        gsngADBUnits = 0
        gsngCurrentAccumRate = 0
        gsngCurrentAccumRateRenewal = 0
        gsngDivAccumRate = 0
        gsngDivFactor = 0
        gsngGtdInterest = 0
        gsngGtdPayout = 0
        gsngNonGtdSORate = 0
        gstrADBText = ""
        gstrCouncil = ""
        gstrCurrentRate = ""
        gstrFormNumber = ""
        gstrInsuredName = ""
        gstrLocatedAt = ""
        gstrPlanName = ""
        gstrPreparedBy = ""
        gblnDisplayError = False
        gblnError = False
        gblnResetFace = False
        gdatValidDate = System.Date.FromOADate(0)
        gdblAmountSolved = 0
        gintDebugFileNum = 0
        UpgradeSupport.CIllus_definst.gintRptCnt = 0
        gblnSuccessRun = False
        glngCaseID = 0

        UpgradeSupport.CIllus_definst.gerrHandler.Pop()

    End Sub
    ''' <summary>
    ''' Converts between face amount and modal premium using the product's tbl03BandList bands. The
    ''' bands are ordered by MinBand and each has a per-thousand Reduction. With pblnFace it returns
    ''' the premium for face pdblTotalInput; otherwise it returns the face that premium buys. The
    ''' reduction used comes back in psngAmountReduced, and a positive product ID also leaves the
    ''' face in thousands in mdblUnits.
    ''' </summary>
    Public Function PremiumBanding(ByVal pintProdId As Integer, ByVal pintSubCode As Integer, ByVal psngPremPerThou As Single, ByVal pblnFace As Boolean, ByVal pdblTotalInput As Double, ByVal psngModeFactor As Single, ByRef psngPolFee As Single, ByRef psngAmountReduced As Single) As Double

        Dim ObjDB As Database
        Dim sngTotal As Double
        Dim dtDA03Banding As DataTable
        Dim strSQL As String
        Dim drw() As DataRow
        Dim intCounter As Integer

        ObjDB = New Database
        strSQL = "Select * from tbl03BandList where ProdID = " & pintProdId & " And SubCode = " & pintSubCode & " Order by MinBand"
        dtDA03Banding = ObjDB.GetDataTable(strSQL, Database.DBType.Client)


        sngTotal = 0


        'If you are going in face amount and taking premiums
        If pblnFace Then

            ' The band whose MinBand–MaxBand range holds the face gives the reduction; no match
            ' means no reduction. Example: face 25,000, Reduction 2, rate 40, fee 30, mode 1 gives
            ' (25,000 × 38 / 1,000 + 30) × 1 = 980.
            drw = dtDA03Banding.Select("[MinBand] <= " & pdblTotalInput & " And [MaxBand] >= " & pdblTotalInput)

            'means that you did not find the band
            If drw.Length = 0 Then
                sngTotal = (pdblTotalInput * psngPremPerThou / 1000 + psngPolFee) * psngModeFactor
                psngAmountReduced = 0
            Else
                sngTotal = (pdblTotalInput * (psngPremPerThou - CSng(drw(0).Item("Reduction").ToString)) / 1000 + psngPolFee) * psngModeFactor
                psngAmountReduced = CSng(drw(0).Item("Reduction").ToString)
            End If
            If pintProdId > 0 Then
                ' Units are the face in thousands, for example 25 for 25,000.
                mdblUnits = pdblTotalInput / 1000
            End If
        Else


            'If only premium given then, this is the hard one
            'it has to find which premium reduction group it
            'belongs in. After, finding the group, then it divids
            'the premium by the size of this group
            If dtDA03Banding.Rows.Count > 0 Then
                intCounter = 0

                'first, remove the policy fee
                pdblTotalInput = pdblTotalInput - psngPolFee * psngModeFactor

                ' The mode's policy fee is removed first, then the rest per mode is divided by the
                ' rate to get a face with no reduction: 980 − 30 = 950, and 950 / 40 × 1,000 =
                ' 23,750.
                sngTotal = ((pdblTotalInput / psngModeFactor) / psngPremPerThou) * 1000
                psngAmountReduced = 0

                ' Walks the bands in MinBand order while the face reaches a band's minimum,
                ' recomputing the face with that band's reduction. Reaching the last band ends the
                ' search there, with a rounded face. Example: with bands from 0 (reduction 0) and
                ' 25,000 (reduction 2), a face of 23,750 passes band 0, stays 23,750, and stops
                ' before 25,000.
                Do Until sngTotal < CDbl(dtDA03Banding.Rows(intCounter)("MinBand").ToString)


                    sngTotal = ((pdblTotalInput / psngModeFactor) / (psngPremPerThou - CSng(dtDA03Banding.Rows(intCounter).Item("Reduction").ToString))) * 1000
                    psngAmountReduced = CSng(dtDA03Banding.Rows(intCounter).Item("Reduction").ToString)
                    If intCounter > dtDA03Banding.Rows.Count Then
                        Exit Do
                    Else
                        intCounter = intCounter + 1
                        If intCounter >= dtDA03Banding.Rows.Count Then
                            If pintProdId > 0 Then
                                mdblUnits = RoundFn(sngTotal / 1000, 3)
                            End If
                            sngTotal = RoundFn(sngTotal, 0)
                            PremiumBanding = sngTotal
                            Exit Function
                        End If

                    End If

                Loop
                'if the increase of the reduction on the premium per thousand
                'moves the total amount to just below the range of the
                'next premium band, then increase the reduction
                If intCounter <= dtDA03Banding.Rows.Count Then
                    ' In the example, the next band gives 950 / 38 × 1,000 = 25,000. That is at
                    ' least 25,000 − 0.01, so the face becomes 25,000 with reduction 2, and the
                    ' units become 25.
                    If ((pdblTotalInput / psngModeFactor) / (psngPremPerThou - CSng(dtDA03Banding.Rows(intCounter).Item("Reduction").ToString))) * 1000 >= CSng(dtDA03Banding.Rows(intCounter)("MinBand").ToString()) - 0.01 Then


                        sngTotal = ((pdblTotalInput / psngModeFactor) / (psngPremPerThou - CSng(dtDA03Banding.Rows(intCounter).Item("Reduction").ToString))) * 1000
                        psngAmountReduced = CSng(dtDA03Banding.Rows(intCounter).Item("Reduction").ToString)
                    End If
                End If
                If pintProdId > 0 Then
                    mdblUnits = RoundFn(sngTotal / 1000, 3)
                End If
                sngTotal = RoundFn(sngTotal, 0)

            Else
                MsgBox("Could not find banding premium reduction.  Processing will continue without reduction.")
                pdblTotalInput = pdblTotalInput - psngPolFee * psngModeFactor
                sngTotal = pdblTotalInput / psngModeFactor / psngPremPerThou * 1000
                If pintProdId > 0 Then
                    mdblUnits = RoundFn(sngTotal / 1000, 3)
                End If

            End If

        End If
        PremiumBanding = sngTotal

    End Function

    ''' <summary>
    ''' Turns per-thousand rates into per-policy guaranteed and non-guaranteed values for each year
    ''' through gintLastDur. It writes detail rows for the printed years, and fills the 5, 10, 20
    ''' and last-age columns of the matching tbl08Summary table. It relies on mdblUnits,
    ''' gadblBasePrem, gsngDivFactor and the dividend option set earlier in the run.
    ''' </summary>
    Private Sub AccumulateValues(ByRef pasngPrem() As Single, ByRef pasngCV() As Single, ByRef pasngDiv() As Single, ByRef pasngNSP() As Single, ByRef pasngdb() As Single, ByRef pasngPuaDiv() As Single, ByRef pasngE96SP() As Single)

        Dim lngFirstYearColOffset As Integer
        ' Local year arrays start at zero, so the year-1 steps that read index intYr − 1 begin
        ' from 0.
        Dim adblAccumNetCV2(121) As Single
        Dim adblNonGtdCashDiv(121) As Double
        Dim asngDivUnits() As Single
        Dim asngAccumDivUnitsPUA() As Single
        Dim asngDivUnitsPUA() As Single
        Dim adblTotalPUA(121) As Single

        Dim asngAnnualCashDiv() As Double

        Dim adblUnits() As Single

        ReDim asngDivUnits(121)
        ReDim asngAccumDivUnitsPUA(121)
        ReDim asngDivUnitsPUA(121)
        ReDim adblUnits(121)
        ReDim asngAnnualCashDiv(121)

        Dim intYr As Integer
        Dim lintYrBar As Integer
        Dim lintYrCtr As Integer
        Dim lintLastAge As Integer
        Dim strTableName As String
        Dim strSQL As String
        Dim strValues As String
        Dim strFields As String
        Dim strLookupReportType As String
        Dim strYear As String

        Dim strCurrency As String
        Dim strNumber As String

        Dim ObjDB As Database
        ObjDB = New Database

        strCurrency = "#,##0.00"
        strNumber = "#,##0"

        lintYrCtr = 0
        lintYrBar = 0

        ' The report database stays open for the whole method and is closed after the padding
        ' rows.
        ObjDB.OpenConnection(Database.DBType.Aspdb)

        'clear the detail table for the report

        If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTerm Then
            ' Each report type has its own detail table, emptied before its rows are rebuilt.
            ObjDB.ExecuteSQL("Delete *.* from tbl08DetailTerm", Database.DBType.Aspdb)
            strTableName = "tbl08DetailTerm"
        ElseIf UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportSPWL Then
            ObjDB.ExecuteSQL("Delete *.* from tbl08DetailSPWL", Database.DBType.Aspdb)
            strTableName = "tbl08DetailSPWL"
        ElseIf UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFE Then
            ObjDB.ExecuteSQL("Delete *.* from tbl08DetailFE", Database.DBType.Aspdb)
            strTableName = "tbl08DetailFE"
        ElseIf UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Then
            ObjDB.ExecuteSQL("Delete *.* from tbl08DetailGB", Database.DBType.Aspdb)
            strTableName = "tbl08DetailGB"
        Else
            ObjDB.ExecuteSQL("Delete *.* from tbl08Detail", Database.DBType.Aspdb)
            strTableName = "tbl08Detail"
        End If


        If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTerm Then
            ' The last summary column is at attained age 65 for term and 70 for the Trad, SPWL, GB
            ' and FE reports; other report types leave it at 0.
            lintLastAge = 65
        ElseIf UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTrad Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportSPWL Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFE Then
            lintLastAge = 70
        End If

        If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTrad Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportSPWL Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTerm Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFE Then

            strLookupReportType = sysLU(CIllus.eLookupDescription.LookupReportType, CInt(genuReportType), "SN")

            ' Summary columns are reset to N/A first, so a column whose year the projection never
            ' reaches stays N/A.
            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET tbl08Summary" + strLookupReportType & ".Year_5 = 'N/A'" + vbCrLf

            strSQL = strSQL & ", tbl08Summary" & strLookupReportType & ".Year_10 = 'N/A'" & vbCrLf

            strSQL = strSQL & ", tbl08Summary" & strLookupReportType & ".Year_20 = 'N/A'" & vbCrLf

            strSQL = strSQL & ", tbl08Summary" & strLookupReportType & ".Year_" & lintLastAge & " = 'N/A';"

            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

        End If

        'Always put out the 5,10, 20 and lastage columns
        'Accumulate the values and headers

        For intYr = 1 To gintLastDur
            'get the total death benefit

            If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Then
                ' Graded benefit, New Jersey and New Hampshire: year 1 is 104.5% of the annual
                ' premium (modal base premium × payments a year), year 2 is half of the full
                ' benefit, and later years are the full benefit. A 50.00 monthly premium gives 600
                ' × 1.045 = 627.00 in year 1.
                If genuState = CIllus.eStates.StateNewJersey Or genuState = CIllus.eStates.StateNewHampshire Then
                    If intYr = 1 Then
                        madblTotalDBGtd(intYr) = RoundFn(CDec(gadblBasePrem(intYr) * gsngMemberFeeFactor * 1.045), 2)
                    ElseIf intYr = 2 Then
                        madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits) * 0.5, 2)
                    Else
                        madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits), 2)
                    End If
                ElseIf genuState = CIllus.eStates.StatePennsylvania Then
                    ' Pennsylvania, issue ages up to 55: 10% then 30% of the benefit in years 1
                    ' and 2. Older ages: the larger of 50 per unit or 125% of annual premium in
                    ' year 1 (10 units and 600 give max(500, 750) = 750), then 150 per unit or
                    ' 270% in year 2.
                    If gintIssueAge <= 55 Then
                        If intYr = 1 Then
                            madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits) * 0.1, 2)
                        ElseIf intYr = 2 Then
                            madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits) * 0.3, 2)
                        Else
                            madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits), 2)
                        End If
                    Else
                        If intYr = 1 Then
                            madblTotalDBGtd(intYr) = RoundFn(MAX(50 * mdblUnits, 1.25 * CDec(gadblBasePrem(intYr) * gsngMemberFeeFactor)), 2)
                        ElseIf intYr = 2 Then
                            madblTotalDBGtd(intYr) = RoundFn(MAX(150 * mdblUnits, 2.7 * CDec(gadblBasePrem(intYr) * gsngMemberFeeFactor)), 2)
                        Else
                            madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits), 2)
                        End If
                    End If
                Else
                    ' Other states: year 1 returns the annual premium, year 2 is half the benefit
                    ' and year 3 three-quarters.
                    If intYr = 1 Then
                        madblTotalDBGtd(intYr) = RoundFn(CDec(gadblBasePrem(intYr) * gsngMemberFeeFactor), 2)
                    ElseIf intYr = 2 Then
                        madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits) * 0.5, 2)
                    ElseIf intYr = 3 Then
                        madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits) * 0.75, 2)
                    Else
                        madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits), 2)
                    End If
                End If
            Else
                ' Other reports use the full per-thousand benefit times the units in every year.
                madblTotalDBGtd(intYr) = RoundFn(CDec(pasngdb(intYr) * mdblUnits), 2)
            End If
            'get the total cash value
            madblTotalCVGtd(intYr) = RoundFn(CDec(pasngCV(intYr) * mdblUnits), 2)
            'get the dividend units and total per policy
            asngDivUnitsPUA(intYr) = RoundFn(CDec(pasngDiv(intYr) * gsngDivFactor), 2)
            ' Both dividend inputs are scaled by the dividend factor. pasngPuaDiv is changed in
            ' place, in the caller's array.
            pasngPuaDiv(intYr) = RoundFn(CDec(pasngPuaDiv(intYr) * gsngDivFactor), 2)
            If gintDivOption = CIllus.eDividendOptions.DivPUA Then
                'PUA calculation
                asngDivUnits(intYr) = RoundFn(CDec(asngDivUnitsPUA(intYr) / (pasngE96SP(intYr) / 1000)), 0)
                ' Each year's scaled dividend buys dividend ÷ (E96SP / 1,000) paid-up units,
                ' rounded to whole units, so 2.00 at 400 buys 5. Bought units add up from year to
                ' year.
                asngAccumDivUnitsPUA(intYr) = asngAccumDivUnitsPUA(intYr - 1) + asngDivUnits(intYr)
                adblUnits(intYr) = RoundFn(CDec(pasngPuaDiv(intYr) / (pasngE96SP(intYr) / 1000)), 2)
                ' Each year adds prior total units × adblUnits / 1,000 to adblAccumNetCV2, where
                ' adblUnits is the scaled PUA cash dividend expressed in units.
                adblAccumNetCV2(intYr) = RoundFn(CDec(adblAccumNetCV2(intYr - 1) + asngAccumDivUnitsPUA(intYr - 1)) * adblUnits(intYr) / 1000, 2) + adblAccumNetCV2(intYr - 1)
                adblTotalPUA(intYr) = adblAccumNetCV2(intYr) + asngAccumDivUnitsPUA(intYr)
                ' Total paid-up units are turned into a policy amount per 1,000 of the year-1
                ' guaranteed death benefit.
                malngTotalPuaPolicy(intYr) = RoundFn(CDec(adblTotalPUA(intYr)) * madblTotalDBGtd(1) / 1000, 0)
                'PUA Cash Dividend
                If intYr = 1 Then
                    ' The non-guaranteed cash dividend is the yearly increase in that PUA amount.
                    ' The non-guaranteed death benefit adds these increases to the year-1
                    ' guaranteed benefit.
                    adblNonGtdCashDiv(intYr) = malngTotalPuaPolicy(intYr)
                    madblTotalDBNonGtd(intYr) = madblTotalDBGtd(intYr) + adblNonGtdCashDiv(intYr)
                Else
                    adblNonGtdCashDiv(intYr) = malngTotalPuaPolicy(intYr) - malngTotalPuaPolicy(intYr - 1)
                    madblTotalDBNonGtd(intYr) = madblTotalDBNonGtd(intYr - 1) + adblNonGtdCashDiv(intYr)
                End If
                ' Net cash value adds the PUA death benefit gained since year 1, valued at E96SP
                ' per thousand, to the guaranteed cash value.
                madblNetCV(intYr) = RoundFn((madblTotalDBNonGtd(intYr) - madblTotalDBNonGtd(1)) * pasngE96SP(intYr) / 1000 + madblTotalCVGtd(intYr), 2)
            ElseIf gintDivOption = CIllus.eDividendOptions.DivAccum Then
                'Accumulate dividends without rounding to two and the values with
                'two decimals
                asngAnnualCashDiv(intYr) = RoundFn(asngAnnualCashDiv(intYr - 1) * (1 + gsngDivAccumRate), 2) + asngDivUnitsPUA(intYr)
                madblDivAccumPolicy(intYr) = RoundFn(asngAnnualCashDiv(intYr) * mdblUnits, 0)
                madblNetCV(intYr) = RoundFn((madblDivAccumPolicy(intYr) + madblTotalCVGtd(intYr)), 2)
            ElseIf gintDivOption = CIllus.eDividendOptions.DivCash Then
                asngAnnualCashDiv(intYr) = asngDivUnitsPUA(intYr)
                asngAnnualCashDiv(intYr) = RoundFn(asngAnnualCashDiv(intYr), 2)
                ' Fix truncates toward zero, so 3.27 × 25 = 81.75 gives 81.
                madblDivAccumPolicy(intYr) = Fix(asngAnnualCashDiv(intYr) * mdblUnits)
            End If

            ' Detail rows print for years 1–10, every fifth year, and the last year, so a 40-year
            ' projection prints 16 rows.
            If intYr <= 10 Or intYr Mod 5 = 0 Or intYr >= gintLastDur Then
                'put out the year values
                lintYrCtr = lintYrCtr + 1
                strValues = "0,0, " & Format(intYr, strNumber) & ", " & Format(gintIssueAge + intYr, strNumber) & ", "
                strValues = strValues & "'" & Format(intYr, strNumber) & "', '" & Format(gadblBasePrem(intYr) * gsngMemberFeeFactor, strCurrency) & "'"

                strValues = strValues & ", '" & Format(madblTotalDBGtd(intYr), strNumber) & "'"

                ' The field list and value list are built side by side. Each dividend branch below
                ' adds six values for six field names, so the two lists must change together.
                strFields = "CaseID, AgentID, Dur, Age, EOY, GtdOutlay, GtdDB"

                If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTrad Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportSPWL Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFE Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Then

                    strValues = strValues & ", '" & Format(madblTotalCVGtd(intYr), strCurrency) & "'"
                    strFields = strFields + ", GtdNetCV"

                    If gintDivOption = CIllus.eDividendOptions.DivPUA Then

                        strValues = strValues & ", 'N/A', 'N/A', " & "'N/A', '" & Format(adblNonGtdCashDiv(intYr), strNumber) & "'"
                        strValues = strValues & ", '" & Format(madblTotalDBNonGtd(intYr), strNumber) & "', '" & Format(madblNetCV(intYr), strNumber) & "'"

                        strFields = strFields + ", NonGtdCashDiv, NonGtdDivAccum, NonGtdNetCV2" + ", NonGtdPUA, NonGtdDB, NonGtdNetCV3"

                    ElseIf gintDivOption = CIllus.eDividendOptions.DivAccum Then
                        strValues = strValues & ", 'N/A', '" & Format(madblDivAccumPolicy(intYr), strNumber) & "'"
                        strValues = strValues & ", '" & Format(madblNetCV(intYr), strNumber) & "', 'N/A', 'N/A', 'N/A'"
                        strFields = strFields + ", NonGtdCashDiv, NonGtdDivAccum, NonGtdNetCV2" + ", NonGtdPUA, NonGtdDB, NonGtdNetCV3"
                    Else
                        strValues = strValues & ", '" & Format(madblDivAccumPolicy(intYr), strNumber) & "', 'N/A', 'N/A', 'N/A', 'N/A', 'N/A'"
                        strFields = strFields + ", NonGtdCashDiv, NonGtdDivAccum, NonGtdNetCV2" + ", NonGtdPUA, NonGtdDB, NonGtdNetCV3"
                    End If
                Else

                    If gblnAdb Then
                        strValues = strValues & ", '" & Format(gadblADBPrem(intYr) * gsngMemberFeeFactor, strCurrency) & "'"
                        strFields = strFields + ", GtdADBOutlay"
                    Else
                        strValues = strValues + ", 'N/A'"
                        strFields = strFields + ", GtdADBOutlay"
                    End If

                    If gblnWaiver Then
                        strValues = strValues & ", '" & Format(gadblWPPrem(intYr) * gsngMemberFeeFactor, strCurrency) & "'"
                        strFields = strFields + ", GtdWAOutlay"
                    Else
                        strValues = strValues & ", 'N/A'"
                        strFields = strFields + ", GtdWAOutlay"
                    End If
                    strValues = strValues + ", 'N/A', 'N/A'"
                    strFields = strFields + ", NonGtdOutlay, NonGtdDeathBenefit"
                End If

                'insert the year values in the detail table
                strSQL = "INSERT INTO " & strTableName & " ( " & strFields & " )" & vbCrLf
                strSQL = strSQL & "SELECT " & strValues

                ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)
                'reset the worksheet every sixth row
                If lintYrCtr Mod 5 = 0 Then

                    ' A row holding only TypeID 1 follows every fifth printed year.
                    strSQL = "INSERT INTO " & strTableName + " ( TypeID )" + vbCrLf
                    strSQL = strSQL + "SELECT 1"
                    ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)
                    lintYrBar = lintYrBar + 1
                End If

            End If


            ' Summary columns fill at years 5, 10 and 20, and when attained age reaches
            ' lintLastAge. The inner loop picks the matching column or columns, so year 10 at age
            ' 70 (issue age 60) fills two.
            If intYr = 5 Or intYr = 10 Or intYr = 20 Or intYr + gintIssueAge = lintLastAge Then

                For lngFirstYearColOffset = 1 To 4

                    If intYr = 5 And lngFirstYearColOffset = 1 Then
                        strYear = Format(intYr, "")
                    ElseIf intYr = 10 And lngFirstYearColOffset = 2 Then
                        strYear = Format(intYr, "")
                    ElseIf intYr = 20 And lngFirstYearColOffset = 3 Then
                        strYear = Format(intYr, "")
                    ElseIf intYr + gintIssueAge = lintLastAge And lngFirstYearColOffset = 4 Then
                        ' The last column is named by attained age, for example Year_70; the other
                        ' columns are named by policy year.
                        strYear = Format(intYr + gintIssueAge, "")
                    Else
                        GoTo Print_total_not_needed
                    End If

                    If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTrad Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportSPWL Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFE Or UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Then

                        ' Rows are chosen by ValueType and ValueID. For cash dividends the M row
                        ' gets half the dividend; for the other options it gets the mean of the
                        ' guaranteed and non-guaranteed figures.
                        strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblTotalCVGtd(intYr), strNumber) & "'" & vbCrLf
                        strSQL = strSQL & "WHERE ValueType='G' and ValueID=1"
                        ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                        strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblTotalDBGtd(intYr), strNumber) & "'" & vbCrLf
                        strSQL = strSQL & "WHERE ValueType='G' and ValueID=2"
                        ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                        If gintDivOption = CIllus.eDividendOptions.DivCash Then

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblDivAccumPolicy(intYr), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='C' and ValueID=1"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblDivAccumPolicy(intYr) / 2, strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='M' and ValueID=1"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                        ElseIf gintDivOption = CIllus.eDividendOptions.DivAccum Then

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblNetCV(intYr), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='C' and ValueID=2"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((madblTotalCVGtd(intYr) + madblNetCV(intYr)) / 2, strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='M' and ValueID=2"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblTotalDBGtd(intYr) + madblDivAccumPolicy(intYr), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='C' and ValueID=3"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((madblTotalDBGtd(intYr) + madblDivAccumPolicy(intYr) + madblTotalDBGtd(intYr)) / 2, strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='M' and ValueID=3"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                        ElseIf gintDivOption = CIllus.eDividendOptions.DivPUA Then

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblNetCV(intYr), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='C' and ValueID=4"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((madblTotalCVGtd(intYr) + madblNetCV(intYr)) / 2, strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='M' and ValueID=4"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format(madblTotalDBNonGtd(intYr), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='C' and ValueID=5"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((madblTotalDBGtd(intYr) + madblTotalDBNonGtd(intYr)) / 2, strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE ValueType='M' and ValueID=5"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                        End If
                    Else
                        ' Other reports fill the premium, ADB, waiver and death benefit rows,
                        ' keyed by GtdValueID, with annual amounts.
                        strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((gadblBasePrem(intYr) * gsngMemberFeeFactor), strNumber) & "'" & vbCrLf
                        strSQL = strSQL & "WHERE GtdValueID=1"
                        ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                        If gblnAdb Then
                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((gadblADBPrem(intYr) * gsngMemberFeeFactor), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE GtdValueID=2"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)
                        End If
                        If gblnWaiver Then
                            strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((gadblWPPrem(intYr) * gsngMemberFeeFactor), strNumber) & "'" & vbCrLf
                            strSQL = strSQL & "WHERE GtdValueID=3"
                            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)
                        End If

                        strSQL = "UPDATE tbl08Summary" & strLookupReportType & " SET Year_" & strYear & " = '" & Format((madblTotalDBGtd(intYr)), strNumber) & "'" & vbCrLf
                        strSQL = strSQL & "WHERE GtdValueID=4"

                        ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                    End If

Print_total_not_needed:
                Next
            End If
        Next

        ' Pads the detail table with TypeID 1 rows up to 33 rows in all. Sixteen printed years
        ' plus 3 separator rows leave 14 pads.
        For intYr = lintYrCtr + lintYrBar + 1 To 33

            strSQL = "INSERT INTO " + strTableName + " ( TypeID )" + vbCrLf
            strSQL = strSQL + "SELECT 1"
            ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

        Next

        ObjDB.CloseConnection(Database.DBType.Aspdb)

    End Sub
    ''' <summary>
    ''' Projects the annuity's guaranteed and non-guaranteed account and surrender values year by
    ''' year. It writes rows for years 1–10, 15, 20 and 30 to tbl08DetailAnnuity and solves the
    ''' current yields at the last year and at year 10. It then computes guaranteed and
    ''' non-guaranteed payouts from the last-year values.
    ''' </summary>
    Private Sub AccumulateValuesAnnuity(ByRef pasngPrem() As Single, ByRef pasngdb() As Single)

        Dim adblNonGtdSurrValue() As Double
        Dim adblNonGtdAccountValue() As Double
        Dim adblGtdSurrValue() As Double
        Dim sngNonGtdPayoutFactor As Single
        Dim sngGtdPayoutFactor As Single

        Dim lintYrBar As Integer
        Dim lintYrCtr As Integer

        Dim strTableName As String
        Dim strSQL As String
        Dim strValues As String
        Dim strFields As String

        Dim strCurrency As String
        Dim strNumber As String

        Dim ObjDB As Database
        ObjDB = New Database


        Dim dblPriorNonGtdAccountValue As Double
        Dim dblPriorGtdAccountValue As Double

        ReDim adblNonGtdAccountValue(121)

        ReDim adblNonGtdSurrValue(121)
        ReDim adblGtdSurrValue(121)

        strCurrency = "#,##0.00"
        strNumber = "#,##0"

        lintYrCtr = 0

        ObjDB.OpenConnection(Database.DBType.Aspdb)
        Try
            ' The annuity detail table is emptied before its rows are rebuilt, and the connection
            ' is closed in Finally.
            ObjDB.ExecuteSQL("Delete *.* from tbl08DetailAnnuity", Database.DBType.Aspdb)

            'Accumulate the values and put out the first ten years and years 15, 20 and 30
            For lintYrBar = 1 To gintLastDur
                'get the total cash value

                If lintYrBar = 1 Then
                    ' Year 1 mirrors GetAccumPrem: the renewal-size premium accumulates as a modal
                    ' premium, and the excess of the first premium earns a full year. This is done
                    ' at the guaranteed rate and at the current rate. With no renewal premium,
                    ' only the excess term applies.
                    If gadblBasePrem(2) <> 0 Then
                        madblTotalCVGtd(lintYrBar) = RoundFn(gadblBasePrem(2) * SDDAngleN(gsngGtdInterest, 1, msngModeFactor), 2)
                        adblNonGtdAccountValue(lintYrBar) = RoundFn(gadblBasePrem(2) * SDDAngleN(gsngCurrentAccumRate, 1, msngModeFactor), 2)
                    Else
                        madblTotalCVGtd(lintYrBar) = 0
                        adblNonGtdAccountValue(lintYrBar) = 0
                    End If

                    madblTotalCVGtd(lintYrBar) = madblTotalCVGtd(lintYrBar) + (gadblBasePrem(1) - gadblBasePrem(2)) * (1 + gsngGtdInterest)
                    adblNonGtdAccountValue(lintYrBar) = adblNonGtdAccountValue(lintYrBar) + (gadblBasePrem(1) - gadblBasePrem(2)) * (1 + gsngCurrentAccumRate)
                Else
                    ' Later years grow the prior value and add the year's modal premium. From year
                    ' 2 the non-guaranteed side uses the renewal rate instead of the first-year
                    ' current rate.
                    madblTotalCVGtd(lintYrBar) = RoundFn(madblTotalCVGtd(lintYrBar - 1) * (1 + gsngGtdInterest), 2)
                    adblNonGtdAccountValue(lintYrBar) = RoundFn(adblNonGtdAccountValue(lintYrBar - 1) * (1 + gsngCurrentAccumRateRenewal), 2)
                    If gadblBasePrem(lintYrBar) <> 0 Then
                        madblTotalCVGtd(lintYrBar) = madblTotalCVGtd(lintYrBar) + RoundFn(gadblBasePrem(lintYrBar) * SDDAngleN(gsngGtdInterest, 1, msngModeFactor), 2)
                        adblNonGtdAccountValue(lintYrBar) = adblNonGtdAccountValue(lintYrBar) + RoundFn(gadblBasePrem(lintYrBar) * SDDAngleN(gsngCurrentAccumRateRenewal, 1, msngModeFactor), 2)
                    End If
                End If

                If gasngSC(lintYrBar) > 0 Then
                    If lintYrBar = 1 Then
                        dblPriorGtdAccountValue = 0
                    Else
                        dblPriorGtdAccountValue = madblTotalCVGtd(lintYrBar - 1)
                    End If
                    ' During charge years the surrender value is value × (1 − SC) + 10% of the
                    ' prior value × SC, with prior 0 in year 1. A value of 10,000 with prior 9,500
                    ' and SC 0.06 gives 9,457.
                    adblGtdSurrValue(lintYrBar) = madblTotalCVGtd(lintYrBar) * (1 - gasngSC(lintYrBar)) + 0.1 * dblPriorGtdAccountValue * gasngSC(lintYrBar)

                    If lintYrBar = 1 Then
                        dblPriorNonGtdAccountValue = 0
                    Else
                        dblPriorNonGtdAccountValue = adblNonGtdAccountValue(lintYrBar - 1)
                    End If
                    adblNonGtdSurrValue(lintYrBar) = adblNonGtdAccountValue(lintYrBar) * (1 - gasngSC(lintYrBar)) + 0.1 * dblPriorNonGtdAccountValue * gasngSC(lintYrBar)
                Else
                    adblGtdSurrValue(lintYrBar) = madblTotalCVGtd(lintYrBar)
                    adblNonGtdSurrValue(lintYrBar) = adblNonGtdAccountValue(lintYrBar)
                End If

                If lintYrBar = gintLastDur Then
                    ' A yield is solved only when the first-year and renewal rates differ by more
                    ' than 0.001; otherwise the current rate is the yield. SolveFor starts from
                    ' the two rates and allows 20 rounds.
                    If gsngCurrentAccumRate - gsngCurrentAccumRateRenewal > 0.001 Or gsngCurrentAccumRate - gsngCurrentAccumRateRenewal < -0.001 Then
                        gdblCurrentYield = SolveFor(adblNonGtdSurrValue(lintYrBar), gsngCurrentAccumRate, gsngCurrentAccumRateRenewal, gcsngAnnuityRenewalSpread, 20, gintLastDur)
                    Else
                        gdblCurrentYield = gsngCurrentAccumRate
                    End If

                    ' Year-10 yield is 0 for projections under 10 years and the last-year yield
                    ' for exactly 10. Longer projections solve it when the loop reaches year 10.
                    If gintLastDur < 10 Then
                        gdblCurrentYieldAt10 = 0
                    ElseIf gintLastDur = 10 Then
                        gdblCurrentYieldAt10 = gdblCurrentYield
                    End If
                ElseIf lintYrBar = 10 Then
                    If gsngCurrentAccumRate - gsngCurrentAccumRateRenewal > 0.001 Or gsngCurrentAccumRate - gsngCurrentAccumRateRenewal < -0.001 Then
                        gdblCurrentYieldAt10 = SolveFor(adblNonGtdSurrValue(lintYrBar), gsngCurrentAccumRate, gsngCurrentAccumRateRenewal, gcsngAnnuityRenewalSpread, 20, 10)
                    Else
                        gdblCurrentYieldAt10 = gsngCurrentAccumRate
                    End If
                End If

                If lintYrBar <= 10 Or lintYrBar = 15 Or lintYrBar = 20 Or lintYrBar = 30 Then
                    ' After every fifth printed row a TypeID 1 row is inserted. Unlike
                    ' AccumulateValues, no padding rows follow.
                    lintYrCtr = lintYrCtr + 1
                    strTableName = "tbl08DetailAnnuity"

                    strFields = "CaseID, AgentID, Dur, AttAge, ContractYear, PremPaidYr, GtdAccountValue, GtdSurrValue, NonGtdAccountValue, NonGtdSurrValue"

                    strValues = "0, 0, " & Format(lintYrBar, strNumber) & ", '" & Format(gintIssueAge + lintYrBar, strNumber) & "', " & vbCrLf
                    strValues = strValues & "'" & Format(lintYrBar, strNumber) & "', '" & Format(gadblBasePrem(lintYrBar), strCurrency) & "', " & vbCrLf
                    strValues = strValues & "'" & Format(madblTotalCVGtd(lintYrBar), strCurrency) & "', '" & Format(adblGtdSurrValue(lintYrBar), strCurrency) & "', " & vbCrLf
                    strValues = strValues & "'" & Format(adblNonGtdAccountValue(lintYrBar), strCurrency) & "', '" & Format(adblNonGtdSurrValue(lintYrBar), strCurrency) & "'"

                    strSQL = "INSERT INTO " & strTableName & " ( " & strFields & " )" & vbCrLf
                    strSQL = strSQL & "SELECT " & strValues

                    ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)

                    'reset the worksheet every sixth row
                    If lintYrCtr Mod 5 = 0 Then
                        strSQL = "INSERT INTO " & strTableName & " ( TypeID )" & vbCrLf
                        strSQL = strSQL & "SELECT 1"
                        ObjDB.ExecuteSQL(strSQL, Database.DBType.Aspdb)
                    End If
                End If
            Next lintYrBar

            ' Payouts use the factor at duration 10, applied per 1,000 of the last-year account
            ' value: 50,000 with a factor of 5.20 gives 260.00. The guaranteed factor uses 1%; the
            ' other uses the larger of 1% and the non-guaranteed rate.
            sngGtdPayoutFactor = GetPayoutFactor("G", 10)

            gsngGtdPayout = RoundFn(madblTotalCVGtd(gintLastDur) / 1000 * sngGtdPayoutFactor, 2)

            sngNonGtdPayoutFactor = GetPayoutFactor("C", 10)

            gsngNonGtdPayout = RoundFn(adblNonGtdAccountValue(gintLastDur) / 1000 * sngNonGtdPayoutFactor, 2)
        Finally
            ObjDB.CloseConnection(Database.DBType.Aspdb)
        End Try

    End Sub

    ''' <summary>
    ''' Maps the case's ProductType and ProductIndex, plus gender for life and term products, to a
    ''' product ID and sub code. It returns the rider flags, ADB units and payor age through ByRef
    ''' arguments. With no case row it shows a message and returns with every argument unchanged. An
    ''' unmatched ProductIndex leaves pintProdId as passed in.
    ''' </summary>
    Public Sub GetProductSub(ByRef pintGender As CIllus.eGenderConstants, ByRef pintProdId As CClient.eProdID, ByRef pintSubCode As Integer, ByRef pblnADB As Boolean, ByRef pblnWaiver As Boolean, ByRef pblnPayor As Boolean, ByRef pblnGIPO As Boolean, ByRef pblnTermRider As Boolean, ByRef psngADBUnits As Single, ByRef pintPayorAge As Integer, ByVal plngCaseID As Integer)

        Dim dtUI As DataTable
        Dim ObjDB As Database

        ObjDB = New Database

        dtUI = ObjDB.GetDataTable("Select * from tbl01UI WHERE CaseId = " & plngCaseID, Database.DBType.Client)

        If dtUI.Rows.Count = 0 Then
            MsgBox("The case ID does not exist!")
            Exit Sub
        End If

        ' The sub code defaults to 0; only the FreshStart and NewHorizons80 indexes set it to 1 or
        ' 2.
        pintSubCode = 0

        If CInt(dtUI.Rows(0).Item("ProductType").ToString) = CIllus.eProductType.ProductTraditional Then

            If CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 0 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMWL
                Else
                    pintProdId = CClient.eProdID.ProdIDFWL
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 1 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDM20L
                Else
                    pintProdId = CClient.eProdID.ProdIDF20L
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 2 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDML65
                Else
                    pintProdId = CClient.eProdID.ProdIDFL65
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 3 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMFinalExp
                Else
                    pintProdId = CClient.eProdID.ProdIDFFinalExp
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 4 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMGradedBenefit
                Else
                    pintProdId = CClient.eProdID.ProdIDFGradedBenefit
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 5 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMSinglePremWL
                Else
                    pintProdId = CClient.eProdID.ProdIDFSinglePremWL
                End If
            End If

        ElseIf CInt(dtUI.Rows(0).Item("ProductType").ToString) = CIllus.eProductType.ProductTerm Then

            If CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 0 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMTermTo70_10
                Else
                    pintProdId = CClient.eProdID.ProdIDFTermTo70_10
                End If


            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 1 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMTermTo70_15
                Else
                    pintProdId = CClient.eProdID.ProdIDFTermTo70_15
                End If

            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 2 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMTermTo70_20
                Else
                    pintProdId = CClient.eProdID.ProdIDFTermTo70_20
                End If

            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 3 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMTermTo70_30
                Else
                    pintProdId = CClient.eProdID.ProdIDFTermTo70_30
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 4 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMFreshStart
                    ' Indexes 4 and 5 share one product ID per gender and differ only by sub code,
                    ' as do indexes 6 and 7.
                    pintSubCode = 1
                Else
                    pintProdId = CClient.eProdID.ProdIDFFreshStart
                    pintSubCode = 1
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 5 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMFreshStart
                    pintSubCode = 2
                Else
                    pintProdId = CClient.eProdID.ProdIDFFreshStart
                    pintSubCode = 2
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 6 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMNewHorizons80
                    pintSubCode = 1
                Else
                    pintProdId = CClient.eProdID.ProdIDFNewHorizons80
                    pintSubCode = 1
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 7 Then
                If pintGender = CIllus.eGenderConstants.GenderMale Then
                    pintProdId = CClient.eProdID.ProdIDMNewHorizons80
                    pintSubCode = 2
                Else
                    pintProdId = CClient.eProdID.ProdIDFNewHorizons80
                    pintSubCode = 2
                End If
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 8 Then
                ' Term to 25 has one ID for both genders.
                pintProdId = CClient.eProdID.ProdIDTermTo25
            End If
        ElseIf CInt(dtUI.Rows(0).Item("ProductType").ToString) = CIllus.eProductType.ProductAnnuity Then

            If CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 0 Then
                ' Annuity product IDs do not depend on gender.
                pintProdId = CClient.eProdID.ProdIDSinglePremAnnuity
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 1 Then
                pintProdId = CClient.eProdID.ProdIDFlexPremAnnuity
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 2 Then
                pintProdId = CClient.eProdID.ProdIDFlexPremAnnuity2
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 3 Then
                pintProdId = CClient.eProdID.ProdIDFlexPremAnnuity_1Pct
            ElseIf CInt(dtUI.Rows(0).Item("ProductIndex").ToString) = 4 Then
                pintProdId = CClient.eProdID.ProdIDFlexPremAnnuity2_1Pct
            End If

        End If

        pblnADB = CBool(dtUI.Rows(0).Item("ADB").ToString)
        If pblnADB Then
            ' ADB units are 0 when ADB is not selected.
            psngADBUnits = CSng(dtUI.Rows(0).Item("ADBAmount").ToString)
        Else
            psngADBUnits = 0
        End If

        pblnWaiver = CBool(dtUI.Rows(0).Item("Waiver").ToString)
        pblnPayor = CBool(dtUI.Rows(0).Item("PayorBenefit").ToString)
        If pblnPayor Then
            ' The payor age is written only when the payor benefit is selected; otherwise the
            ' caller's value is kept.
            pintPayorAge = CInt(dtUI.Rows(0).Item("PayorAge").ToString)
        End If
        pblnGIPO = CBool(dtUI.Rows(0).Item("GIPO").ToString)
        pblnTermRider = CBool(dtUI.Rows(0).Item("TermTo25Rider").ToString)

    End Sub
End Module
