' Turns one stored illustration case into filled report pages. MapVariablesOutput copies the case
' row and the preparing user's row into shared globals and works out the page count.
' UpdateLookupValues then walks the page IDs and has one PageNVar routine fill a row of up to 31
' values for each page. LookupVar writes each value into tbl08rptLookup, and UpdateTable splices
' those stored values into the page table's template row. Each PageNVar hands out VarIDs in
' sequence, so which VarID holds which value depends on report type, riders and state. UpdateTable
' re-reads the lookup rows, so for each page the writes have to finish before its merge runs.
Option Strict Off
Option Explicit On

Imports DrareTra

''' <summary>
''' Fills the report variables for one illustration case and merges them into the report page
''' tables. MapVariablesOutput must run before UpdateLookupValues, because it loads the globals and
''' sets mintTotalPages, which sizes the variable array. Each page fills slots 0 to 30, which stand
''' for VarIDs 100 to 130. Chr(CharTemp) (165) has two jobs here: in a slot it means "leave this VarID alone",
''' and in a template it marks where a VarID starts and ends.
''' </summary>
Module modOutput

    'Ages constants (for product annuity)
    Private Const intMaxIndex As Short = 130
    ''' <summary>
    ''' Fixed code passed to sysLU for the underwriting text on term-style detail, summary and
    ''' dividend pages, used in place of any value read from the case.
    ''' </summary>
    Private Const mcenuUnderwriting As Short = 1
    ''' <summary>
    ''' Page count for the case, set only by MapVariablesOutput. It sets the first bound of the
    ''' variable array and is printed as the total on most pages. If UpdateLookupValues runs before
    ''' it is set, the value is 0 and the array has a single page row.
    ''' </summary>
    Public mintTotalPages As Short

    '""""""""""""""""""""""""""""""""""""""""""""
    '"                                            "
    '" Function: MapVariablesOutput              "
    '"                                            "
    '""""""""""""""""""""""""""""""""""""""""""""
    Public Function MapVariablesOutput(ByVal plngID As Integer) As Boolean
        ' One Database object serves both the case query and the user query.
        Dim oDB As New Database
        Dim dtUI As DataTable
        Dim sSQL As String
        Dim dtUser As DataTable
        Dim intCount As Short
        'tbl01User
        sSQL = "Select * from tbl01UI where [CaseID] = " & CStr(plngID)
        ' CaseID is joined into the SQL as a number, and only the first matching row is read
        ' below.
        dtUI = oDB.GetDataTable(sSQL, Database.DBType.DBUI)

        ' When no case row exists, the error is shown and every global keeps its old value, yet
        ' the function still returns True.
        If dtUI.Rows.Count = 0 Then
            gerrHandler.DisplayError("modOutput.MapVariablesOutput", "The case ID " & CStr(plngID) & " has not been found.")
        Else
            ' Each field goes through ToString and then a CInt, CSng, CDbl or CBool conversion. A
            ' null column therefore becomes an empty string, and the conversion raises on it.
            gintGender = CInt(dtUI.Rows(0).Item("Gender").ToString)
            gintSubCode = CInt(dtUI.Rows(0).Item("SubCode").ToString)
            ' Annuity cases keep the product ID already held in genuProdID; other products take it
            ' from the row.
            If genuProductType <> CIllus.eProductType.ProductAnnuity Then
                genuProdID = CInt(dtUI.Rows(0).Item("ProdID").ToString)
            End If
            gblnAdb = CBool(dtUI.Rows(0).Item("ADB").ToString)
            gblnWaiver = CBool(dtUI.Rows(0).Item("Waiver").ToString)
            gblnPayor = CBool(dtUI.Rows(0).Item("payorBenefit").ToString)
            gblnGIPO = CBool(dtUI.Rows(0).Item("GIPO").ToString)

            ' The base count leaves out the cover page, so it equals the highest base page index
            ' each type fills. Term and graded benefit fill indices 0 to 5 because they have no
            ' dividends page. FS, T25 and annuity fill 0 to 2. All other types fill 0 to 6.
            If CIllus_definst.genuReportType = CIllus.eReportType.ReportTerm Or CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit Then
                mintTotalPages = 5
            ElseIf CIllus_definst.genuReportType = CIllus.eReportType.ReportFS Or CIllus_definst.genuReportType = CIllus.eReportType.ReportT25 Or CIllus_definst.genuReportType = CIllus.eReportType.ReportAnnuity Then
                mintTotalPages = 2
            Else
                mintTotalPages = 6
            End If
            ' CInt(True) is -1, so the sum is minus the number of riders and Math.Abs turns it
            ' into a count. Example: a term case with ADB and waiver gives -1 + -1 + 0 + 0 + 0 =
            ' -2, so the count is 5 + 2 = 7. gblnTermRider is not read from this row, so it counts
            ' with whatever value it already holds.
            mintTotalPages = mintTotalPages + Math.Abs(CInt(gblnAdb) + CInt(gblnWaiver) + CInt(gblnPayor) + CInt(gblnGIPO) + CInt(gblnTermRider))
            gsngADBUnits = CSng(dtUI.Rows(0).Item("ADBAmount").ToString)
            gintPayorAge = CInt(dtUI.Rows(0).Item("PayorAge").ToString)

            gintDivOption = CInt(dtUI.Rows(0).Item("DivOption").ToString)

            gintTobacco = CInt(dtUI.Rows(0).Item("Tobacco").ToString)
            gintMode = CInt(dtUI.Rows(0).Item("Mode").ToString)

            ' For annuities the SubCode column doubles as the accumulation rate in percent, so
            ' SubCode 4 gives 0.04. Other products use DivAccumRate.
            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                gsngDivAccumRate = CSng(dtUI.Rows(0).Item("SubCode").ToString) * 0.01
            Else
                gsngDivAccumRate = DivAccumRate
            End If
            ' AmountDefined decides whether the given amount is the face amount or the gross
            ' premium, and gintAmountChoice records which one it is.
            If CBool(dtUI.Rows(0).Item("AmountDefined").ToString) Then
                gdblAmountGiven = CDbl(dtUI.Rows(0).Item("FaceAmount").ToString)
                gintAmountChoice = CIllus.ePremiumFace.pfGivenFace
            Else
                gdblAmountGiven = CDbl(dtUI.Rows(0).Item("GrossPremium").ToString)
                gintAmountChoice = CIllus.ePremiumFace.pfGivenPremium
            End If
            gintIssueAge = CInt(dtUI.Rows(0).Item("IssueAge").ToString)
            gsngMembershipDues = CSng(dtUI.Rows(0).Item("MembershipDues").ToString)
            gstrInsuredName = dtUI.Rows(0).Item("Name").ToString
            gstrCouncil = dtUI.Rows(0).Item("Council").ToString
            gstrLocatedAt = dtUI.Rows(0).Item("CouncilLocation").ToString
            genuState = CInt(dtUI.Rows(0).Item("StateCode").ToString)

            glngCaseID = CInt(dtUI.Rows(0).Item("CaseID").ToString)
            glngUserID = CLng(dtUI.Rows(0).Item("UserID").ToString)
            ' Units and child count are read only when the units column is not empty and
            ' gblnTermRider is already set; otherwise both are 0. And evaluates both sides, so the
            ' column is read in every case.
            If ((dtUI.Rows(0).Item("TermTo25RiderUnits").ToString <> "") And gblnTermRider) Then
                gintTermTo25Units = CInt(dtUI.Rows(0).Item("TermTo25RiderUnits").ToString)
                gintNumberOfChildren = CInt(dtUI.Rows(0).Item("NumChildren").ToString)
            Else
                gintTermTo25Units = 0
                gintNumberOfChildren = 0
            End If


            'tbl01User
            sSQL = "SELECT tbl01User.* From tbl01User WHERE ((tbl01User.UserID)=" & CStr(glngUserID) & ")"

            ' The user is found through the UserID stored on the case row read above.
            dtUser = oDB.GetDataTable(sSQL, Database.DBType.DBUI)

            ' A missing user is reported but does not stop the method. The address slots stay as
            ' single spaces, and gstrPreparedBy keeps its previous value.
            If dtUser.Rows.Count = 0 Then
                gerrHandler.DisplayError("modOutput.MapVariablesOutput", "The user ID " & CStr(glngUserID) & " does not exist")
            End If

            ' All four address slots are reset to a single space, so a line this user lacks never
            ' shows text from an earlier case.
            For intCount = 0 To 3
                gastrAddress(intCount) = " "
            Next intCount

            If dtUser.Rows.Count > 0 Then
                gstrPreparedBy = dtUser.Rows(0).Item("UserName").ToString

                ' intCount now tracks the next free address slot, and each line that is present
                ' takes the next one, so gaps are closed. Example: with no Address2, the City line
                ' moves up to slot 1 and the telephone to slot 2.
                intCount = 0

                If Not IsDBNull(dtUser.Rows(0).Item("Address1").ToString) Then
                    ' A null column's ToString gives an empty string, so this length test is what
                    ' drops a missing line.
                    If Len(dtUser.Rows(0).Item("Address1").ToString) > 0 Then
                        gastrAddress(intCount) = dtUser.Rows(0).Item("Address1").ToString

                        If gastrAddress(intCount) = "" Then
                            gastrAddress(intCount) = " "
                        End If
                        intCount = intCount + 1
                    End If
                End If

                If Not IsDBNull(dtUser.Rows(0).Item("Address2").ToString) Then
                    If Len(dtUser.Rows(0).Item("Address2").ToString) > 0 Then
                        gastrAddress(intCount) = dtUser.Rows(0).Item("Address2").ToString

                        If gastrAddress(intCount) = "" Then
                            gastrAddress(intCount) = " "
                        End If
                        intCount = intCount + 1
                    End If
                End If

                ' When this condition holds, the City/State/Zip line always takes a slot. If City,
                ' Zip and the state name are all empty, the slot holds just the separators ", , ".
                If Not IsDBNull(dtUser.Rows(0).Item("City").ToString) Or Not IsDBNull(dtUser.Rows(0).Item("State").ToString) Or Not IsDBNull(dtUser.Rows(0).Item("Zip").ToString) Then
                    ' A null State finds no table 10 entry and leaves the state empty. The line
                    ' always reads "City, state, Zip".
                    gastrAddress(intCount) = dtUser.Rows(0).Item("City").ToString & ", " & sysLU(CIllus.eLookupDescription.LookupState, CInt(GetEnteredValue(dtUser.Rows(0).Item("State"), 0)), "SN") & ", " & dtUser.Rows(0).Item("Zip").ToString

                    If gastrAddress(intCount) = "" Then
                        gastrAddress(intCount) = " "
                    End If
                    intCount = intCount + 1
                End If

                ' At most four lines land in the slots: two street lines, the city line and the
                ' telephone. That matches the four slots indexed 0 to 3.
                If Not IsDBNull(dtUser.Rows(0).Item("Telephone").ToString) Then
                    If Len(dtUser.Rows(0).Item("Telephone").ToString) > 0 Then
                        gastrAddress(intCount) = dtUser.Rows(0).Item("Telephone").ToString

                        If gastrAddress(intCount) = "" Then
                            gastrAddress(intCount) = " "
                        End If
                        intCount = intCount + 1
                    End If
                End If
            End If

            ' Set only when the case row was found.
            gsngDivFactor = 0.8
        End If

        ' The result is True on every path, so a caller cannot tell a missing case or user from
        ' success.
        Return True

    End Function

    '**********************************************************
    'Name: UpdateLookupValues
    'Purpose: Populate the Temp table (tbl08Page) with the
    '         corresponding values from the Lookup Table (tbl08rptLookup)
    'Inputs:  pintFirstPage - The number of the first page to update
    '         pintLastPage - The number of the last page to update
    '**********************************************************
    Public Sub UpdateLookupValues(ByVal pintFirstPage As Short, ByRef pintLastPage As Short)
        ' Fills the variables for each page from 0 to pintLastPage, writes every slot not marked
        ' Chr(CharTemp) into tbl08rptLookup, and then merges the page table. Only pages from
        ' pintFirstPage on are filled and written.
        Dim oDB As New Database
        Dim udtReportName As CIllus.eReportNameBase
        Dim udtRider As CIllus.eRider
        Dim dtbLookup As DataTable
        Dim intReportNum As Short
        Dim intPageNum As Short
        Dim intPageID As Short
        Dim intVarCnt As Short
        Dim strSQL As String
        Dim strLUCriteria As String
        Dim strLookupReportType As String
        Dim strTableName As String
        Dim strPageID As String
        Dim strRiders As String
        Dim intReportType As Short

        ' Array bounds are inclusive: rows 0 to mintTotalPages, one per page index. Every page
        ' index computed below, including rider indices, must stay within mintTotalPages.
        Dim strVariables(mintTotalPages, 30) As String


        'Function starts here
        intPageNum = 0

        ' Every page ID from 0 is visited, even when pintFirstPage is higher. Earlier IDs load the
        ' lookup table and advance rider page indices that later pages rely on; skipped pages only
        ' stop before filling and merging.
        For intPageID = 0 To pintLastPage
            ' IDs 0 to 6 are base pages. Higher IDs are riders, and they reach the Case Else below
            ' because their report name is set to ReportAWL.
            If intPageID <= 6 Then
                udtReportName = CType(intPageID, CIllus.eReportNameBase)

                ' Term and graded benefit reports never fill the dividends page, so the detail and
                ' summary pages move up one. Page ID 5 becomes page 4 and page ID 6 becomes page
                ' 5. FS, T25 and annuity reports have only pages 1 and 2, so their riders follow page 2.
                If (CIllus_definst.genuReportType = CIllus.eReportType.ReportTerm Or CIllus_definst.genuReportType = CIllus.eReportType.ReportGradedBenefit) And intPageID >= 5 Then
                    intPageNum = intPageID - 1
                ElseIf (CIllus_definst.genuReportType = CIllus.eReportType.ReportFS Or CIllus_definst.genuReportType = CIllus.eReportType.ReportT25 Or CIllus_definst.genuReportType = CIllus.eReportType.ReportAnnuity) And intPageID >= 3 Then
                    intPageNum = 2
                Else
                    intPageNum = intPageID
                End If
                ' CStr of the enum gives its number, and a leading zero is added, so value 3
                ' becomes "03". The string is part of the page table name and is also the page
                ' number used for the lookup rows.
                strPageID = "0" & CStr(udtReportName)
            Else
                udtReportName = CIllus.eReportNameBase.ReportAWL
                ' Page ID 7 maps to rider value 1, ID 8 to value 2, and so on. The ElseIf chain
                ' below picks the page routine from that value.
                udtRider = CType(intPageID - 6, CIllus.eRider)
                strPageID = "0" & CStr(udtRider)
            End If
            ' Val("03") gives 3. LookupVar matches this against the PageID column of the lookup
            ' rows.
            intReportNum = CShort(Val(strPageID))

            Select Case udtReportName
                Case CIllus.eReportNameBase.ReportNameCover
                    ' The cover uses the cover report type genuReportTypeCP, not genuReportType,
                    ' both for its lookup rows and for its page table short name.
                    intReportType = genuReportTypeCP
                    strLUCriteria = "ReportType = " & CStr(CIllus_definst.genuReportTypeCP)
                    strSQL = "Select * from tbl08rptLookup where " & strLUCriteria
                    dtbLookup = oDB.GetDataTable(strSQL, Database.DBType.DBRPTLU)
                    strLookupReportType = sysLU(CIllus.eLookupDescription.LookupReportType, intReportType, "SN")
                    If intPageID >= pintFirstPage Then
                        ' Page0Var receives genuReportTypeCP as its report type argument.
                        Page0Var(intPageNum, strVariables, intMaxIndex, CIllus_definst.genuReportTypeCP)
                    Else
                        Continue For
                    End If

                Case CIllus.eReportNameBase.ReportNameExplanation

                    ' This query runs even when the explanation page is before pintFirstPage.
                    ' Because of that, the definition through summary pages always find dtbLookup
                    ' loaded for the main report type.
                    strLUCriteria = "ReportType = " & CStr(CIllus_definst.genuReportType)
                    strSQL = "Select * from tbl08rptLookup where " & strLUCriteria
                    dtbLookup = oDB.GetDataTable(strSQL, Database.DBType.DBRPTLU)
                    intReportType = CShort(genuReportType)
                    strLookupReportType = sysLU(CIllus.eLookupDescription.LookupReportType, intReportType, "SN")
                    If intPageID >= pintFirstPage Then
                        ' The rider list text is built only when the explanation page is actually
                        ' written.
                        strRiders = CClient_definst.BuildRiderText(gblnAdb, gblnWaiver, gblnPayor, gblnGIPO, gblnTermRider)
                        Page1Var(intPageNum, strVariables, intMaxIndex, strRiders, CIllus_definst.genuReportType)
                    Else
                        Continue For
                    End If
                ' Definition, premium, dividend, detail and summary pages run no query of their
                ' own. They reuse dtbLookup, strLUCriteria, intReportType and
                ' strLookupReportType from the last page that set them. Moving or removing the
                ' cover or explanation query changes what these pages read.
                Case CIllus.eReportNameBase.ReportNameDefinition
                    If intPageID >= pintFirstPage Then
                        Page2Var(intPageNum, strVariables, intMaxIndex, CIllus_definst.genuReportType)
                    Else
                        Continue For
                    End If
                Case CIllus.eReportNameBase.ReportNamePremium
                    ' FS, T25 and annuity reports have no premium page. Their premium, dividends,
                    ' detail and summary IDs all map to index 2 and are skipped here, so no values
                    ' are written and no table is merged.
                    If intPageID >= pintFirstPage And CIllus_definst.genuReportType <> CIllus.eReportType.ReportFS And CIllus_definst.genuReportType <> CIllus.eReportType.ReportT25 And CIllus_definst.genuReportType <> CIllus.eReportType.ReportAnnuity Then
                        Page3Var(intPageNum, strVariables, intMaxIndex, CIllus_definst.genuReportType)
                    Else
                        Continue For
                    End If
                Case CIllus.eReportNameBase.ReportNameDividends
                    ' Only Trad, FE and SPWL reports fill a dividends page; for every other type
                    ' this page ID is skipped.
                    If intPageID >= pintFirstPage And (CIllus_definst.genuReportType = CIllus.eReportType.ReportTrad Or CIllus_definst.genuReportType = CIllus.eReportType.ReportFE Or CIllus_definst.genuReportType = CIllus.eReportType.ReportSPWL) And CIllus_definst.genuReportType <> CIllus.eReportType.ReportFS And CIllus_definst.genuReportType <> CIllus.eReportType.ReportT25 And CIllus_definst.genuReportType <> CIllus.eReportType.ReportAnnuity Then
                        Page4Var(intPageNum, strVariables, intMaxIndex, CIllus_definst.genuReportType)
                    Else
                        Continue For
                    End If
                Case CIllus.eReportNameBase.ReportNameDetail
                    If intPageID >= pintFirstPage And CIllus_definst.genuReportType <> CIllus.eReportType.ReportFS And CIllus_definst.genuReportType <> CIllus.eReportType.ReportT25 And CIllus_definst.genuReportType <> CIllus.eReportType.ReportAnnuity Then
                        Page5Var(intPageNum, strVariables, intMaxIndex, CIllus_definst.genuReportType)
                    Else
                        Continue For
                    End If
                Case CIllus.eReportNameBase.ReportNameSummary
                    If intPageID >= pintFirstPage And CIllus_definst.genuReportType <> CIllus.eReportType.ReportFS And CIllus_definst.genuReportType <> CIllus.eReportType.ReportT25 And CIllus_definst.genuReportType <> CIllus.eReportType.ReportAnnuity Then
                        Page6Var(intPageNum, strVariables, intMaxIndex, CIllus_definst.genuReportType)
                    Else
                        Continue For
                    End If
                Case Else

                    ' A rider page takes the index after the previous page, so intPageNum carries
                    ' over from the last iteration. Term with ADB and waiver: summary is index 5,
                    ' ADB becomes 6 and waiver 7. FS with ADB: the skipped IDs leave the index at
                    ' 2, so ADB becomes 3.
                    If udtRider = CIllus.eRider.RiderADB Then

                        ' The rider lookup rows are loaded whenever the ADB page ID is visited,
                        ' even when the case has no ADB rider. The waiver, GIPO, payor and term
                        ' rider branches load nothing; they reuse this table, criteria and report
                        ' type.
                        strLUCriteria = "ReportType = " & CStr(CIllus.eReportType.ReportRider)

                        strSQL = "Select * from tbl08rptLookup where " & strLUCriteria
                        dtbLookup = oDB.GetDataTable(strSQL, Database.DBType.DBRPTLU)

                        intReportType = CIllus.eReportType.ReportRider
                        strLookupReportType = sysLU(CIllus.eLookupDescription.LookupReportType, intReportType, "SN")

                        If intPageID >= pintFirstPage And gblnAdb Then
                            ' The index is advanced before filling, so the rider page gets the
                            ' next free row of the array.
                            intPageNum = intPageNum + 1
                            Page7Var(intPageNum, strVariables, intMaxIndex)
                        ElseIf gblnAdb Then
                            ' A present rider that falls before pintFirstPage still uses up an
                            ' index. That keeps later rider pages on the same indices as in a full
                            ' run.
                            intPageNum = intPageNum + 1
                            Continue For
                        Else
                            ' Without the rider there is no index, no values and no merge for this
                            ' page ID.
                            Continue For
                        End If

                    ElseIf udtRider = CIllus.eRider.RiderWP Then
                        ' Same rule as ADB: the index advances whenever the waiver rider is
                        ' present, and values are filled only from pintFirstPage on.
                        If intPageID >= pintFirstPage And gblnWaiver Then
                            intPageNum = intPageNum + 1
                            Page8Var(intPageNum, strVariables, intMaxIndex)
                        ElseIf gblnWaiver Then
                            intPageNum = intPageNum + 1
                            Continue For
                        Else
                            Continue For
                        End If

                    ElseIf udtRider = CIllus.eRider.RiderGIPO Then
                        ' GIPO follows the same index and first-page rule.
                        If intPageID >= pintFirstPage And gblnGIPO Then
                            intPageNum = intPageNum + 1
                            Page9Var(intPageNum, strVariables, intMaxIndex)
                        ElseIf gblnGIPO Then
                            intPageNum = intPageNum + 1
                            Continue For
                        Else
                            Continue For
                        End If

                    ElseIf udtRider = CIllus.eRider.RiderPayor Then
                        ' Payor follows the same index and first-page rule.
                        If intPageID >= pintFirstPage And gblnPayor Then
                            intPageNum = intPageNum + 1
                            Page10Var(intPageNum, strVariables, intMaxIndex)
                        ElseIf gblnPayor Then
                            intPageNum = intPageNum + 1
                            Continue For
                        Else
                            Continue For
                        End If

                    ElseIf udtRider = CIllus.eRider.RiderTermTo25 Then
                        ' The term rider follows the same index and first-page rule.
                        If intPageID >= pintFirstPage And gblnTermRider Then
                            intPageNum = intPageNum + 1
                            Page11Var(intPageNum, strVariables, intMaxIndex)
                        ElseIf gblnTermRider Then
                            intPageNum = intPageNum + 1
                            Continue For
                        Else
                            Continue For
                        End If
                    End If
            End Select

            ' VarID 100 maps to slot 0 and VarID 130 to slot 30. A slot holding Chr(CharTemp) is
            ' skipped, so that lookup row keeps its stored Value.
            For intVarCnt = 100 To intMaxIndex
                ' Slots are read from the row of the current page index, which is the row the
                ' PageNVar call just filled.
                If strVariables(intPageNum, intVarCnt - 100) = Chr(CharTemp) Then
                Else
                    ' Each value is written to the database at once. It is matched on VarID, this
                    ' page's number and the current report-type criteria.
                    LookupVar(dtbLookup, intVarCnt, intReportNum, strVariables(intPageNum, intVarCnt - 100), strLUCriteria, oDB)
                End If
            Next intVarCnt

            ' The table name is the page string followed by the report type's short name, so page
            ' "03" becomes tbl08Page03 plus that short name.
            strTableName = "tbl08Page" & strPageID & strLookupReportType
            ' CInt("03") gives 3. UpdateTable treats CharTemp as the template marker byte.
            UpdateTable(strTableName, CharTemp, "tbl08rptLookup", intReportType, CInt(strPageID), oDB)

        Next intPageID

    End Sub

    '**********************************************************
    'Name: UpdateTable
    '**********************************************************
    Public Sub UpdateTable(ByVal pstrTableName As String, ByVal pbytChar As Byte, ByVal pstrLookupTable As String, ByVal pintReportType As Integer, ByVal pintPageID As Integer, ByVal pcnConnect As Database)
        Dim dtTemplate As DataTable
        Dim dtLookup As DataTable
        Dim sSQL As String
        Dim intTemplateIndex As Short
        Dim strTemplateFieldValue As String
        Dim intCol As Integer
        Dim strColName As String
        Dim strLookupID As String
        Dim blnReplace As Boolean
        Dim toBeReplaced As String
        Dim strChar As String
        Dim replacedWith As String
        Dim rows() As DataRow
        Dim strSetList As String

        ' The TypeID 2 row is the template, and only its first row is read, so the table needs
        ' one. The merged text is written to the TypeID 1 rows at the end, which leaves the
        ' template intact for the next run.
        dtTemplate = pcnConnect.GetDataTable("Select * from " & pstrTableName & " Where TypeID = 2", Database.DBType.DBRPTLU)

        sSQL = "SELECT * FROM " & _
               pstrLookupTable & _
               " WHERE (((" & pstrLookupTable & ".ReportType)=" & CStr(pintReportType) & ") AND ((" & pstrLookupTable & ".PageID)=" & CStr(pintPageID) & "));"
        ' The lookup rows are read again here instead of reusing the caller's table. That way they
        ' include the Values that LookupVar has just stored.
        dtLookup = pcnConnect.GetDataTable(sSQL, Database.DBType.DBRPTLU)

        ' Chr(CharTemp) is the marker, passed as CharTemp by UpdateLookupValues. Text between two markers is
        ' a VarID, and the pair is replaced by that VarID's Value. For example, "Age <165>105<165>
        ' years" becomes "Age " followed by the Value of VarID 105, then " years". The same
        ' character marks unused slots in the variable array, so it can never be sent as a real
        ' value.
        toBeReplaced = Chr(pbytChar)

        For intCol = 0 To dtTemplate.Columns.Count - 1
            strColName = dtTemplate.Columns(intCol).ColumnName
            ' Only columns whose names begin with "var", in any letter case, are merged. Other
            ' columns of the output rows keep their stored values.
            If LCase(Left(strColName, 3)) = "var" And Not IsDBNull(strColName) Then
                strTemplateFieldValue = dtTemplate.Rows(0).Item(strColName).ToString
                ' Output text and scan state are reset for each column.
                replacedWith = ""
                blnReplace = False
                ' The scan has two states. Outside a marker pair, characters are copied to the
                ' output. Inside a pair, they are collected as VarID text until the closing
                ' marker. If a template ends inside a pair, the collected text is not copied.
                For intTemplateIndex = 1 To Len(strTemplateFieldValue)
                    'For each character
                    strChar = Mid(strTemplateFieldValue, intTemplateIndex, 1)
                    If blnReplace = True Then
                        If strChar = toBeReplaced Then
                            'Ending - Replace with lookup value
                            rows = dtLookup.Select("[VarID] = " & CInt(strLookupID))
                            If rows.Length > 0 Then
                                replacedWith = replacedWith & rows(0).Item("Value").ToString()
                            Else
                                ' When a VarID has no lookup row, this column is left out of the
                                ' SET list, so its output keeps the text from the last merge.
                                MsgBox("Could not find record with criteria: " & vbCrLf & "[VarID] = " & CInt(strLookupID) & vbCrLf & "using the sql statement: " & sSQL)
                                GoTo NextColumn
                            End If
                            ' After the closing marker, the scan goes back to copying characters.
                            blnReplace = False
                        Else
                            'In the middle
                            strLookupID = strLookupID & strChar
                        End If
                    Else
                        If strChar = toBeReplaced Then
                            'Starting
                            blnReplace = True
                            ' A new VarID starts collecting from empty text.
                            strLookupID = ""
                        Else
                            'Equals itself
                            replacedWith = replacedWith & strChar
                        End If
                    End If
                Next intTemplateIndex
                ' Column assignments are separated by commas. Single quotes in the merged text are
                ' doubled, so it's becomes 'it''s' inside the SQL literal.
                If strSetList <> "" Then strSetList = strSetList & ", "
                strSetList = strSetList & "[" & strColName & "] = '" & replacedWith.Replace("'", "''") & "'"
            End If
NextColumn:
        Next intCol

        ' Every TypeID 1 row receives the same merged values.
        sSQL = "UPDATE " & pstrTableName & _
               " SET " & strSetList & vbCrLf
        sSQL = sSQL & "WHERE " & pstrTableName & ".TypeID = 1"
        pcnConnect.ExecuteSQL(sSQL, Database.DBType.DBRPTLU)

    End Sub

    '**********************************************************
    'Name:  Page0Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Public Sub Page0Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef penuReportType As CIllus.eReportType)
        Dim intVarNum As Short
        Dim intArrayIndex As Short

        ' The cover layout depends on genuReportTypeCP. For ReportCoverPage: 100 plan name, 101
        ' date, 102 insured, 103 prepared by, 104 to 107 address lines, 108 council, 109 location,
        ' 110 form number, and markers from 111.
        intVarNum = 100

        ' penuReportType is genuReportTypeCP as passed by UpdateLookupValues, so an annuity cover
        ' type matches through either operand.
        If CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverPage Or CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverFE Or CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverGB Or penuReportType = CIllus.eReportType.ReportAnnuity Then
            pstrValue(pintPage, intVarNum - 100) = gstrPlanName
            intVarNum = intVarNum + 1
        End If
        ' An empty format string gives the default date and time text of Now.
        pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrPreparedBy
        ' For ReportCoverFS the plan name is not first, and the council follows the preparer.
        ' Layout: 100 date, 101 insured, 102 prepared by, 103 council, 104 to 107 address, 108
        ' location, 109 form number, 110 plan name.
        If CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverFS Then
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gstrCouncil
        End If

        For intArrayIndex = 0 To 3
            intVarNum = intVarNum + 1
            ' An empty address line is sent as a single space, not an empty string.
            If gastrAddress(intArrayIndex) = "" Then
                pstrValue(pintPage, intVarNum - 100) = Space(1)
            Else
                pstrValue(pintPage, intVarNum - 100) = gastrAddress(intArrayIndex)
            End If
        Next intArrayIndex

        'Form number was replaced with council (FS, T25)
        If CIllus_definst.genuReportTypeCP <> CIllus.eReportType.ReportCoverFS Then
            ' The council comes here only for the listed cover types. ReportCoverFS already placed
            ' it after the preparer.
            If CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverPage Or CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverFE Or CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverGB Or CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportAnnuity Then
                intVarNum = intVarNum + 1

                pstrValue(pintPage, intVarNum - 100) = gstrCouncil
            End If
        End If

        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrLocatedAt

        ' This VarID is always claimed after the location. Only the cover types listed in the
        ' Select put the form number in it.
        intVarNum = intVarNum + 1

        Select Case CIllus_definst.genuReportTypeCP

            Case CIllus.eReportType.ReportCoverPage, CIllus.eReportType.ReportAnnuity, CIllus.eReportType.ReportCoverGB, CIllus.eReportType.ReportCoverFS, CIllus.eReportType.ReportCoverFE
                pstrValue(pintPage, intVarNum - 100) = Format(gstrFormNumber, "")
        End Select

        ' Only the FS cover puts the plan name last, right after the form number.
        If CIllus_definst.genuReportTypeCP = CIllus.eReportType.ReportCoverFS Then
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        End If

        ' Starting one past the last filled VarID, the remaining slots up to VarID 130 are marked
        ' Chr(CharTemp) so the caller skips them. Every Page routine ends this way.
        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum

    End Sub

    '**********************************************************
    'Name:  Page1Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page1Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef pstrRiders As String, ByRef penuReportType As CIllus.eReportType)
        Dim strBillingMode As String
        Dim intVarNum As Short

        ' Each branch sets out its own VarIDs. Annuity: 100 insured, 101 date, 102 council, 103
        ' location, 104 gender, 105 issue age, 106 initial premium, 107 renewal premium, 108 dues,
        ' 109 preparer, 110 to 113 address lines, 114 form, 115 maturity date, 116 maturity age,
        ' 117 product description, 118 to 120 rates, 121 and 122 premium notes, 123 and 124
        ' payouts, 125 mode label, 126 and 127 yields, 128 renewal rate.
        intVarNum = 100
        If penuReportType = CIllus.eReportType.ReportAnnuity Then
            pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gstrCouncil, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gstrLocatedAt, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gdblInitPrem, "")
            intVarNum = intVarNum + 1
            ' Only the four flexible-premium products show a renewal premium; all other annuity
            ' products send "0".
            If genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2 _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity_1Pct _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2_1Pct Then
                pstrValue(pintPage, intVarNum - 100) = Format(gdblRenewalPrem, "")
            Else
                pstrValue(pintPage, intVarNum - 100) = "0"
            End If
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gsngMembershipDues, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gstrPreparedBy
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gastrAddress(0)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gastrAddress(1)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gastrAddress(2)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gastrAddress(3)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gstrFormNumber, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(CIllus_definst.gdatMaturityDate, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gintAgeAtMaturity, "")
            intVarNum = intVarNum + 1
            If genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2 _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity_1Pct _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2_1Pct Then
                pstrValue(pintPage, intVarNum - 100) = "Flexible Premium Deferred Annuity"
            Else
                pstrValue(pintPage, intVarNum - 100) = "Single Premium Deferred Annuity"
            End If
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gsngCurrentAccumRate, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gsngGtdInterest, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gsngGtdPayout, "")
            ' Single premium: 121 is a blank and 122 the single-premium note. Flexible: 121 is the
            ' initial-premium note and 122 the note for the billing mode. That Select also sets
            ' strBillingMode, which is used for VarID 125.
            If genuProdID = CClient.eProdID.ProdIDSinglePremAnnuity Then
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(" ", "")
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format("The Single Premium is assumed to be paid at the beginning of the 1st Contract Year.", "")
            Else
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format("The Initial Premium is assumed to be paid at the beginning of the 1st Contract Year.", "")
                intVarNum = intVarNum + 1
                Select Case gintMode
                    Case CIllus.eMode.ModeAnnual
                        strBillingMode = "Annual"
                        pstrValue(pintPage, intVarNum - 100) = Format("The Annual Premium is assumed to be paid at the beginning of each Contract Year.", "")
                    Case CIllus.eMode.ModeMonthly
                        strBillingMode = "Monthly"
                        pstrValue(pintPage, intVarNum - 100) = Format("The Monthly Premium is assumed to be paid at the beginning of each month, beginning one month after issue.", "")
                    Case CIllus.eMode.ModeQuarterly
                        strBillingMode = "Quarterly"
                        pstrValue(pintPage, intVarNum - 100) = Format("The Quarterly Premium is assumed to be paid at the beginning of each quarter, beginning 3 months after issue.", "")
                    Case CIllus.eMode.ModeSemiAnnual
                        strBillingMode = "Semi-Annual"
                        pstrValue(pintPage, intVarNum - 100) = Format("The Semi-Annual Premium is assumed to be paid every 6 months, beginning 6 months after issue.", "")
                End Select
            End If
            intVarNum = intVarNum + 1

            ' Values assigned without Format, such as this Single, become strings through implicit
            ' conversion under Option Strict Off.
            pstrValue(pintPage, intVarNum - 100) = gsngGtdPayout
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gsngNonGtdPayout
            intVarNum = intVarNum + 1
            If genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2 _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity_1Pct _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2_1Pct Then
                ' Monthly mode gives "Monthly Premium:". Single premium leaves this VarID empty,
                ' but it is still written.
                pstrValue(pintPage, intVarNum - 100) = strBillingMode & " Premium:"
            Else
                pstrValue(pintPage, intVarNum - 100) = ""
            End If
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gdblCurrentYieldAt10
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gdblCurrentYield
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gsngCurrentAccumRateRenewal

        ElseIf penuReportType = CIllus.eReportType.ReportFS Or penuReportType = CIllus.eReportType.ReportT25 Then
            ' FS and T25 layout: 100 insured, 101 issue age, 102 gender, 103 sub code, 104 date,
            ' 105 mode, 106 total premium, 107 death benefit text, 108 and 109 fixed 5000, 110 sub
            ' code times 1000, 111 tobacco, 112 and 113 final age, 114 form, 115 plan name.
            pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
            If penuReportType = CIllus.eReportType.ReportFS Or penuReportType = CIllus.eReportType.ReportT25 Then
                intVarNum = intVarNum + 1

                pstrValue(pintPage, intVarNum - 100) = gintSubCode
            End If
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gadblTotalPrem(1), "")
            If penuReportType = CIllus.eReportType.ReportFS Or penuReportType = CIllus.eReportType.ReportT25 Then
                intVarNum = intVarNum + 1
                ' Sub code 0 shows the first-year death benefit. Any other sub code builds the
                ' text from it: sub code 2 gives monthly payments of "$2,000", and VarID 110 gets
                ' 2000.
                If gintSubCode = 0 Then
                    pstrValue(pintPage, intVarNum - 100) = gadblTotalDB(1)
                Else
                    pstrValue(pintPage, intVarNum - 100) = Format(15000, "$0,000") & " upon death of Member, " & Format(5000, "$0,000") & " payable one year after the death of the Member and " & Format(5000, "$0,000") & " payable three years after the death of the Member.  Monthly payments of " & Format(1000 * gintSubCode, "$0,000") & " are payable to the beneficiary for 60 months beginning on the first of the month following the date of the Members death."
                End If
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = 5000
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = 5000
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = gintSubCode * 1000
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
                intVarNum = intVarNum + 1
                ' Final age is last duration plus issue age; 30 and 40 give 70, and the same value
                ' fills both VarIDs.
                pstrValue(pintPage, intVarNum - 100) = Format(gintLastDur + gintIssueAge, "")
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(gintLastDur + gintIssueAge, "")
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(gstrFormNumber, "")
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = gstrPlanName
            Else
                intVarNum = intVarNum + 1

                pstrValue(pintPage, intVarNum - 100) = gadblTotalDB(1)
                intVarNum = intVarNum + 1

                pstrValue(pintPage, intVarNum - 100) = gadblTotalDB(2)
                intVarNum = intVarNum + 1

                pstrValue(pintPage, intVarNum - 100) = gadblTotalDB(3)
                intVarNum = intVarNum + 1

                pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
                If penuReportType <> CIllus.eReportType.ReportGradedBenefit Then
                    intVarNum = intVarNum + 1

                    pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
                End If
            End If

        Else 'If not TERM or T25 and not annuity ....
            ' Remaining types: 100 plan, 101 kept, 102 insured, 103 age, 104 gender, 105 death
            ' benefit, 106 rider list, 107 date, 108 tobacco, 109 mode, 110 total premium, 111
            ' form, 112 page index, 113 page count. From 114 on, the values depend on type.
            pstrValue(pintPage, intVarNum - 100) = gstrPlanName
            intVarNum = intVarNum + 1

            ' The marker keeps VarID 101's stored Value in tbl08rptLookup unchanged.
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
            intVarNum = intVarNum + 1


            pstrValue(pintPage, intVarNum - 100) = Format(gadblTotalDB(1), "")
            intVarNum = intVarNum + 1

            'Specific riders going to be attached
            pstrValue(pintPage, intVarNum - 100) = pstrRiders
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gadblTotalPrem(1), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gstrFormNumber, "")
            intVarNum = intVarNum + 1

            ' The page number shown is the row index, which is 1 here because the cover is index
            ' 0.
            pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
            ' Graded benefit and FE put "for life" in 114. Graded benefit then adds a two-part
            ' benefit text in 115 and 116, and in 117 the ordinal year in which the full amount
            ' starts.
            If penuReportType = CIllus.eReportType.ReportGradedBenefit Or penuReportType = CIllus.eReportType.ReportFE Then
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = "for life"
                If penuReportType = CIllus.eReportType.ReportGradedBenefit Then
                    intVarNum = intVarNum + 1
                    ' Four cases get their own text: New Jersey or New Hampshire; Pennsylvania at
                    ' issue ages 46 to 55 inclusive; Pennsylvania at other ages; and every other
                    ' state. Only the last case uses "fourth".
                    If genuState = CIllus.eStates.StateNewJersey Or genuState = CIllus.eStates.StateNewHampshire Then
                        pstrValue(pintPage, intVarNum - 100) = "Return of premium if death occurs in the first year, 50% of "
                        intVarNum = intVarNum + 1
                        pstrValue(pintPage, intVarNum - 100) = "the Ultimate Face Amount if death occurs in the 2nd year, and the Ultimate Face Amount if death occurs in the 3rd year or later."
                        intVarNum = intVarNum + 1
                        pstrValue(pintPage, intVarNum - 100) = "third"
                    ElseIf genuState = CIllus.eStates.StatePennsylvania Then
                        If gintIssueAge >= 46 And gintIssueAge <= 55 Then
                            pstrValue(pintPage, intVarNum - 100) = "10% of the Ultimate Face Amount if death occurs in the first year, 30% of "
                            intVarNum = intVarNum + 1
                            pstrValue(pintPage, intVarNum - 100) = "the Ultimate Face Amount if death occurs in the 2nd year, and the Ultimate Face Amount if death occurs in the 3rd year or later."
                            intVarNum = intVarNum + 1
                            pstrValue(pintPage, intVarNum - 100) = "third"
                        Else
                            pstrValue(pintPage, intVarNum - 100) = "The larger of 5% of the Ultimate Face Amount or 125% of the annual premium if death occurs in the first year, the larger "
                            intVarNum = intVarNum + 1
                            pstrValue(pintPage, intVarNum - 100) = "of 15% of the Ultimate Face Amount or 135% of the annual premium if death occurs in the 2nd year, and the Ultimate Face Amount if death occurs in the 3rd year or later."
                            intVarNum = intVarNum + 1
                            pstrValue(pintPage, intVarNum - 100) = "third"
                        End If
                    Else
                        pstrValue(pintPage, intVarNum - 100) = "Return of premium if death occurs in the 1st year, 50% of the Ultimate Face "
                        intVarNum = intVarNum + 1
                        pstrValue(pintPage, intVarNum - 100) = "Amount if death occurs in the 2nd year, 75% of the Ultimate Face Amount if death occurs in the 3rd year and the Ultimate Face Amount if death occurs in the 4th or later years"
                        intVarNum = intVarNum + 1
                        pstrValue(pintPage, intVarNum - 100) = "fourth"
                    End If
                End If
            Else
                intVarNum = intVarNum + 1

                ' Other types show when premiums stop: premium cease 20 with issue age 45 gives
                ' "to age 65".
                pstrValue(pintPage, intVarNum - 100) = "to age " & CStr(gintPremiumCease + gintIssueAge)
            End If
        End If

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum

    End Sub

    '**********************************************************
    'Name:  Page7Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page7Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short)
        Dim intVarNum As Short
        ' Layout shared with the waiver, GIPO and payor pages: 100 plan, 101 insured, 102 form,
        ' 103 page index, 104 tobacco, 105 issue age, 106 gender. Here it continues with 107 ADB
        ' units, 108 first-year ADB premium and 109 page count.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1

        ' pintPage is the rider's index assigned by UpdateLookupValues, so the page shows its
        ' actual place in the report.
        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gsngADBUnits, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gadblADBPrem(1), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")


        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum

    End Sub

    '**********************************************************
    'Name:  Page5Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page5Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef pintReportType As CIllus.eReportType)
        Dim intVarNum As Short

        ' Term detail: 100 plan, 101 insured, 102 date, 103 form, 104 page, 105 underwriting, 106
        ' age, 107 gender, 108 tobacco, 109 base premium, 110 valid date, 111 page count. Other
        ' types have no date, so form is 102, page 103, tobacco 104, age 105, gender 106, dividend
        ' option 107, then base premium, valid date and page count in 108 to 110.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        If pintReportType = CIllus.eReportType.ReportTerm Then
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
        End If

        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber

        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")

        If pintReportType = CIllus.eReportType.ReportTerm Then
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupUnderwriting, mcenuUnderwriting, "LN"), "")
        Else
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
        End If

        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
        intVarNum = intVarNum + 1
        If pintReportType = CIllus.eReportType.ReportTerm Then
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
        Else
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupDivOption, gintDivOption, "LN"), "")
        End If
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(gadblBasePrem(1), "")

        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(gdatValidDate, "")

        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")

        ' Dividend types add 111 accumulation rate and 112 mode. Term adds 112 final age and 113
        ' mode name. All other types stop at 110.
        If pintReportType = CIllus.eReportType.ReportTrad Or pintReportType = CIllus.eReportType.ReportGradedBenefit Or pintReportType = CIllus.eReportType.ReportFE Or pintReportType = CIllus.eReportType.ReportSPWL Then
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gsngDivAccumRate, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
        ElseIf pintReportType = CIllus.eReportType.ReportTerm Then
            intVarNum = intVarNum + 1

            ' Last duration 20 with issue age 45 gives 65.
            pstrValue(pintPage, intVarNum - 100) = Format(gintLastDur + gintIssueAge, "")
            intVarNum = intVarNum + 1
            If gintMode = CIllus.eMode.ModeAnnual Then
                pstrValue(pintPage, intVarNum - 100) = "Annual"
            ElseIf gintMode = CIllus.eMode.ModeMonthly Then
                pstrValue(pintPage, intVarNum - 100) = "Monthly"
            ElseIf gintMode = CIllus.eMode.ModeQuarterly Then
                pstrValue(pintPage, intVarNum - 100) = "Quarterly"
            ElseIf gintMode = CIllus.eMode.ModeSemiAnnual Then
                pstrValue(pintPage, intVarNum - 100) = "Semi-Annual"
            End If

        End If

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum
    End Sub

    '**********************************************************
    'Name:  Page9Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page9Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short)
        Dim intVarNum As Short

        ' Same layout as the ADB page through 106; then 107 is the first-year GIPO premium and 108
        ' the page count.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gadblGIPOPrem(1), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum
    End Sub
    '**********************************************************
    'Name:  Page8Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page8Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short)
        Dim intVarNum As Short

        ' Same layout as the ADB page through 106; then 107 is the first-year waiver premium and
        ' 108 the page count.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gadblWPPrem(1), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum
    End Sub

    '**********************************************************
    'Name:  Page10Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page10Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short)
        Dim intVarNum As Short

        ' Same layout as the ADB page through 106; then 107 first-year payor premium, 108 page
        ' count and 109 the payor age from the case row.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gadblPayorPrem(1), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(gintPayorAge, "")

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum
    End Sub

    '**********************************************************
    'Name:  Page11Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page11Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short)
        Dim intVarNum As Short

        ' Term rider layout: 100 plan, 101 insured, 102 form, 103 page, 104 mode, 105 kept, 106
        ' units, 107 children, 108 premium, 109 page count, 110 rider name.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        intVarNum = intVarNum + 1

        ' Units and children are both 0 unless the case row had units and gblnTermRider was set
        ' when MapVariablesOutput ran.
        pstrValue(pintPage, intVarNum - 100) = CStr(gintTermTo25Units)
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = CStr(gintNumberOfChildren)
        intVarNum = intVarNum + 1

        ' The premium is the first-year per-child amount times the child count, so 30 and 2 give
        ' 60. With no children it is 0.
        pstrValue(pintPage, intVarNum - 100) = Format(gasngTermTo25TotalPrem(1) * gintNumberOfChildren, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupRider, CIllus.eRider.RiderTermTo25, "LN"), "")

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum
    End Sub
    '**********************************************************
    'Name:  Page6Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page6Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef pintReportType As CIllus.eReportType)
        Dim intVarNum As Short

        intVarNum = 100
        ' Dividend types keep 100 to 103 as stored. Then: 104 page count, 105 plan, 106 insured,
        ' 107 form, 108 page, 109 tobacco, 110 age, 111 gender, 112 dividend option, 113 base
        ' premium, 114 valid date, 115 page count again, 116 mode. Graded benefit adds 117 and
        ' 118.
        If pintReportType = CIllus.eReportType.ReportTrad Or pintReportType = CIllus.eReportType.ReportGradedBenefit Or pintReportType = CIllus.eReportType.ReportFE Or pintReportType = CIllus.eReportType.ReportSPWL Then

            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)

            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")

            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gstrPlanName

            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupDivOption, gintDivOption, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gadblBasePrem(1), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gdatValidDate, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
            If pintReportType = CIllus.eReportType.ReportGradedBenefit Then
                intVarNum = intVarNum + 1
                ' New Jersey and New Hampshire put "three" in both VarIDs; every other state puts
                ' "four".
                If genuState = CIllus.eStates.StateNewJersey Or genuState = CIllus.eStates.StateNewHampshire Then
                    pstrValue(pintPage, intVarNum - 100) = "three"
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = "three"
                Else
                    pstrValue(pintPage, intVarNum - 100) = "four"
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = "four"
                End If
            End If
        Else
            ' Other types: 100 plan, 101 insured, 102 form, 103 page, 104 underwriting, 105 age,
            ' 106 gender, 107 base premium, 108 valid date, 109 page count, 110 and 111 premium
            ' end age, 112 tobacco, 113 mode.
            pstrValue(pintPage, intVarNum - 100) = gstrPlanName
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = CStr(pintPage)
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupUnderwriting, mcenuUnderwriting, "LN"), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gadblBasePrem(1), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gdatValidDate, "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
            intVarNum = intVarNum + 1

            ' Premium end age is premium cease plus issue age, and the same number fills two
            ' VarIDs.
            pstrValue(pintPage, intVarNum - 100) = Format(gintPremiumCease + gintIssueAge, "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gintPremiumCease + gintIssueAge, "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
        End If

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum
    End Sub


    '**********************************************************
    'Name:  Page4Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page4Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef pintReportType As CIllus.eReportType)
        Dim intVarNum As Short

        ' Shared start: 100 plan, 101 insured, 102 date, 103 form, 104 page index.
        intVarNum = 100

        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")

        ' UpdateLookupValues fills this page only for Trad, FE and SPWL, which take this branch:
        ' 105 page count and 106 accumulation rate.
        If pintReportType = CIllus.eReportType.ReportTrad Or pintReportType = CIllus.eReportType.ReportFE Or pintReportType = CIllus.eReportType.ReportSPWL Then
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gsngDivAccumRate, "")
        Else

            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupUnderwriting, mcenuUnderwriting, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupTobacco, gintTobacco, "LN"), "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gadblBasePrem(1), "")
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gdatValidDate, "")

            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
        End If

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum

    End Sub

    '**********************************************************
    'Name:  Page3Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page3Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef pintReportType As CIllus.eReportType)
        Dim intCount As Short
        Dim intVarNum As Short
        Dim n As Short

        ' Layout: 100 title, then a header block (rider names, blank headers, "Membership Dues", a
        ' kept VarID), then a value block (base premium, rider premiums, blanks, dues, total),
        ' then page details.
        intVarNum = 100
        pstrValue(pintPage, intVarNum - 100) = "Life Insurance Certificate"

        '********************************************
        'Writes the subtitle for "Detailed Premiums"
        '********************************************

        n = 0 'Counts how many titles on premium subtable are going to be empty
        ' Header order is ADB, waiver, payor or term rider, GIPO. A missing rider adds to n
        ' instead of taking a VarID.
        If gblnAdb Then '1st Column
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupRider, CIllus.eRider.RiderADB, "LN"), "")

        Else
            n = n + 1
        End If
        If gblnWaiver Then '2nd Column
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupRider, CIllus.eRider.RiderWP, "LN"), "")

        Else
            n = n + 1
        End If


        ' Payor takes the third column when both payor and term rider are present. For
        ' non-dividend types with neither rider, this column is not counted at all. Both blocks
        ' are then one slot shorter, and every later VarID moves down.
        If gblnPayor Or gblnTermRider Then '3rd Column
            intVarNum = intVarNum + 1
            If gblnPayor Then
                pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupRider, CIllus.eRider.RiderPayor, "LN"), "")

            Else
                pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupRider, CIllus.eRider.RiderTermTo25, "LN"), "")
            End If
        ElseIf pintReportType = CIllus.eReportType.ReportTrad _
        Or pintReportType = CIllus.eReportType.ReportGradedBenefit _
        Or pintReportType = CIllus.eReportType.ReportFE Or pintReportType = CIllus.eReportType.ReportSPWL Then
            n = n + 1
        End If

        If gblnGIPO Then '4th Column
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupRider, CIllus.eRider.RiderGIPO, "LN"), "")

        Else
            n = n + 1
        End If


        '*********************
        'Filling Premium Table
        '*********************

        For intCount = 1 To n
            ' Blank headers come after the filled ones, so rider names sit leftmost. Example, Trad
            ' with ADB and GIPO: 101 ADB, 102 GIPO, 103 and 104 blank, 105 "Membership Dues", 106
            ' kept, 107 base premium, 108 ADB premium, 109 GIPO premium, 110 and 111 blank, 112
            ' dues, 113 total.
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = " "
        Next intCount

        intVarNum = intVarNum + 1

        pstrValue(pintPage, intVarNum - 100) = "Membership Dues"
        intVarNum = intVarNum + 1
        ' The marker keeps this VarID's stored Value.
        pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp) 'Diamond 

        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(gadblBasePrem(1), "")


        ' Premiums follow the same order and conditions as the headers, so each value lines up
        ' under its name.
        If gblnAdb Then
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gadblADBPrem(1), "")

        End If
        If gblnWaiver Then
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gadblWPPrem(1), "")

        End If

        If gblnPayor Or gblnTermRider Then
            intVarNum = intVarNum + 1
            If gblnPayor Then
                pstrValue(pintPage, intVarNum - 100) = Format(gadblPayorPrem(1), "")
            Else
                pstrValue(pintPage, intVarNum - 100) = Format(gasngTermTo25TotalPrem(1) * gintNumberOfChildren, "")
            End If
        End If

        If gblnGIPO Then
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(gadblGIPOPrem(1), "")


        End If


        ' The same number of blanks pads the value block, keeping both blocks the same width.
        For intCount = 1 To n
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = " "
        Next intCount
        intVarNum = intVarNum + 1
        ' Dues are divided by gsngMemberFeeFactor and rounded to 2 places; 24 and 12 give 2.
        pstrValue(pintPage, intVarNum - 100) = Format(RoundFn(gsngMembershipDues / gsngMemberFeeFactor, 2), "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(gadblTotalPrem(1), "")

        ' In the Trad example above, the page details take 114 plan, 115 insured, 116 date, 117
        ' form, 118 page, 119 page count, 120 mode, 121 death benefit, 122 age, 123 gender.
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = gstrPlanName
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = gstrFormNumber
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(gadblTotalDB(1), "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(gintIssueAge, "")
        intVarNum = intVarNum + 1
        pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupGender, gintGender, "LN"), "")

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum

    End Sub

    '**********************************************************
    'Name:  Page2Var
    'Purpose: Lookup all the needed values for this page and
    '         put into the array.
    'Inputs:   pintPage - the index of the page to look up
    'Outputs:  pstrValue - A list of the values for each variable for this page
    '**********************************************************
    Private Sub Page2Var(ByVal pintPage As Short, ByRef pstrValue(,) As String, ByVal pintMaxIndex As Short, ByRef penuReportType As CIllus.eReportType)
        Dim dblModalDues As Double
        Dim intVarNum As Short
        ' The count starts at 99 because every branch increments before its first assignment, so
        ' the first value lands on VarID 100.
        intVarNum = 99
        ' Annuity: 100 insured, 101 form, 102 to 107 the six gasngSC entries, 108 guaranteed
        ' interest, 109 and 110 current rate, 111 product description, 112 renewal rate.
        If penuReportType = CIllus.eReportType.ReportAnnuity Then
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gstrInsuredName, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = Format(gstrFormNumber, "")
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gasngSC(1)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gasngSC(2)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gasngSC(3)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gasngSC(4)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gasngSC(5)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gasngSC(6)
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gsngGtdInterest
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gsngCurrentAccumRate
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gsngCurrentAccumRate
            intVarNum = intVarNum + 1
            If genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2 _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity_1Pct _
            Or genuProdID = CClient.eProdID.ProdIDFlexPremAnnuity2_1Pct Then
                pstrValue(pintPage, intVarNum - 100) = "Flexible Premium Deferred Annuity"
            Else
                pstrValue(pintPage, intVarNum - 100) = "Single Premium Deferred Annuity"
            End If
            intVarNum = intVarNum + 1
            pstrValue(pintPage, intVarNum - 100) = gsngCurrentAccumRateRenewal


        Else
            ' FS and T25 have no plan name here, so insured is 100 and date 101. Other types put
            ' plan at 100, insured at 101 and date at 102.
            Select Case penuReportType
                Case CIllus.eReportType.ReportFS, CIllus.eReportType.ReportT25

                Case Else
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = gstrPlanName
            End Select
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = gstrInsuredName
            intVarNum = intVarNum + 1

            pstrValue(pintPage, intVarNum - 100) = Format(Now(), "")
            ' FS and T25 continue: 102 kept, 103 base premium, 104 modal dues, 105 total premium,
            ' 106 mode, 107 form, 108 and 109 plan name.
            If penuReportType = CIllus.eReportType.ReportFS Or penuReportType = CIllus.eReportType.ReportT25 Then
                If penuReportType = CIllus.eReportType.ReportFS Or penuReportType = CIllus.eReportType.ReportT25 Then
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp) 'Diamond 
                End If
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(gadblBasePrem(1), "")

                ' Annual dues are split by billing mode: 24 gives 2 monthly, 6 quarterly or 12
                ' semi-annual.
                If gintMode = CIllus.eMode.ModeAnnual Then
                    dblModalDues = gsngMembershipDues
                ElseIf gintMode = CIllus.eMode.ModeMonthly Then
                    dblModalDues = gsngMembershipDues / 12
                ElseIf gintMode = CIllus.eMode.ModeQuarterly Then
                    dblModalDues = gsngMembershipDues / 4
                ElseIf gintMode = CIllus.eMode.ModeSemiAnnual Then
                    dblModalDues = gsngMembershipDues / 2
                End If

                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(dblModalDues, "")
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(gadblTotalPrem(1), "")
                If penuReportType <> CIllus.eReportType.ReportFS And penuReportType <> CIllus.eReportType.ReportT25 Then
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = " "
                End If
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(sysLU(CIllus.eLookupDescription.LookupMode, gintMode, "LN"), "")
                If penuReportType <> CIllus.eReportType.ReportFE And penuReportType <> CIllus.eReportType.ReportGradedBenefit Then
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = Format(gstrFormNumber, "")
                End If
                If penuReportType = CIllus.eReportType.ReportFS Or penuReportType = CIllus.eReportType.ReportT25 Then
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = gstrPlanName
                    intVarNum = intVarNum + 1
                    pstrValue(pintPage, intVarNum - 100) = gstrPlanName
                End If
            Else

                ' Other types end with 103 form, 104 page index and 105 page count.
                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = gstrFormNumber

                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(pintPage, "")

                intVarNum = intVarNum + 1
                pstrValue(pintPage, intVarNum - 100) = Format(mintTotalPages, "")
            End If

        End If

        For intVarNum = intVarNum + 1 To pintMaxIndex
            pstrValue(pintPage, intVarNum - 100) = Chr(CharTemp)
        Next intVarNum

    End Sub

    ''' <summary>
    ''' Writes one value into tbl08rptLookup for a VarID and page number, applying the formatting
    ''' and case rule stored on that lookup row.
    ''' </summary>
    Private Sub LookupVar(ByRef pdtLookup As DataTable, ByVal pintID As Short, ByVal pintPageID As Short, ByVal pstrValue As String, ByVal pstrLUCriteria As String, ByVal pcnConnection As Database)
        Dim rows() As DataRow
        Dim strCriteria As String
        Dim strColumnText As String
        Dim sSQL As String
        ' The row is found in the caller's in-memory table. Only the database row gets the new
        ' Value, not pdtLookup, which is why UpdateTable reads the rows again.
        strCriteria = "[VarID] = " & CStr(pintID) & " And [PageID]=" & CStr(pintPageID)
        rows = pdtLookup.Select(strCriteria)
        If rows.Length > 0 Then
            Dim strFormat As String = rows(0).Item("Format").ToString()
            If Len(strFormat) > 0 Then
                ' A non-empty Format column wraps the text in the database's Format function, so
                ' the stored Value is formatted text. Quotes in the value are doubled; the format
                ' text is inserted unchanged.
                strColumnText = "Format('" & pstrValue.Replace("'", "''") & "','" & strFormat & "')"
            Else
                strColumnText = "'" & pstrValue.Replace("'", "''") & "'"       'Format as number or text?, decimal places, use of comma?
            End If

            ' The UCase and LCase flags count as set when they equal -1. UCase is tested first, so
            ' it wins when both are set.
            If rows(0).Item("UCase") = -1 Then
                strColumnText = "UCase(" & strColumnText & ")"
            ElseIf rows(0).Item("LCase") = -1 Then
                strColumnText = "LCase(" & strColumnText & ")"
            End If
            strColumnText = "[Value] = " & strColumnText

            sSQL = "UPDATE tbl08rptLookup SET " & strColumnText & vbCrLf
            ' The WHERE clause repeats the VarID and PageID match and adds the caller's ReportType
            ' criteria, so the same VarID on another report type is left alone.
            sSQL = sSQL & "WHERE " & strCriteria & " AND " & pstrLUCriteria
            pcnConnection.ExecuteSQL(sSQL, Database.DBType.DBRPTLU)
        Else
            ' When no row matches, nothing is written and the stored Value stays as it was.
            MsgBox("Could not find lookup value with this criteria:" & vbCrLf & strCriteria)
        End If
    End Sub
End Module
