Imports DrareTra.Database
Imports System.Windows.Forms

Public Class InputPresenter
    Private view As IInput
    Private connection As DrareTra.Database

    Private divAccumRate As Double
    Private inputCurrentRecord As Integer

    Private inputTable As DataTable
    Private editStates As DataTable
    Private editRiders As DataTable
    Private editFaceAmount As DataTable


    Private Enum NavigationButtons As Integer
        NavMoveFirst
        NavMovePrevious
        NavMoveNext
        NavMoveLast
    End Enum
    Private Enum RiderIndexConstants
        indADB
        indWP
        indPayor
        indGIPO
        indTermChildren
    End Enum


    Private hwnd As Integer
    Private Const gcClient As String = "RA"
    Private Const gcHelpFile As String = "RAHelp.html"

    ' DirtyState keeps track of whether the data on the form has been saved or not.
    Private m_blnDirtyState As Boolean

    ' Keeps track of the plan text;
    Private strPlanText As String

    Private dtEdit As DataTable
    Private dtEditStates As DataTable
    Private dtEditRiders As DataTable

    ' This is for the Input.frm only.  This is the case collection.
    Private mintProductIndex As Integer
    Private WithEvents mobjEvents As CEvents

    Private mdblDivAccumRate As Double

    ' Set while Populate writes the fields, so their change events do not mark the form dirty.
    Private populating As Boolean

    ''' <summary>
    ''' Form_Load connects mobjEvents, so UpdateEdits requests raised through the events object
    ''' run this presenter's validation.
    ''' </summary>
    Public Sub New(ByVal myView As IInput)
        view = myView
        connection = New DrareTra.Database()
        inputCurrentRecord = 0
        Form_Load()

    End Sub

    ''' <summary>
    ''' Fills the combos, loads the case table and the edit rule tables, and then shows the last
    ''' case in tbl01UI. UpdateEdits selects from dtEdit, dtEditStates and dtEditRiders, so
    ''' these tables are loaded here before the form is populated.
    ''' </summary>
    Public Sub Initialize()
        Try
            LoadComboBoxes()

            inputTable = connection.GetDataTable("SELECT * FROM tbl01UI", DBType.Access)
            Dim systemTable As DataTable = connection.GetDataTable("SELECT * FROM tbl02System", DBType.Access)

            divAccumRate = systemTable.Rows(0).Item("DivAccumRate")
            SetDefaults()

            dtEdit = connection.GetDataTable("SELECT * FROM tbl06EditMain", DBType.Access)
            dtEditStates = connection.GetDataTable("SELECT * FROM tbl06EditStates", DBType.Access)
            dtEditRiders = connection.GetDataTable("SELECT * FROM tbl06EditRiders", DBType.Access)

            ' Starts on the newest case, which is the last row of tbl01UI.
            inputCurrentRecord = inputTable.Rows.Count - 1

            Populate()

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        End Try
    End Sub



    ''' <summary>
    ''' Option 0 has no modal premium, so its label and box are disabled. Picking the option
    ''' that is already checked shows a message and returns before MenuOperation runs, so a plan
    ''' can only be changed by choosing another one.
    ''' </summary>
    Public Sub AnnuityProdSelected(ByVal index As Integer)
        If index = 0 Then
            view.ModalPremLabelEnabled = False
            view.ModalPremTextBoxEnabled = False
        Else
            view.ModalPremLabelEnabled = True
            view.ModalPremTextBoxEnabled = True
        End If

        If view.AnnuityChecked(index) Then
            view.ShowPremium = True
            view.ShowAmount = False
            view.DisplayErrorMessage("You cannot deselect a plan choice." & vbCrLf & "You may simply select another plan.")
            Exit Sub
        End If

        MenuOperation(eProductType.Annuity, index)
        view.ShowPremium = True
        view.ShowAmount = False
    End Sub

    ''' <summary>
    ''' Validates the whole form against the edit tables and returns True only if every check
    ''' passes. Each failing check shows one message, moves focus to the offending control and
    ''' returns False at once, so at most one error is reported per call. Returns False without
    ''' checking anything when the form is hidden, and also when an exception is handled.
    ''' </summary>
    Public Function UpdateEdits() As Boolean
        Dim succeeded As Boolean
        Try
            Dim selectStr As String

            Dim foundRows() As DataRow

            Dim oneAllowed As Boolean
            Dim allowed As Boolean
            Dim firstPass As Boolean

            Dim riderStates As DataTable

            Dim rider As CIllus.eRider
            Dim issueAge As Integer
            Dim gender As Integer
            Dim stateCode As Integer
            Dim tobacco As Integer
            Dim amt As Long
            Dim genderStr As String
            Dim ageStr As String
            Dim tobaccoStr As String
            Dim searchString As String
            Dim editTable() As DataRow
            Dim ridCtr As Integer

            Dim editRiderTable() As DataRow
            Dim faceTable() As DataRow

            succeeded = False

            If view.FormVisible = False Then Return succeeded


            ' Check to make sure that the tobacco, dividend option, state are valid;
            If view.TobaccoDDLEnabled AndAlso view.Tobacco = -1 Then
                view.DisplayErrorMessage("Please enter in the tobacco.")
                view.TobaccoSetFocus()
                Return succeeded
            End If

            If view.DivOptionDDLEnabled AndAlso view.DivOption = -1 Then
                view.DisplayErrorMessage("Please enter in the dividend option.")
                view.DivOptionSetFocus()
                Return succeeded
            End If

            If view.StateDDLEnabled AndAlso view.StateCode = -1 Then
                view.DisplayErrorMessage("Please enter in the state code.")
                view.StateCodeSetFocus()
                Return succeeded
            End If

            If view.IssueAge = String.Empty Then
                view.DisplayErrorMessage("Please enter in issue age.")
                view.IssueAgeSetFocus()
                Return succeeded
            End If

            ' Check to make sure that the initial premioum is less than $25 if it is non-zero;
            If view.ModalPremTextBoxEnabled AndAlso view.ModalPremium <> 0 AndAlso view.ModalPremium < 25 Then
                view.DisplayErrorMessage("You can't enter in a nonzero renewal premium of less than $25.")
                view.ModalPremiumSetFocus()
                Return succeeded
            End If

            ' Check to make sure that that the face amount is not set to -1;
            If view.ShowFaceAmount AndAlso view.FaceAmount = -1 Then
                view.DisplayErrorMessage("You must enter in a face amount.")
                view.FaceAmountSetFocus()
                Return succeeded
            End If


            '***** Add Edits ****
            ' 1) Use the ShowXXX properties to see which elements need to be enabled and
            ' selected.  For example, you cannot allow the premium and modal premium to be
            ' set to TRUE.
            '
            ' 2) Use the EnabledXXX properties to see which textboxes/combos/etc need to
            ' be enabled.  If showPremium is checked then ModalPremLabelEnabled is checked
            ' and the dollar sign textbox control should be checked
            '***** End Add Edit

            ' Populate variables
            ' When making sure that the input data is valid, I use the above variables and the input.Plan
            ' to form a search string.  I also check for the state wrt to the rider, if the rider
            ' exists or the data element is appropriate e.g. premium > $25, etc.
            '*********
            ' Populate the variables that we need to check for IF an edit exists in the
            ' tbl06EditMain table.
            selectStr = ""
            genderStr = ""
            tobaccoStr = ""

            Dim plan As Integer

            plan = PlanID()
            gender = view.Gender

            If view.StateDDLEnabled Then
                stateCode = view.StateCode
            Else
                stateCode = -1
            End If

            If view.TobaccoDDLEnabled Then
                tobacco = view.Tobacco
            Else
                tobacco = -1
            End If

            issueAge = view.IssueAge

            ' Plan ID found in the collection tag
            ' Beginning with the Base product, go through each rider until
            ' there are no more riders.  Before the next rider is checked,
            ' store the previous results.
            ridCtr = 0
            firstPass = True
            While (True)

                If firstPass Then
                    rider = CIllus.eRider.Base
                Else
                    ' End of loop once every rider has been checked.
                    If ridCtr > RiderIndexConstants.indTermChildren Then
                        Exit While
                    End If

                    If view.RiderChecked(ridCtr) = False Then
                        GoTo LoopBottom
                    End If
                    rider = view.RiderTag(ridCtr)
                End If

                ' Create the portion of the select string that reflects the gender.
                genderStr = "(((Gender)='12') OR ((Gender)='" & gender & "'))"

                ' Create the portion of the select string that reflects the tobacco.

                If (tobacco = -1) Then
                    tobaccoStr = "((Tobacco)<>'99')"
                Else
                    If (tobacco <> 1) Then
                        tobaccoStr = "(((Tobacco)='23') OR ((Tobacco)='" & tobacco & "'))"
                    Else
                        tobaccoStr = "((Tobacco)='1')"
                    End If
                End If

                ' Create the portion of the select string that reflects the issue age.
                ' When the payor text box is enabled, every rider other than the payor
                ' rider is checked against the value from the payor text box.
                If view.PayorTextBoxEnabled = True And rider <> CIllus.eRider.RiderPayor Then
                    ageStr = "((MinIssAge)<=" & view.PayorAge & ") AND ((MaxIssAge)>=" & view.PayorAge & ")"
                Else
                    ageStr = "((MinIssAge)<=" & issueAge & ") AND ((MaxIssAge)>=" & issueAge & ")"
                End If

                ' First check to see if the product, gender, and age are available;
                ' Note that we are not checking the state yet.
                searchString = "((Plan)=" & plan & ") AND ((Rider)=" & rider & ") AND " & _
                    genderStr & " AND " & tobaccoStr & " AND " & ageStr

                ' editTable keeps the first match for the plan, rider, gender, tobacco and
                ' age. Later code reads MinFace and MaxFace from its first row.
                editTable = dtEdit.Select(searchString)

                ' Note that the base product, ADB, Waiver and Payor Benefit are the
                ' only riders allowed to be selected if all states are allowed;
                ' 1) Base Product;     Since this is an "upper level" plan rather than an
                '                               "invoke plan", check again to see if the age lies
                '                               between the minage and maxage.
                ' 2) Any Rider:
                '   a) The rider is allowed if Allow = TRUE and the state is not in the table
                '       (tbl05EditRiders)
                '   b) The rider is allowed if Allow = FALSE and the state is in the table
                '       (tbl05EditRiders)
                '   c) Otherwise, the rider is not allowed (any other answer).
                If editTable.Length = 0 Then

                    searchString = "((Plan)=" & plan & ") AND ((Rider)=" & rider & ")"

                    selectStr = searchString & " AND " & genderStr & " AND " & ageStr & " AND " & tobaccoStr
                    editRiderTable = dtEdit.Select(selectStr)
                    If editRiderTable.Length = 0 And rider <> CIllus.eRider.Base Then
                        If rider = CIllus.eRider.RiderADB Then
                            view.DisplayErrorMessage("The ADB rider that you chose is invalid.")
                        ElseIf rider = CIllus.eRider.RiderGIPO Then
                            view.DisplayErrorMessage("The GIPO rider that you chose is invalid.")
                        ElseIf rider = CIllus.eRider.RiderPayor Then
                            view.DisplayErrorMessage("The Payor rider that you chose is invalid.")
                        ElseIf rider = CIllus.eRider.RiderTermTo25 Then
                            view.DisplayErrorMessage("The Term rider that you chose is invalid.")
                        ElseIf rider = CIllus.eRider.RiderWP Then
                            view.DisplayErrorMessage("The Waiver rider that you chose is invalid.")
                        End If

                        Return succeeded
                    End If


                    ' Check the gender only;
                    searchString = searchString & " AND " & genderStr

                    editTable = dtEdit.Select(searchString)
                    If editTable.Length = 0 Then
                        view.DisplayErrorMessage("The gender that you chose is invalid.")
                        view.GenderSetFocus()
                        Return succeeded
                    End If

                    ' Check the issue age only;
                    selectStr = "((Plan)=" & plan & ") AND " & ageStr

                    editTable = dtEdit.Select(selectStr)
                    If editTable.Length = 0 Then
                        view.DisplayErrorMessage("The issue age that you chose is invalid")
                        view.IssueAgeSetFocus()
                        Return succeeded
                    End If

                    ' Check the tobacco only;
                    searchString = searchString & " AND " & tobaccoStr & " AND " & ageStr

                    editTable = dtEdit.Select(searchString)
                    If editTable.Length = 0 Then
                        view.DisplayErrorMessage("The tobacco that you chose is invalid")
                        view.TobaccoSetFocus()
                        Return succeeded
                    End If

                    If (rider <> CIllus.eRider.Base) Then
                        ' Check for the state when the selected riider chosen;
                        selectStr = "((Plan)=" & plan & ") AND ((MinIssAge)<=" & issueAge & _
                            ") AND ((MaxIssAge)>=" & issueAge & ")"
                        editRiderTable = dtEdit.Select(selectStr)
                        If editRiderTable.Length > 0 Then
                            ' Check for issue age, rider.
                            selectStr = "((Plan)=" & plan & ") AND ((MinIssAge)<=" & issueAge & _
                                ") AND ((MaxIssAge)>=" & issueAge & ") AND ((Rider)=" & rider & ")"
                            editRiderTable = dtEdit.Select(selectStr)
                            If editRiderTable.Length = 0 Then
                                If rider = CIllus.eRider.RiderADB Then
                                    view.DisplayErrorMessage("The ADB rider that you chose is invalid.")
                                ElseIf rider = CIllus.eRider.RiderGIPO Then
                                    view.DisplayErrorMessage("The GIPO rider that you chose is invalid.")
                                ElseIf rider = CIllus.eRider.RiderPayor Then
                                    view.DisplayErrorMessage("The Payor rider that you chose is invalid.")
                                ElseIf rider = CIllus.eRider.RiderTermTo25 Then
                                    view.DisplayErrorMessage("The Term rider that you chose is invalid.")
                                ElseIf rider = CIllus.eRider.RiderWP Then
                                    view.DisplayErrorMessage("The Waiver rider that you chose is invalid.")
                                End If

                                Return succeeded
                            End If
                        End If
                    End If

                    ' Since the base product cannot be edited for the state code,
                    ' let the user know that they are choosing an invalid age
                    view.DisplayErrorMessage("The issue age that you chose is invalid")
                    view.IssueAgeSetFocus()
                    Return succeeded
                End If


                ' Special case, if rider is the payor benefit and it is chosen,
                ' then make sure that the payor section is within the payor rider
                ' section parameters;
                ' If payor check boxis checked then check the payor.  If the age
                ' doesn't match the criteria, show error message and exit.
                If rider = CIllus.eRider.RiderPayor Then
                    If view.RiderChecked(RiderIndexConstants.indPayor) = True Then
                        selectStr = "((Plan)=" & plan & ") AND ((Rider)=6) AND " & genderStr & " AND " & tobaccoStr
                        foundRows = dtEdit.Select(selectStr)
                        ' Validate that the right payor age has been entered in.
                        If CInt(foundRows(0)("MaxIssAge").ToString) < CInt(Val(view.PayorAge)) Then
                            view.DisplayErrorMessage("The payor age is greater than the maximum payor age allowed.")
                            view.PayorAgeSetFocus()
                            Return succeeded
                        End If

                        If CInt(foundRows(0)("MinIssAge").ToString) > CInt(Val(view.PayorAge)) Then
                            view.DisplayErrorMessage("The payor age is less than the minimum payor age allowed.")
                            view.PayorAgeSetFocus()
                            Return succeeded
                        End If
                    End If
                End If

                ' For the fresh start plan or a select single premium annuity or flex
                ' premium plan, allow a face amount cause a premium.
                If PlanID() <> CClient.ProductLookup.PrLFreshStart And PlanID() <> CClient.ProductLookup.PrLSinglePremAnnuity And _
                PlanID() <> CClient.ProductLookup.PrLFlexPremAnnuity And (view.AmountOption = AmountOptions.FaceAmount Or gblnResetFace) Then

                    If gblnResetFace Then
                        amt = CLng(gdblAmountSolved)
                    Else
                        amt = CLng(If(view.ShowFaceAmount, view.FaceAmount, view.Amount))
                    End If

                    ' Make sure that the ADB and GIPO face amounts are menats.
                    '
                    If rider = CIllus.eRider.RiderADB Then
                        If view.RiderChecked(RiderIndexConstants.indADB) = True Then
                            selectStr = "((PlanID)=" & plan & ") AND ((Rider)=" & CIllus.eRider.RiderADB & ") AND ((MaxIssAge)>=" & issueAge & ")"
                            faceTable = dtEditRiders.Select(selectStr)
                            If faceTable.Length > 0 Then
                                If Val(view.ADBAmount) > CInt(faceTable(0)("MaxFaceAmount").ToString) Then
                                    view.DisplayErrorMessage("The ADB is greater than the maximum allowed.")
                                    view.ADBSetFocus()
                                    Return succeeded
                                End If
                                If Val(view.ADBAmount) < CInt(faceTable(0)("MinFaceAmount").ToString) Then
                                    view.DisplayErrorMessage("The ADB is less than the minimum allowed.")
                                    view.ADBSetFocus()
                                    Return succeeded
                                End If

                                ' The ADB face follows the base amount but is capped at the
                                ' plan's MaxFace. For example, an amount of 250000 with a
                                ' MaxFace of 100000 gives 100000. With no rider face row, the
                                ' full amount is used.
                                If amt < CInt(editTable(0)("MaxFace").ToString) Then
                                    glngADBFace = amt
                                Else
                                    glngADBFace = CInt(editTable(0)("MaxFace").ToString)
                                End If
                            Else
                                glngADBFace = amt
                            End If
                        End If
                    ElseIf rider = CIllus.eRider.RiderGIPO Then
                        If view.RiderChecked(RiderIndexConstants.indGIPO) = True Then
                            selectStr = "((PlanID)=" & plan & ") AND ((Rider)=" & CIllus.eRider.RiderGIPO & ") AND ((MaxIssAge)>=" & issueAge & ")"
                            faceTable = dtEditRiders.Select(selectStr)
                            If faceTable.Length > 0 Then
                                ' The GIPO face is capped the same way: it is the base amount
                                ' or MaxFace, whichever is smaller.
                                If amt < CInt(editTable(0)("MaxFace").ToString) Then
                                    glngGIPOFace = amt
                                Else
                                    glngGIPOFace = CInt(editTable(0)("MaxFace").ToString)
                                End If
                            Else
                                glngGIPOFace = amt
                            End If
                        End If
                    End If

                    ' Make sure that the base amount is valid;

                    If view.ShowAmount AndAlso (amt < CInt(editTable(0)("MinFace").ToString) Or amt > _
                                                CInt(editTable(0)("MaxFace").ToString)) Then
                        ' The message depends on how the amount was reached. An entered face
                        ' amount gets a plain message. A premium that was solved into a face
                        ' amount gets a message quoting the solved amount.
                        If view.AmountOption = AmountOptions.FaceAmount Then
                            view.DisplayErrorMessage("The face amount that you chose is invalid")
                        Else
                            If gdblAmountSolved = 100000000.0 Then
                                view.DisplayErrorMessage("The premium that you chose resulted in a " & vbCrLf & _
                                     "face amount that is too large.")
                            Else
                                view.DisplayErrorMessage("The premium that you chose resulted in a " & vbCrLf & _
                                      "face amount (" & Format(gdblAmountSolved, "Currency") & ") that is not available.")
                            End If
                        End If
                        view.AmountSetFocus()
                        Return succeeded
                    End If


                End If

                ' Need to check the rider state code for all selected riders;
                '****
                selectStr = "SELECT * FROM tbl06EditRidersStates WHERE (((tbl06EditRidersStates.Rider)=" & rider & "));"

                ' The state rules for this rider are read from the database on every pass. If
                ' the rider has no rows, any state is accepted.
                riderStates = connection.GetDataTable(selectStr, DBType.Access)

                ' Allow is read from the first row only, so all rows for one rider are
                ' expected to share the same Allow value. If the state is not listed, the
                ' rider passes when Allow is True and fails otherwise. If the state is listed
                ' and Allow is False, the rider fails.
                If riderStates.Rows.Count > 0 Then
                    allowed = riderStates.Rows(0)("Allow").ToString
                    foundRows = riderStates.Select("State=" & stateCode)
                    If foundRows.Length = 0 Then
                        If allowed Then ' allow for other states, do nothing.
                            GoTo firstCheck
                        Else ' don't allow for other states, must fail the rider.
                            view.DisplayErrorMessage("The rider " & rider.ToString() & " is not allowed for the state that you selected.")
                            Return succeeded
                        End If
                    End If

                    ' Check to make sure that the allowed states are checked;
                    If foundRows.Length > 0 Then
                        oneAllowed = True
                        If allowed = False Then
                            If oneAllowed = True Then
                                view.DisplayErrorMessage("The rider " & rider.ToString() & " is not allowed for the state that you selected.")
                                Return succeeded
                            End If
                        End If
                    End If
                End If
firstCheck:

                ' If this is the first pass (the base product), reset the counter so
                ' that the riders are checked from the first one on.
                riderStates = Nothing
                If firstPass Then
                    ridCtr = -1 : firstPass = False
                End If
LoopBottom:
                ridCtr += 1
            End While


            ' Check to make sure that our plan, gender, and tobacco are consistent.
            ' Therefore, if I am 16 and a male with tobacco, this is not consistent.
            ' Soe to do this I need to perform the same validation editing as used above.
            ' Here I can just use the max and min ages.  If the issueAge lies outside of
            ' this range, then show an error message.

            ' Use max/min age;
            Dim maxIssueAge As Integer
            Dim minIssueAge As Integer
            selectStr = "(((Plan)=" & plan & ") AND ((Gender)=" & 0 & ") AND ((Tobacco)=" & 0 & ") AND ((State)=" & stateCode & "))"
            foundRows = dtEditStates.Select(selectStr)
            If foundRows.Length > 0 Then
                maxIssueAge = CInt(foundRows(0)("MaxIssAge").ToString)
                If maxIssueAge = -1 Then
                    view.DisplayErrorMessage("The selected plan is not allowed in the state " & view.State & ".  Please change either the state or the plan.")
                    view.StateCodeSetFocus()
                    Return succeeded
                End If
            End If

            ' Then looks for the exact gender, tobacco and state row, where -1 again means not
            ' offered. An out-of-range age is rejected and clamped to the nearer limit in the
            ' view. For example, with limits 0..65, an entry of 70 is replaced with 65.
            selectStr = "(((Plan)=" & plan & ") AND ((Gender)=" & gender & ") AND ((Tobacco)=" & _
                tobacco & ") AND ((State)=" & stateCode & "))"

            foundRows = dtEditStates.Select(selectStr)
            If foundRows.Length > 0 Then
                maxIssueAge = CInt(foundRows(0)("MaxIssAge").ToString)
                minIssueAge = CInt(foundRows(0)("MinIssAge").ToString)

                If maxIssueAge = -1 Then
                    view.DisplayErrorMessage("The selected plan, gender, and tobacco are not available in this state.")
                    view.StateCodeSetFocus()
                    Return succeeded
                End If


                If maxIssueAge < Val(view.IssueAge) Then
                    view.DisplayErrorMessage("The issue age is too old for this plan, gender, tobacco, and state.")
                    view.IssueAge = CStr(maxIssueAge)
                    view.IssueAgeSetFocus()
                    Return succeeded
                End If

                If minIssueAge > Val(view.IssueAge) Then
                    view.DisplayErrorMessage("The issue age is too young for this plan, gender, tobacco, and state.")
                    view.IssueAge = CStr(minIssueAge)
                    view.IssueAgeSetFocus()
                    Return succeeded
                End If

            End If

            ' Make sure that the maturity age is not null;
            If view.MaturityAgeTextBoxEnabled AndAlso Trim(view.MaturityAge) = "" Then
                view.DisplayErrorMessage("Please enter in a maturity age.")
                view.MaturityAgeSetFocus()
                Return succeeded
            End If

            ' For Annuities, we need to make sure that the possible mat age is less
            ' than the current mat age;
            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                ' The maturity age must be at least six years above the issue age. For
                ' example, with an issue age of 60, a maturity age of 65 fails (60 > 59) and
                ' 66 passes.
                If Val(view.IssueAge) > Val(view.MaturityAge) - 6 Then
                    view.DisplayErrorMessage("The maturity age that you entered is not at least 6 years more than the issue age.")
                    view.MaturityAgeSetFocus()
                    Return succeeded
                End If
                If Val(view.AccumulationRate) < 1 Then
                    view.DisplayErrorMessage("The current credited rate first year must be at least 1%.")
                    Return succeeded
                End If
            End If

            ' Make sure that the issue date is valid;
            If view.IssueDateTextBoxEnabled Then
                If Trim(view.IssueDate) = "" Then
                    view.DisplayErrorMessage("You need to enter an issue date.  Enter as MM/DD/YYYY.")
                    view.IssueAgeSetFocus()
                    Return succeeded
                End If

                If Not IsDate(Trim(view.IssueDate)) Then
                    view.DisplayErrorMessage("The issue date is not a valid date.  Enter as MM/DD/YYYY.")
                    view.IssueAgeSetFocus()
                    Return succeeded
                End If
            End If

            ' Make sure that a valid premium amount;
            If view.PremiumEnabled Then
                ' An initial premium that is empty or "0" gets the missing-premium message.
                ' Any other amount under 500 gets the minimum message.
                If Trim(view.InitialPremium.ToString) = "" Or Trim(view.InitialPremium.ToString) = "0" Then
                    view.DisplayErrorMessage("You need to enter an initial premium.")
                    view.InitPremSetFocus()
                    Return succeeded
                End If

                If view.InitialPremium < 500 Then
                    view.DisplayErrorMessage("You need to enter an initial premium of at least 500.")
                    view.InitPremSetFocus()
                    Return succeeded
                End If
            End If

            ' Make sure that the term rider is > 0 if required;
            If view.RiderChecked(RiderIndexConstants.indTermChildren) Then
                If view.UnitsDDL <= 0 Then
                    view.DisplayErrorMessage("You need to select the term rider units.")
                    Return succeeded
                End If
            End If

            succeeded = True
        Catch ex As Exception
            gerrHandler.HandleError(ex)


        End Try

        Return succeeded

    End Function

    ''' <summary>
    ''' The prepared-by list is always reloaded. With loadUserOnly set, only that list is
    ''' refreshed and the current user is reselected. Otherwise every lookup combo is filled
    ''' from the joined lookup rows, using each list's CIllus.eLookupDescription Index to pick
    ''' its rows.
    ''' </summary>
    Public Sub LoadComboBoxes(Optional ByVal loadUserOnly As Boolean = False)
        Dim selectStr As String
        Dim table As New DataTable

        selectStr = "SELECT tbl06Combo.Index, tbl06Combo.ID, tbl06Combo.Desc, tbl00Lookup.SN, tbl00Lookup.LN FROM tbl00Lookup INNER JOIN tbl06Combo ON (tbl00Lookup.ID = tbl06Combo.ID) AND (tbl00Lookup.Index = tbl06Combo.Index) ORDER BY tbl06Combo.Index, tbl06Combo.ID;"

        table = connection.GetDataTable("SELECT * FROM tbl01User ORDER BY UserName ASC", DBType.Access)

        view.LoadPreparedBy(table)

        If loadUserOnly = True Then
            view.PreparedBy = view.UserID
        Else
            table = connection.GetDataTable(selectStr, DBType.Access)

            ' This is in the View variable that loads the individual combo boxes.
            view.LoadDivOption(table.Select("Index = " & CIllus.eLookupDescription.LookupDivOption))
            view.LoadGender(table.Select("Index = " & CIllus.eLookupDescription.LookupGender))

            view.LoadTobacco(table.Select("Index = " & CIllus.eLookupDescription.LookupTobacco))
            view.LoadStateCode(table.Select("Index = " & CIllus.eLookupDescription.LookupState))

            view.LoadAssessment(table.Select("Index = " & CIllus.eLookupDescription.LookupMode))
        End If

    End Sub

    Private Sub SetDefaults()
        view.AccumulationRate = CStr(4.5)
    End Sub

    ''' <summary>
    ''' Rebuilds the title, menus and enabled controls for the selected plan and riders. The
    ''' rider preview and print items for slots 0 to 4 follow their checkboxes unless a plan
    ''' rule below turns them off.
    ''' </summary>
    Private Sub SetForm()
        Dim faceSQLString As String = "SELECT * FROM tbl06EditFaceAmount ORDER BY Plan, FaceAmount"
        Dim riderText As String
        Dim ridCtr As Integer
        Dim i As Integer
        Dim selStr As String
        Dim prevAmount As Double

        riderText = BuildRiderText(view.RiderChecked(RiderIndexConstants.indADB), view.RiderChecked(RiderIndexConstants.indWP), view.RiderChecked(RiderIndexConstants.indPayor), view.RiderChecked(RiderIndexConstants.indGIPO), view.RiderChecked(RiderIndexConstants.indTermChildren))

        ' Modify menu buttons for preview and print.
        ' Preview. Page 6 is the beginning of the past begining rider pages
        For ridCtr = 0 To RiderIndexConstants.indTermChildren
            view.PreviewRiderEnabled(ridCtr) = view.RiderChecked(ridCtr)
            view.PrintRiderEnabled(ridCtr) = view.RiderChecked(ridCtr)
        Next

        view.FormTitle = strPlanText & ": " & riderText

        ' Only show the products and riders that apply.
        Select Case genuProductType
            Case CIllus.eProductType.ProductAnnuity
                view.IssueDateLabelEnabled = True
                view.MaturityAgeLabelEnabled = True
                view.SettlementLabelEnabled = False
                ' Here I must alllow for a text box to be enabled;
                view.IssueDateTextBoxEnabled = True
                view.MaturityAgeTextBoxEnabled = True
                view.SettlementTextBoxEnabled = False

                view.StateLabelEnabled = True
                view.TobaccoLabelEnabled = False

                view.DivOptionLabelEnabled = False
                view.DivOptionDDLEnabled = False

                view.AmountRBEnabled = False

                view.PremiumRBText = "Modal Premium"
                view.RateLabelText = "Current Credit Rate: 1st Year"
                view.RateLabelEnabled = True
                view.RateTextBoxEnabled = True
                view.ModeLabelText = "Premium Mode"
                view.DuesLabelText = "Annual Council Dues"

                ' Annuities never offer policy pages 3 to 6, matching the pages
                ' ReportTrafficCop skips for the annuity report type.
                For i = 3 To 6
                    view.PreviewPolicyEnabled(i) = False
                    view.PrintPolicyEnabled(i) = False
                Next
                ' Annuity options.
                ' *****
                If view.AnnuityChecked(0) = True Then
                    view.ModalPremLabelEnabled = False
                    view.ModalPremTextBoxEnabled = False
                    view.ModalPremium = 0
                Else
                    view.ModalPremLabelEnabled = True
                    view.ModalPremTextBoxEnabled = True
                End If
            Case Else
                view.StateLabelEnabled = True
                view.TobaccoLabelEnabled = True
                view.DivOptionLabelEnabled = True

                view.TobaccoDDLEnabled = True
                view.StateDDLEnabled = True
                view.DivOptionDDLEnabled = True
                view.PremiumRBEnabled = True
                view.IssueDateLabelEnabled = False

                view.MaturityAgeLabelEnabled = False
                view.SettlementLabelEnabled = False


                view.IssueDateTextBoxEnabled = False
                view.MaturityAgeTextBoxEnabled = False
                view.SettlementTextBoxEnabled = False

                view.PremiumRBText = "Gross Premium"
                view.RateLabelText = "Dividend Accumulation Rate"
                view.RateLabelEnabled = False
                view.RateTextBoxEnabled = False


                ' Note that the rate is input on the output; To see this in
                ' the preview mode, you must print the system table of some
                ' dummy number then show this on the report.  This is needed
                ' for the choice of comparitive illustrations.
                view.AccumulationRate = CStr(divAccumRate * 100)

                view.ModeLabelText = "Assessment Mode"
                view.DuesLabelText = "Annual Membership Dues"

                ' The ADB may not be disabled.
                If view.RiderChecked(RiderIndexConstants.indADB) = False Then
                    view.ADBAmount = String.Empty
                End If

                ' Fresh Start, New Horizon 80 and Term to 25 turn off rider slots 0 to 3 and
                ' policy pages 3 to 6. Every other non-annuity plan turns policy pages 3 to 6
                ' on.
                If PlanID() = CClient.ProductLookup.PrLFreshStart Or PlanID() = CClient.ProductLookup.PrLNewHorizon80 Or _
                PlanID() = CClient.ProductLookup.PrLTermTo25 Then
                    ' Don't allow ADB, Waiver, Factor Group, and GIO riders for the fresh start plan
                    ' Since the Waiver option and the GIO option are not offered in the other bel plans
                    ' I will not disable the buttons for the Term 80 plan.
                    For i = 0 To 3
                        view.PreviewRiderEnabled(i) = False
                        view.PrintRiderEnabled(i) = False
                    Next

                    For i = 3 To 6
                        view.PreviewPolicyEnabled(i) = False
                        view.PrintPolicyEnabled(i) = False
                    Next

                Else
                    For i = 3 To 6
                        view.PreviewPolicyEnabled(i) = True
                        view.PrintPolicyEnabled(i) = True
                    Next
                End If


                ' Policy page 4 is offered only for traditional plans other than Graded
                ' Benefit.
                If genuProductType = CIllus.eProductType.ProductTraditional Then
                    ' Note that if the rider is turned off, do not allow the user to play
                    ' with the data input.
                    If view.RiderChecked(RiderIndexConstants.indPayor) = False Then view.PayorAge = String.Empty

                    If PlanID() = CClient.ProductLookup.PrLGradedBenefit Then
                        view.PrintPolicyEnabled(4) = False
                        view.PreviewPolicyEnabled(4) = False
                    Else
                        view.PrintPolicyEnabled(4) = True
                        view.PreviewPolicyEnabled(4) = True
                    End If
                Else
                    view.PayorAge = String.Empty
                    view.PrintPolicyEnabled(4) = False
                    view.PreviewPolicyEnabled(4) = False
                End If
        End Select

        ' If the table "FaceAmount example has not been loaded, load it up.  
        If editFaceAmount Is Nothing Then
            editFaceAmount = connection.GetDataTable(faceSQLString, DBType.Access)
        End If

        ' If the face amount is not contained in the table, then show the premium
        ' Note that if the plan is the fresh start or newhorizon80 plan, present the initial
        ' amount choice as 1.
        selStr = "Plan = " & PlanID()
        ' A plan with no face amount rows uses the free-form amount. For Fresh Start and New
        ' Horizon 80 that amount is locked to a face amount of 1, and both radio buttons are
        ' disabled. A plan that has rows shows the face amount drop-down filled with that
        ' plan's amounts instead.
        If editFaceAmount.Select(selStr).Length = 0 Then
            If PlanID() = CClient.ProductLookup.PrLFreshStart Or PlanID() = CClient.ProductLookup.PrLNewHorizon80 Then
                view.AmountEnabled = False
                view.AmountTextBoxEnabled = False
                view.AmountRBEnabled = False
                view.PremiumRBEnabled = False
                view.AmountOption = AmountOptions.FaceAmount
                view.Amount = 1
            Else
                view.AmountEnabled = True
                view.AmountTextBoxEnabled = True
                view.AmountRBEnabled = True
                view.PremiumRBEnabled = True
            End If

            view.ShowFaceAmount = False
        Else
            view.ShowAmount = False
            view.ShowFaceAmount = True
            view.ShowPremium = False
            ' The amount chosen from the face amount list is a face amount.
            view.AmountOption = AmountOptions.FaceAmount

            ' Make sure to keep the values that were populated in when the form was populated.
            If view.ShowAmount Then
                If view.AmountOption = AmountOptions.FaceAmount Then
                    prevAmount = view.Amount
                Else
                    prevAmount = 0
                End If
            ElseIf view.FaceAmountEnabled Then
                prevAmount = view.FaceAmount
            Else
                prevAmount = view.InitialPremium
            End If

            view.LoadFaceAmount(editFaceAmount.Select("Plan = " & PlanID()))

        End If
    End Sub

    ''' <summary>
    ''' Sets which inputs are enabled for the product type, and resets the values behind
    ''' disabled inputs. Those reset values are what SaveData writes.
    ''' </summary>
    Private Sub EnableControls()
        If genuProductType = CIllus.eProductType.ProductAnnuity Then
            view.DuesTextBoxeEnabled = False
            view.DuesLabelEnabled = False
            view.MembershipDues = "0"

            view.IssueDateTextBoxEnabled = False

            view.RiderRootEnable = False
            view.DivOptionDDLEnabled = False

            ' Setting these to -1 with their combos disabled makes UpdateEdits skip the
            ' dividend and tobacco checks, and makes SaveData store -1.
            view.DivOption = -1


            view.TobaccoDDLEnabled = False
            view.Tobacco = -1

            view.TobaccoLabelEnabled = False
            view.DivOptionLabelEnabled = False
            view.RiderGBEnabled = False
            view.RateTextBoxEnabled = True
            view.MaturityAgeTextBoxEnabled = True
            view.MaturityAgeLabelEnabled = True
            view.IssueDateLabelEnabled = True
            view.IssueDateTextBoxEnabled = True
            view.ShowAmount = False
            view.ShowFaceAmount = False
            view.ShowPremium = True
            view.RenewalTextEnabled = False

            view.ModalPremLabelEnabled = True
            view.ModalPremTextBoxEnabled = True

            view.ADBAmount = "0"
            view.AccumulationRate = "0"
        Else
            view.DuesTextBoxeEnabled = True
            view.DuesLabelEnabled = True

            ' Clearing the issue date means SaveData writes no IssueDate column for
            ' non-annuity cases.
            view.IssueDateTextBoxEnabled = False
            view.IssueDate = String.Empty

            view.Renewal = "0"
            view.RenewalTextEnabled = False

            view.RiderRootEnable = True
            view.DivOptionLabelEnabled = True
            view.DivOptionDDLEnabled = True
            view.TobaccoDDLEnabled = True

            view.TobaccoLabelEnabled = True
            view.RiderGBEnabled = True

            view.IssueDateLabelEnabled = False

            view.IssueDateTextBoxEnabled = False
            view.IssueDate = String.Empty

            view.MaturityAgeLabelEnabled = False
            view.MaturityAgeTextBoxEnabled = False
            view.MaturityAge = String.Empty

            ' Term to 25 uses the face amount list rather than the free-form amount.
            If PlanID() = CClient.ProductLookup.PrLTermTo25 Then
                view.ShowAmount = False
                view.ShowFaceAmount = True
            Else
                view.ShowAmount = True
                view.ShowFaceAmount = False
            End If

            view.ShowPremium = False

            view.ModalPremLabelEnabled = False
            view.ModalPremTextBoxEnabled = False

        End If

        ' Disable this selection for the SPWL plan;
        If PlanID() = CClient.ProductLookup.PrLSPWL Then
            view.AssessmentDDLEnabled = False
            view.Assessment = "1"
            view.ModeLabelEnabled = False
        Else
            view.AssessmentDDLEnabled = True
            view.ModeLabelEnabled = True
        End If

        ' Enable ADB controls and which plan.
        If view.RiderChecked(RiderIndexConstants.indADB) = True Then
            view.ADBLabelEnabled = True
            view.ADBTextBoxEnabled = True
        Else
            ' Disable the ADB stuff.
            view.ADBLabelEnabled = False
            view.ADBTextBoxEnabled = False
            view.ADBAmount = "0"
        End If

        ' Enable Payor Benefit;
        If view.RiderChecked(RiderIndexConstants.indPayor) = True Then
            view.PayorLabelEnabled = True
            view.PayorTextBoxEnabled = True
        Else
            view.PayorLabelEnabled = False
            view.PayorTextBoxEnabled = False
            view.PayorAge = "0"
        End If

        ' Set the product up;
        If (view.RiderChecked(RiderIndexConstants.indTermChildren) = True) Then
            view.NumberChildrenLabelEnabled = True
            view.NumberChildrenTextBoxEnabled = True
            view.UnitsLabelEnabled = True
            view.UnitsDDLEnabled = True
            view.UnitsTextBoxEnabled = False
        Else
            view.NumberChildrenLabelEnabled = False
            view.NumberChildrenTextBoxEnabled = False
            view.UnitsLabelEnabled = False
            view.UnitsDDLEnabled = False
            view.UnitsTextBoxEnabled = True
            view.NumberOfChildern = "0"
            view.UnitsText = "0"
        End If
    End Sub

    ''' <summary>
    ''' At the first record, First and Previous are disabled; at the last record, Next and Last
    ''' are disabled. With only one case, all four are disabled.
    ''' </summary>
    Private Sub UpdateButtons()
        ' DirectionChoice 0 = first rec, 1 = back 1 rec, 2 = forw 1 rec, 3 = last rec.
        If inputCurrentRecord = 0 Then
            view.FirstButtonEnabled = False
            view.PreviousButtonEnabled = False
        Else
            view.FirstButtonEnabled = True
            view.PreviousButtonEnabled = True
        End If

        If inputCurrentRecord = inputTable.Rows.Count - 1 Then
            view.NextButtonEnabled = False
            view.LastButtonEnabled = False
        Else
            view.NextButtonEnabled = True
            view.LastButtonEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Scans the term options, then traditional, then annuity, stopping at the first checked
    ''' option in each group. A later group's match replaces an earlier one. With nothing
    ''' checked, the default value of CClient.ProductLookup is returned.
    ''' </summary>
    Private ReadOnly Property PlanID() As CClient.ProductLookup
        Get
            Dim iCtr As Integer
            Dim selPlan As CClient.ProductLookup

            ' Term plans;
            For iCtr = 0 To 8
                If view.TermChecked(iCtr) = True Then
                    selPlan = view.TermTag(iCtr)
                    Exit For
                End If
            Next

            ' Traditional.
            For iCtr = 0 To 5
                If view.TraditionalChecked(iCtr) Then
                    selPlan = view.TraditionalTag(iCtr)

                    Exit For
                End If
            Next

            ' Annuity plans;
            For iCtr = 0 To 4
                If view.AnnuityChecked(iCtr) Then
                    selPlan = view.AnnuityTag(iCtr)
                    Exit For
                End If
            Next

            Return selPlan
        End Get
    End Property

    ''' <summary>
    ''' Validates, then writes the case to tbl01UI. It updates the row matching view.CaseID, or
    ''' inserts a new row when pblnAdd is True. Three strings are built side by side: dataStr
    ''' holds "Column = value" pairs for the UPDATE, fieldStr holds the column list for the
    ''' INSERT, and insertStr holds the INSERT values in the same order. Any column added to or
    ''' removed from one string must be added to or removed from the other two at the same
    ''' position, or the INSERT columns and values will no longer line up. Returns False when
    ''' validation fails or an exception is handled.
    ''' </summary>
    Private Function SaveData(Optional ByVal pblnAdd As Boolean = False) As Boolean
        ' This function saves the input data.
        Dim fieldStr As String
        Dim insertStr As String
        Dim dataStr As String

        Try
            gerrHandler.Push("InputPresenter.SaveData")

            ' Blank dues, renewal and modal premium become 0 before validation and saving,
            ' because CDbl and CInt on an empty string would throw further down, for example
            ' at MembershipDues and CurrentCreditedRate.
            If Trim(view.MembershipDues) = "" Then view.MembershipDues = "0"
            If Trim(view.Renewal) = "" Then view.Renewal = "0"
            If Trim(view.ModalPremium.ToString) = "" Then view.ModalPremium = 0

            ' Validation runs after the blank fields are zeroed, so UpdateEdits sees 0 rather
            ' than an empty string. Nothing is written unless every edit passes.
            If UpdateEdits() = False Then Return False

            ' Assumes that "InputVal" has already been called and that everything is
            ' O.K.  There was no need to call it.

            ' UserID and CaseID saved as integers.

            ' Note that all rider criteria saved as booleans;
            dataStr = "UserID=" & view.PreparedBy
            fieldStr = "UserID"

            ' Start off with same fields.
            insertStr = view.PreparedBy

            ' Gender is saved as an integeer.
            dataStr = dataStr & ", Gender = " & view.Gender
            fieldStr = fieldStr & ", Gender"
            insertStr = insertStr & ", " & view.Gender

            ' Tobacco and States as locmanned comboboxes;
            If view.TobaccoLabelEnabled Then
                ' When the control is disabled, Tobacco, StateCode and DivOption are saved as
                ' -1. The form shows -1 for "no selection", so this round-trips the same
                ' value.
                dataStr = dataStr & ", Tobacco = " & view.Tobacco
                fieldStr = fieldStr & ", Tobacco"
                insertStr = insertStr & ", " & view.Tobacco
            Else
                ' Note that the locked combo box is empty (otherwise, you will receive
                ' an error message that the value of the selected index is not part of
                ' the bounds allowed.  So, simply set the stateID to be equal to the
                ' matching state number;
                dataStr = dataStr & ", Tobacco = -1"
                fieldStr = fieldStr & ", Tobacco"
                insertStr = insertStr & ",-1 "
            End If

            If view.StateLabelEnabled Then
                dataStr = dataStr & ", StateCode = " & view.StateCode
                fieldStr = fieldStr & ", StateCode"
                insertStr = insertStr & ", " & view.StateCode
            Else
                dataStr = dataStr & ", StateCode = -1"
                fieldStr = fieldStr & ", StateCode"
                insertStr = insertStr & ",-1 "
            End If

            If view.DivOptionDDLEnabled Then
                dataStr = dataStr & ", DivOption = " & view.DivOption
                fieldStr = fieldStr & ", DivOption"
                insertStr = insertStr & ", " & view.DivOption
            Else
                dataStr = dataStr & ", DivOption = -1"
                fieldStr = fieldStr & ", DivOption"
                insertStr = insertStr & ",-1 "
            End If

            dataStr = dataStr & ", Mode = " & view.Assessment
            fieldStr = fieldStr & ", Mode"
            insertStr = insertStr & ", " & view.Assessment

            ' Save the face amount structures;
            If view.RiderChecked(RiderIndexConstants.indTermChildren) Then

                ' Do not allow an empty children rider.
                If view.UnitsDDL.ToString = "" Then
                    view.DisplayErrorMessage("You must choose a face amount for the Term to 25 rider.")
                    view.TermRiderUnitsSetFocus()
                    Return False
                End If

                dataStr = dataStr & ", TermTo25RiderUnits = " & view.UnitsDDL.ToString
                fieldStr = fieldStr & ", TermTo25RiderUnits"
                insertStr = insertStr & ", " & view.UnitsDDL
            Else
                dataStr = dataStr & ", TermTo25RiderUnits = -1"
                fieldStr = fieldStr & ", TermTo25RiderUnits"
                insertStr = insertStr & ",-1 "
            End If

            'Change the case name to a string and replace apostrophes with 2
            ' consecutive apostrophes.
            dataStr = dataStr & ", Name = '" & view.Name.Replace("'", "''") & "'"
            fieldStr = fieldStr & ", Name "
            insertStr = insertStr & ", '" & view.Name.Replace("'", "''") & "'"

            'Rider selection
            '
            dataStr = dataStr & ", ProductType = " & genuProductType
            fieldStr = fieldStr & ", ProductType "
            insertStr = insertStr & ", " & genuProductType

            ' Save the current product struture;
            dataStr = dataStr & ", ProductIndex = " & mintProductIndex
            fieldStr = fieldStr & ", ProductIndex "
            insertStr = insertStr & ", " & mintProductIndex

            ' Set underwriting booleans to True as the default selectChange.
            ' The user may select False (meaning "Smoking") for product and ADB
            ' underwriting, as well as the Waiver rider and the Payor benefit.
            ' If the preview rider is not enabled than default them to True.
            dataStr = dataStr & ", Underwriting =1 "
            fieldStr = fieldStr & ", Underwriting "
            insertStr = insertStr & ", 1"

            dataStr = dataStr & ", UnderwritingADB =1"
            fieldStr = fieldStr & ", UnderwritingADB "
            insertStr = insertStr & ", 1"

            dataStr = dataStr & ", UnderwritingWaiver =1"
            fieldStr = fieldStr & ", UnderwritingWaiver "
            insertStr = insertStr & ", 1"

            dataStr = dataStr & ", UnderwritingPayor =1"
            fieldStr = fieldStr & ", UnderwritingPayor "
            insertStr = insertStr & ", 1"

            ' Save the issue age.
            dataStr = dataStr & ", IssueAge =" & CInt(view.IssueAge)
            fieldStr = fieldStr & ", IssueAge "
            insertStr = insertStr & ", " & CInt(view.IssueAge)

            ' Save whether the choice type is an initial face amount or premium.

            ' **************************
            ' In this section, the fresh start plan never has a premium (which needs to be asked
            ' as of this change.  However, the value stgatus W should be saved as "0" with
            ' premium = 0.

            dataStr = dataStr & ", AmountDefined =" & CInt(view.AmountOption)
            fieldStr = fieldStr & ", AmountDefined "
            insertStr = insertStr & ", " & CInt(view.AmountOption)

            ' *****************
            ' Save the amount chosen;
            '
            ' ************************
            ' If an annuity no face amount, so only save the (initial) premium. I actually
            ' save the face amount and then return the appropriate value in the report.
            If genuProductType <> CIllus.eProductType.ProductAnnuity Then
                If view.ShowFaceAmount Then
                    dataStr = dataStr & ", FaceAmount =" & view.FaceAmount
                    fieldStr = fieldStr & ", FaceAmount "
                    insertStr = insertStr & ", " & view.FaceAmount

                    ' Set the gross premim to zero so that the Get Premium routine will be
                    ' Kicked into action.
                    dataStr = dataStr & ", GrossPremium = " & CDbl(0)
                    fieldStr = fieldStr & ", GrossPremium  "
                    insertStr = insertStr & ",0 "
                Else
                    If view.AmountOption = AmountOptions.FaceAmount Then
                        ' Set the gross premim to zero so that the Get Premium routine will be
                        ' Kicked into action.
                        dataStr = dataStr & ", GrossPremium = " & CDbl(0)
                        fieldStr = fieldStr & ", GrossPremium  "
                        insertStr = insertStr & ",0 "

                        dataStr = dataStr & ", FaceAmount=" & view.Amount
                        fieldStr = fieldStr & ", FaceAmount "
                        insertStr = insertStr & ", " & view.Amount
                    Else
                        dataStr = dataStr & ", FaceAmount=" & 0
                        fieldStr = fieldStr & ", FaceAmount "
                        insertStr = insertStr & ", 0"

                        dataStr = dataStr & ", GrossPremium=" & view.Amount
                        fieldStr = fieldStr & ", GrossPremium "
                        insertStr = insertStr & ", " & view.Amount
                    End If
                End If
            End If

            dataStr = dataStr & ", MembershipDues=" & CDbl(view.MembershipDues)
            fieldStr = fieldStr & ", MembershipDues "
            insertStr = insertStr & ", " & CDbl(view.MembershipDues)


            dataStr = dataStr & ", Council='" & Replace(view.Council, "'", "''") & "'"
            fieldStr = fieldStr & ", Council "
            insertStr = insertStr & ", '" & Replace(view.Council, "'", "''") & "'"


            dataStr = dataStr & ", CouncilLocation='" & Replace(view.CouncilLocation, "'", "''") & "'"
            fieldStr = fieldStr & ", CouncilLocation "
            insertStr = insertStr & ", '" & Replace(view.CouncilLocation, "'", "''") & "'"

            dataStr = dataStr & ", ADBAmount=" & CLng(Val(view.ADBAmount))
            fieldStr = fieldStr & ", ADBAmount "
            insertStr = insertStr & ", " & CLng(Val(view.ADBAmount))

            dataStr = dataStr & ", ADB=" & view.RiderChecked(RiderIndexConstants.indADB)
            fieldStr = fieldStr & ", ADB "
            insertStr = insertStr & ", " & view.RiderChecked(RiderIndexConstants.indADB)

            dataStr = dataStr & ", Waiver=" & view.RiderChecked(RiderIndexConstants.indWP)
            fieldStr = fieldStr & ", Waiver "
            insertStr = insertStr & ", " & view.RiderChecked(RiderIndexConstants.indWP)

            ' Match Access and SQL table changes;
            dataStr = dataStr & ", PayorBenefit=" & view.RiderChecked(RiderIndexConstants.indPayor)
            fieldStr = fieldStr & " ,PayorBenefit "
            insertStr = insertStr & ", " & view.RiderChecked(RiderIndexConstants.indPayor)

            dataStr = dataStr & ",GIPO=" & view.RiderChecked(RiderIndexConstants.indGIPO)
            fieldStr = fieldStr & " ,GIPO "
            insertStr = insertStr & ", " & view.RiderChecked(RiderIndexConstants.indGIPO)


            ' ** Later, may need to bypass the resetting of the payor age;
            dataStr = dataStr & ",PayorAge=" & CInt(Val(view.PayorAge))
            fieldStr = fieldStr & " ,PayorAge "
            insertStr = insertStr & ", " & CInt(Val(view.PayorAge))

            ' Store the issue date.  If it is empty (nothing) then for a term plan
            ' it is empty so leave it alone.
            If view.IssueDate = "" Then
            Else
                dataStr = dataStr & ",IssueDate=#" & CDate(view.IssueDate).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "#"
                fieldStr = fieldStr & " ,IssueDate "
                insertStr = insertStr & ", #" & CDate(view.IssueDate).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "#"
            End If

            ' SubCode comes from mintProductIndex for annuities: 4 or 6 gives 1, 5 or 7 gives
            ' 2, and anything else gives 0. Term plans always get 0. Other product types write
            ' no SubCode column, so an update leaves the stored value as it was.
            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                If mintProductIndex = 4 Or mintProductIndex = 6 Then
                    dataStr = dataStr & ",SubCode=1"
                    fieldStr = fieldStr & " ,SubCode "
                    insertStr = insertStr & ",1 "
                ElseIf mintProductIndex = 5 Or mintProductIndex = 7 Then
                    dataStr = dataStr & ",SubCode=2"
                    fieldStr = fieldStr & " ,SubCode "
                    insertStr = insertStr & ",2 "
                Else
                    dataStr = dataStr & ",SubCode=0"
                    fieldStr = fieldStr & " ,SubCode "
                    insertStr = insertStr & ",0 "
                End If
            ElseIf genuProductType = CIllus.eProductType.ProductTerm Then
                dataStr = dataStr & ",SubCode=0"
                fieldStr = fieldStr & " ,SubCode "
                insertStr = insertStr & ",0 "
            End If

            ' Save the rate if given;
            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                If Not IsNumeric(view.AccumulationRate) Then
                    view.DisplayErrorMessage("Please enter the current annuity interest rate")
                    view.RateSetFocus()
                    Return False
                End If
                dataStr = dataStr & ",CurrentRate=" & view.AccumulationRate
                fieldStr = fieldStr & " ,CurrentRate "
                insertStr = insertStr & ", " & view.AccumulationRate
            End If


            dataStr = dataStr & ",CurrentCreditedRate=" & CDbl(view.Renewal)
            fieldStr = fieldStr & " ,CurrentCreditedRate "
            insertStr = insertStr & ", " & CDbl(view.Renewal)

            dataStr = dataStr & ",MaturityAge=" & Val(view.MaturityAge)
            fieldStr = fieldStr & " ,MaturityAge "
            insertStr = insertStr & ", " & Val(view.MaturityAge)

            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                dataStr = dataStr & ",CurrentNonGtdSettleRate=" & CDbl(view.NonGTDSettleRate)
                fieldStr = fieldStr & " ,CurrentNonGtdSettleRate "
                insertStr = insertStr & ", " & CDbl(view.NonGTDSettleRate)

                dataStr = dataStr & ",SinglePremium=" & view.InitialPremium
                fieldStr = fieldStr & " ,SinglePremium "
                insertStr = insertStr & ", " & view.InitialPremium

                dataStr = dataStr & ",GrossPremium=" & view.ModalPremium
                fieldStr = fieldStr & " ,GrossPremium "
                insertStr = insertStr & ", " & view.ModalPremium
            End If

            ' The children count is checked only while its text box is enabled. When the box
            ' is disabled, 0 is saved no matter what the box holds.
            If view.NumberChildrenTextBoxEnabled Then
                If view.NumberOfChildern < 1 Then
                    view.DisplayErrorMessage("You must choose at least one child.")
                    view.NumChildrenSetFocus()
                    Return False
                End If

                dataStr = dataStr & ",NumChildren=" & CInt(Val(view.NumberOfChildern))
                fieldStr = fieldStr & " ,NumChildren "
                insertStr = insertStr & ", " & CInt(Val(view.NumberOfChildern))
            Else
                dataStr = dataStr & ",NumChildren= 0"
                fieldStr = fieldStr & " ,NumChildren "
                insertStr = insertStr & ",0 "
            End If

            ' Save the term 25 rider;
            If view.RiderChecked(RiderIndexConstants.indTermChildren) Then
                dataStr = dataStr & ",TermTo25Rider=" & view.RiderChecked(RiderIndexConstants.indTermChildren)
                fieldStr = fieldStr & " ,TermTo25Rider "
                insertStr = insertStr & ", " & view.RiderChecked(RiderIndexConstants.indTermChildren)
            Else
                dataStr = dataStr & ",TermTo25Rider=False "
                fieldStr = fieldStr & " ,TermTo25Rider "
                insertStr = insertStr & ",False "
            End If

            ' The INSERT uses "Insert Into ... Select values" with no FROM clause, and takes
            ' the values from insertStr. The UPDATE targets only the case whose CaseID is on
            ' the form.
            If pblnAdd Then
                Dim strSQLString As String = "Insert Into tbl01UI (" & fieldStr & ")" & vbCrLf
                strSQLString = strSQLString & "Select " & insertStr & vbCrLf
                connection.ExecuteSQL(strSQLString, DBType.Access)
            Else
                dataStr = "Update tbl01UI SET " & dataStr & vbCrLf
                dataStr = dataStr & "WHERE CaseID = " & view.CaseID
                connection.ExecuteSQL(dataStr, DBType.Access)
            End If

            ' Reloads the case table after every save, so an inserted case gets a row and a
            ' CaseID that the record index and report menus can reach.
            inputTable = connection.GetDataTable("SELECT * FROM tbl01UI", DBType.Access)

            Return True

        Catch ex As Exception
            gerrHandler.HandleError(ex)

        Finally
            gerrHandler.Pop()

        End Try
    End Function

    ''' <summary>
    ''' Setting the state to True disables the print and preview menus, and setting it to False
    ''' enables them again, so an unsaved case cannot be sent to a report. The optional argument
    ''' is never read.
    ''' </summary>
    Private Property [DirtyState](Optional ByVal pblnData As Boolean = False) As Object
        Get
            Return m_blnDirtyState
        End Get
        Set(ByVal Value As Object)
            m_blnDirtyState = CBool(Value)

            view.PrintMenuEnabled = Not Value
            view.PreviewMenuEnabled = Not Value
        End Set
    End Property


    ''' <summary>
    ''' Shows the current row of tbl01UI: the plan and riders first, because EnableControls and
    ''' SetForm read them and reset the inputs, then the saved values over those defaults.
    ''' </summary>
    Private Sub Populate()
        If inputTable.Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = inputTable.Rows(inputCurrentRecord)
        populating = True
        Try
            view.RiderChecked(RiderIndexConstants.indADB) = CBool(GetEnteredValue(row("ADB"), False))
            view.RiderChecked(RiderIndexConstants.indWP) = CBool(GetEnteredValue(row("Waiver"), False))
            view.RiderChecked(RiderIndexConstants.indPayor) = CBool(GetEnteredValue(row("PayorBenefit"), False))
            view.RiderChecked(RiderIndexConstants.indGIPO) = CBool(GetEnteredValue(row("GIPO"), False))
            view.RiderChecked(RiderIndexConstants.indTermChildren) = CBool(GetEnteredValue(row("TermTo25Rider"), False))
            MenuOperation(CInt(row("ProductType")), CInt(row("ProductIndex")))

            view.CaseID = CInt(row("CaseID"))
            view.UserID = CInt(row("UserID"))
            view.PreparedBy = CStr(row("UserID"))
            view.Name = GetEnteredValue(row("Name"), "").ToString
            view.Gender = CInt(GetEnteredValue(row("Gender"), -1))
            view.Tobacco = CInt(GetEnteredValue(row("Tobacco"), -1))
            view.StateCode = CInt(GetEnteredValue(row("StateCode"), -1))
            view.DivOption = CInt(GetEnteredValue(row("DivOption"), -1))
            view.Assessment = GetEnteredValue(row("Mode"), "").ToString
            view.UnitsDDL = CInt(GetEnteredValue(row("TermTo25RiderUnits"), -1))
            view.IssueAge = GetEnteredValue(row("IssueAge"), "").ToString
            view.AmountOption = CInt(GetEnteredValue(row("AmountDefined"), AmountOptions.None))
            If genuProductType = CIllus.eProductType.ProductAnnuity Then
                view.AccumulationRate = GetEnteredValue(row("CurrentRate"), "").ToString
                view.NonGTDSettleRate = GetEnteredValue(row("CurrentNonGtdSettleRate"), "").ToString
                view.InitialPremium = CDbl(GetEnteredValue(row("SinglePremium"), 0))
                view.ModalPremium = CDbl(GetEnteredValue(row("GrossPremium"), 0))
            ElseIf view.ShowFaceAmount Then
                view.FaceAmount = CDbl(GetEnteredValue(row("FaceAmount"), 0))
            ElseIf view.AmountOption = AmountOptions.GrossAmount Then
                view.Amount = CDbl(GetEnteredValue(row("GrossPremium"), 0))
            Else
                view.Amount = CDbl(GetEnteredValue(row("FaceAmount"), 0))
            End If
            view.MembershipDues = GetEnteredValue(row("MembershipDues"), "").ToString
            view.Council = GetEnteredValue(row("Council"), "").ToString
            view.CouncilLocation = GetEnteredValue(row("CouncilLocation"), "").ToString
            view.ADBAmount = GetEnteredValue(row("ADBAmount"), "").ToString
            view.PayorAge = GetEnteredValue(row("PayorAge"), "").ToString
            If Not IsDBNull(row("IssueDate")) Then view.IssueDate = CDate(row("IssueDate")).ToShortDateString
            view.Renewal = GetEnteredValue(row("CurrentCreditedRate"), "").ToString
            view.MaturityAge = GetEnteredValue(row("MaturityAge"), "").ToString
            view.NumberOfChildern = GetEnteredValue(row("NumChildren"), "").ToString

            UpdateButtons()
            DirtyState = False
        Finally
            populating = False
        End Try
    End Sub

    ''' <summary>
    ''' Checks the one chosen plan item, clearing every other plan item, and sets the form up for
    ''' that plan.
    ''' </summary>
    Private Sub MenuOperation(ByVal productType As eProductType, ByVal index As Integer)
        Dim i As Integer
        For i = 0 To 5
            view.TraditionalChecked(i) = False
        Next
        For i = 0 To 8
            view.TermChecked(i) = False
        Next
        For i = 0 To 4
            view.AnnuityChecked(i) = False
        Next

        Select Case productType
            Case eProductType.Traditional
                view.TraditionalChecked(index) = True
                strPlanText = view.TraditionalText(index)
            Case eProductType.Term
                view.TermChecked(index) = True
                strPlanText = view.TermText(index)
            Case eProductType.Annuity
                view.AnnuityChecked(index) = True
                strPlanText = view.AnnuityText(index)
        End Select

        genuProductType = productType
        mintProductIndex = index

        EnableControls()
        SetForm()
        DirtyState = True
    End Sub

    Public Sub TraditionalProdSelected(ByVal index As Integer)
        If view.TraditionalChecked(index) Then
            view.DisplayErrorMessage("You cannot deselect a plan choice." & vbCrLf & "You may simply select another plan.")
            Exit Sub
        End If
        MenuOperation(eProductType.Traditional, index)
    End Sub

    Public Sub TermProdSelected(ByVal index As Integer)
        If view.TermChecked(index) Then
            view.DisplayErrorMessage("You cannot deselect a plan choice." & vbCrLf & "You may simply select another plan.")
            Exit Sub
        End If
        MenuOperation(eProductType.Term, index)
    End Sub

    ''' <summary>
    ''' Turns the rider at this RiderIndexConstants position on or off and sets the form up for it.
    ''' </summary>
    Public Sub RiderSelected(ByVal index As Integer)
        view.RiderChecked(index) = Not view.RiderChecked(index)
        EnableControls()
        SetForm()
        DirtyState = True
    End Sub

    ''' <summary>
    ''' Saves unsaved edits, then moves by NavigationButtons: 0 first, 1 back, 2 forward, 3 last.
    ''' </summary>
    Public Sub Navigate(ByVal direction As Integer)
        If DirtyState AndAlso Not SaveData() Then Exit Sub
        Select Case direction
            Case NavigationButtons.NavMoveFirst
                inputCurrentRecord = 0
            Case NavigationButtons.NavMovePrevious
                inputCurrentRecord -= 1
            Case NavigationButtons.NavMoveNext
                inputCurrentRecord += 1
            Case NavigationButtons.NavMoveLast
                inputCurrentRecord = inputTable.Rows.Count - 1
        End Select
        Populate()
    End Sub

    ''' <summary>
    ''' Saves the form as a new case and shows it.
    ''' </summary>
    Public Sub AddCase()
        If SaveData(True) Then
            inputCurrentRecord = inputTable.Rows.Count - 1
            Populate()
        End If
    End Sub

    Public Sub DeleteCase()
        If view.GetUserResponse("If you delete this case, you will not be able to retrieve it." & vbCrLf & vbCrLf & "Are you sure that you want to delete this case?") <> MsgBoxResult.Yes Then Exit Sub
        If inputTable.Rows.Count = 1 Then
            view.DisplayErrorMessage("You cannot delete the only case.")
            Exit Sub
        End If
        connection.ExecuteSQL("DELETE FROM tbl01UI WHERE CaseID = " & view.CaseID, DBType.Access)
        inputTable = connection.GetDataTable("SELECT * FROM tbl01UI", DBType.Access)
        inputCurrentRecord = Math.Min(inputCurrentRecord, inputTable.Rows.Count - 1)
        Populate()
    End Sub

    Public Sub CancelEdit()
        Populate()
    End Sub

    Public Sub ExitClicked()
        If DirtyState AndAlso view.GetUserResponse("Do you want to save the changes to this case?") = MsgBoxResult.Yes Then
            If Not SaveData() Then Exit Sub
        End If
        view.ExitApplication()
    End Sub

    ''' <summary>
    ''' Saves the case, then runs the illustration for it and tells the user how it went.
    ''' </summary>
    Public Sub Process()
        If Not SaveData() Then Exit Sub
        Try
            gerrHandler.Push("InputPresenter.Process")
            Cursor.Current = Cursors.WaitCursor
            CClient_definst.TrafficCop(CInt(inputTable.Rows(inputCurrentRecord)("CaseID")))
            If gblnSuccessRun Then
                DirtyState = False
                view.DisplayMessage("The illustration has been processed.")
            Else
                view.DisplayErrorMessage("The illustration could not be processed.")
            End If
        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            Cursor.Current = Cursors.Default
            gerrHandler.Pop()
        End Try
    End Sub

    ''' <summary>
    ''' An input was edited by the user (not by Populate).
    ''' </summary>
    Public Sub DataChanged()
        If Not populating Then DirtyState = True
    End Sub

    Public Sub mnuHelpAbout_Click()
        Try
            gerrHandler.Push("InputPresenter.mnuHelpAbout_Click")
            view.ShowAboutForm()

        Catch ex As Exception
            gerrHandler.HandleError(ex)

        Finally
            gerrHandler.Pop()

        End Try
    End Sub

    Public Sub mnuHelpContents_Click()
        Try
            gerrHandler.Push("InputPresenter.mnuHelpContents_Click")
            LoadFile(view.ApplicationPath() & "\" & gcHelpFile, view.ApplicationPath, hwnd)
        Catch ex As Exception
            gerrHandler.HandleError(ex)

        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Public Sub mnuPreviewAll_Click()
        Try
            gerrHandler.Push("InputPresenter.mnuPreviewAll_Click")
            ' Update the rider show options

            gblnPreview = True
            ' The wait cursor is not reset here.
            Cursor.Current = Cursors.WaitCursor
            ' Pass the product type to the display and print routines.
            ReportTrafficCop(-1, CInt(inputTable.Rows(inputCurrentRecord)("CaseID").ToString))
        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Public Sub mnuUpdates_Click()
        Try
            gerrHandler.Push("InputPresenter.mnuUpdates_Click")
            ' The application closes only after the user answers Yes.
            If view.GetUserResponse("If you continue this application will close." & vbCrLf & "Do you want to continue?") = MsgBoxResult.Yes Then
                Dim url As String = "http://updates.example"
                ShellExecute(hwnd, "Open", url, "", _
                    "", 1)

                view.ExitApplication()
            End If
        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Private Sub mobjEvents_NewReport(ByVal pfrmNewReport As Object)
        Try
            gerrHandler.Push("InputPresenter.mobjEvents_NewReport")

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Private Sub mobjEvents_UpdateEdits(ByRef pblnSucceeded As Boolean) Handles mobjEvents.UpdateEdits
        Try
            gerrHandler.Push("InputPresenter.mobjEvents_UpdateEdits")
            pblnSucceeded = UpdateEdits()

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Private Sub Form_Load()
        mobjEvents = EventsClass

        ' shall we load?
        If gblnLoadForm = False Then
            view.ExitApplication()
        End If

    End Sub


    Public Sub mnuPreviewChoice_Click(ByVal Index As Integer)
        Try
            gerrHandler.Push("InputPresenter.mnuPreviewChoice_Click")


            Cursor.Current = Cursors.WaitCursor

            gblnPreview = True
            ' Go through the reports.
            ' Pass the product type to the display and print routines.
            ReportTrafficCop(Index, CInt(inputTable.Rows(inputCurrentRecord)("CaseID").ToString))

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    ' I use tis for Preview and Print individual rider;
    Public Sub mnuPreviewRiderChoice_Click(ByVal Index As Integer)
        gblnPreview = True
        Cursor.Current = Cursors.WaitCursor

        ' Go through the reports.
        ' Pass the product type to the display and print routines.
        ReportTrafficCop(CShort(6 + view.RiderTag(Index)), CInt(inputTable.Rows(inputCurrentRecord)("CaseID").ToString))
        Cursor.Current = Cursors.Default
    End Sub


    Public Sub mnuPrintAll_Click()
        Try
            gerrHandler.Push("InputPresenter.mnuPrintAll_Click")
            gblnPreview = False
            Cursor.Current = Cursors.WaitCursor

            ReportTrafficCop(-1, CInt(inputTable.Rows(inputCurrentRecord)("CaseID").ToString))

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Public Sub mnuPrintPolicy_Click(ByVal Index As Integer)
        Try
            gerrHandler.Push("InputPresenter.mnuPrintPolicy_Click")


            Cursor.Current = Cursors.WaitCursor
            gblnPreview = False

            ' Go through the reports.
            ' Pass the product type to the display and print routines.
            ReportTrafficCop(Index, CInt(inputTable.Rows(inputCurrentRecord)("CaseID").ToString))

        Catch ex As Exception
            gerrHandler.HandleError(ex)
        Finally
            gerrHandler.Pop()
        End Try
    End Sub

    Public Sub mnuPrintRiderPolicy_Click(ByVal Index As Integer)
        gblnPreview = False
        Cursor.Current = Cursors.WaitCursor

        ' Go through the reports.
        ' Pass the product type to the display and print routines.
        ReportTrafficCop(CShort(6 + view.RiderTag(Index)), CInt(inputTable.Rows(inputCurrentRecord)("CaseID").ToString))
        Cursor.Current = Cursors.Default
    End Sub


    Public Sub mnuUser_Click()
        view.UserInfoTag = view.PreparedBy
        view.ShowUserInfoForm()
    End Sub


    ''' <summary>
    ''' Loads each requested page, then previews or prints the set. pintReport = -1 means pages
    ''' 0 through 11; any other value loads that single page. Pages 0 to 6 are policy pages. A
    ''' page above 6 stands for rider (page - 6) and is loaded only when that rider's global
    ''' flag is set.
    ''' </summary>
    Public Sub ReportTrafficCop(ByVal pintReport As Short, ByVal plngID As Integer)
        ' Purpose: This function is a traffic cop directing which reporvt 
        '           to display or print.
        ' This function performs two types of tasks.  First it is used to
        '   selectchoose which report to print (the variable "option") is the
        '   selected report to display.  This allows you to choose different
        '   reports with the same output routine
        Dim blnFirstPage As Boolean
        blnFirstPage = True

        ' Start Page
        Dim intFirstPage As Short


        ' End Page:
        Dim intLastPage As Short

        Dim ctr As Integer

        ' Determine the starting and ending page of the report;
        If pintReport = -1 Then
            intFirstPage = 0
            intLastPage = 11
        Else
            intFirstPage = pintReport
            intLastPage = pintReport
        End If

        ' The pages show the case's computed values, so the case is computed first.
        If Not CClient_definst.TrafficCop(plngID) Then
            view.DisplayErrorMessage("The illustration could not be processed.")
            Exit Sub
        End If

        ' Populate global variables and then set the output parameters.
        If Not MapVariablesOutput(plngID) Then Exit Sub

        ' Update the look values as necessary.
        UpdateLookupValues(intFirstPage, intLastPage)

        ' Populate the illustration number.
        glngCaseID = plngID

        Dim ridCtr As CIllus.eRider

        ' Loaded pages keep their page number as gintReportNumber. Skipped pages change
        ' nothing and do not clear blnFirstPage.
        For ctr = intFirstPage To intLastPage
            ' Choose the template to use;
            If ctr <= 6 Then
                ' If the report is Comprehensive Rider, then don't print out the
                ' first report.
                If (UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportTerm Or UpgradeSupport.CIllus_definst.genuReportType = _
                    CIllus.eReportType.ReportGradedBenefit) And ctr = 4 Then
                    ' Skip the printing of the table of contents for the comprehensive rider;
                    Continue For
                End If


                If (UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportFS Or UpgradeSupport.CIllus_definst.genuReportType = _
                     CIllus.eReportType.ReportT25) And ctr >= 3 Then
                    Continue For
                End If

                If UpgradeSupport.CIllus_definst.genuReportType = CIllus.eReportType.ReportAnnuity And ctr >= 3 Then
                    Continue For
                End If

                UpgradeSupport.CIllus_definst.gintReportNumber = CShort(ctr)

            Else
                ' A rider page number maps back to its rider by subtracting 6. For example,
                ' page 9 becomes rider 3, matching the 6 + RiderTag number built by the rider
                ' menu handlers.
                ridCtr = ctr - 6

                If ridCtr = CIllus.eRider.RiderADB And gblnAdb Then
                    UpgradeSupport.CIllus_definst.gintReportNumber = CShort(ctr)
                ElseIf ridCtr = CIllus.eRider.RiderWP And gblnWaiver Then
                    UpgradeSupport.CIllus_definst.gintReportNumber = CShort(ctr)
                ElseIf ridCtr = CIllus.eRider.RiderGIPO And _
                    gblnGIPO Then
                    UpgradeSupport.CIllus_definst.gintReportNumber = CShort(ctr)
                ElseIf ridCtr = CIllus.eRider.RiderPayor And gblnPayor Then
                    UpgradeSupport.CIllus_definst.gintReportNumber = CShort(ctr)
                ElseIf ridCtr = CIllus.eRider.RiderTermTo25 And gblnTermRider Then
                    UpgradeSupport.CIllus_definst.gintReportNumber = CShort(ctr)
                Else
                    Continue For
                End If
            End If

            ' blnFirstPage is True only for the first page actually loaded, and every later page is
            ' loaded with False. When gblnASP is set, no page is loaded, but ShowReport still
            ' runs.
            If gblnASP = False Then
                view.LoadReport(ctr, blnFirstPage)

                If blnFirstPage Then blnFirstPage = False
            End If

        Next ' move on to next report.

        ' Show the report.
        If gblnPreview = False Then
            view.ShowReport(True)
        Else
            view.ShowReport(False)
        End If

    End Sub

End Class
