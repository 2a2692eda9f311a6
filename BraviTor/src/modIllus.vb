Option Strict Off
Option Explicit On

Imports DrareTra

''' <summary>
''' Shared state for one illustration run lives in these module-level fields, so every caller sees
''' the same values until they are reassigned.
''' </summary>
Module modIllus

    Public gblnTermTo25 As Boolean

    Public gintDivOption As CIllus.eDividendOptions

    Public gintAgeAtMaturity As Integer
    Public gintAmountChoice As Integer
    Public gintMode As CIllus.eMode
    Public gintTobacco As CIllus.eTobacco
    Public gintPayorAge As Integer
    Public gintLastDur As Integer

    Public Const gcDebugFile As String = "\Debug.txt"

    Public Const CharTemp As Byte = &HA5

    Public gblnDisplayError As Boolean

    Public gdblAmountGiven As Double
    Public gdblInitPrem As Double
    Public gdblCurrentYield As Double
    Public gdblCurrentYieldAt10 As Double
    Public gdblAmountSolved As Double
    Public gdatValidDate As Date

    Public gadblTotalDB() As Double
    Public gasngSC() As Single
    Public gastrAddress(3) As String
    Public genuState As CIllus.eStates
    Public gdblRenewalPrem As Double

    Public gadblBasePrem() As Double
    Public gadblWPPrem() As Double
    Public gadblADBPrem() As Double
    Public gadblGIPOPrem(1) As Double

    Public gdatIssueDate As Date
    Public gdatMaturityDate As Date
    Public gintIssueAge As Integer
    Public gintGender As CIllus.eGenderConstants
    Public gstrPlanName As String
    Public gstrFormNumber As String
    Public gstrInsuredName As String
    Public gstrLocatedAt As String
    Public gintSubCode As Integer
    Public gstrADBText As String
    Public gintPremiumCease As Integer
    Public glngGIPOFace As Long
    Public glngADBFace As Long
    Public gsngADBUnits As Single
    Public gstrCouncil As String
    Public gadblPayorPrem(1) As Double
    Public gadblTotalPrem(1) As Double
    Public gstrPreparedBy As String
    Public glngCaseID As Integer
    Public glngUserID As Integer
    Public gsngMembershipDues As Single
    Public gsngMemberFeeFactor As Single
    Public gblnGIPO As Boolean
    Public gblnAdb As Boolean
    Public gblnWaiver As Boolean
    Public gblnPayor As Boolean
    Public gblnASP As Boolean
    Public gstrErrText As String

    Public gblnError As Boolean
    Public gblnSuccessRun As Boolean

    Public gblnResetFace As Boolean
    Public gblnPayorSetFocus As Boolean

    Public gsngGtdInterest As Single
    Public gsngNonGtdSORate As Single
    Public gsngGtdPayout As Single
    Public gsngNonGtdPayout As Single
    Public gsngDivFactor As Single
    Public gsngCurrentAccumRate As Single
    Public gsngCurrentAccumRateRenewal As Single
    Public gstrCurrentRate As String
    Public gsngDivAccumRate As Single
    Public gintDebugFileNum As Integer

    Public gintRptCnt As Integer

    Public Const gcstrDBName As String = "System.mdb"
    Public Const gcintReportCount As Integer = 4
    'Array to hold report windows
    Public frmNewReports() As Object 'frmReport
    Public gintReportNumber As Integer
    Public genuReportType As CIllus.eReportType
    Public genuReportTypeCP As CIllus.eReportType
    Public genuProdID As CClient.eProdID
    Public genuProductType As CIllus.eProductType

    Public dtLookUp As DataTable

    ''' <summary>
    ''' ShellExecute returns a value greater than 32 on success, and LoadFile relies on that.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' Always hands back the single gobjEvents instance created with the module, not a new CEvents.
    ''' </summary>
    Public ReadOnly Property EventsClass() As CEvents
        Get
            EventsClass = gobjEvents
        End Get
    End Property

    Public gobjEvents As New CEvents
    Public gerrHandler As New CErrHandler

    Public Const gcstrDBPassword As String = "YOUR_DB_PASSWORD"
    Public Const gcstrConnect As String = ";pwd=YOUR_DB_PASSWORD"

    ''' <summary>
    ''' Only DBNull.Value is replaced by pvntIfNull; Nothing and empty strings pass through
    ''' unchanged.
    ''' </summary>
    Public Function GetEnteredValue(pfldField As Object, Optional pvntIfNull As Object = "") As Object

        'Tests whether the value entered in pfldField is Null

        'INPUT PARAMETERS:      pfldField: The field entered (a string: fieldname as field.value if the
        '                           value was entered in a table by the user, or a moldvariant variable)
        '                       pvntIfNull: Value that is to be returned if Null (variant)

        'OUTPUT PARAMETERS:     Returns value in pfldField, if entry is not Null, otherwise,
        '                           returns value in pvntIfNull

        'STIPULATIONS:          None

        If IsDBNull(pfldField) Then
            'No entry was made for the given value
            GetEnteredValue = pvntIfNull
        Else
            GetEnteredValue = pfldField
        End If

    End Function

    ''' <summary>
    ''' Any earlier debug file is closed first, so repeated calls keep one log open rather than
    ''' leaving file numbers behind.
    ''' </summary>
    Public Function SetDebug() As Object

        'One of the main functions of SetDebug is to set gintDebugFileNum to a value
        '   other than 0.  During an error we need to be able to determine if we
        '   were asked to debug or not.  If there is no debug level in the project
        '   then by placing a call to SetDebug the program will at least set gintDebugFileNum
        '   to a free file number.

        If gintDebugFileNum <> 0 Then
            FileClose(gintDebugFileNum)
        End If

        'IF THERE IS A FILE DEFINED IN THE STARTUP PROCEDURE,
        '       THEN OPEN IT FOR OUTPUT
        gintDebugFileNum = FreeFile()

        'WRITE OUT THE DATE APPLICATION WAS OPENED AND A
        'BLANK LINE TO THE FILE
        If OpenFile(My.Application.Info.DirectoryPath & gcDebugFile, gintDebugFileNum, "O") Then

            ' Written only when the open succeeded; Output mode has already emptied any earlier
            ' Debug.txt, so each call starts a fresh log.
            PrintLine(gintDebugFileNum, "Debug File         Created on: " & Now)
            PrintLine(gintDebugFileNum)

        End If

    End Function

    ''' <summary>
    ''' With the "Open" verb Windows starts whatever program is associated with the file's type;
    ''' pstrPath becomes the working directory and 1 shows the window normally.
    ''' </summary>
    Public Sub LoadFile(ByVal pstrDoc As String, ByVal pstrPath As String, ByRef plngHwnd As Integer)

        'Opens document(pstrDoc) assuming that an associated application
        'already exists(ie Word, Excel etc.)

        '   Inputs	:	pstrDoc	-	Document to be opened
        '               pstrPath - Path for document
        '               plngHwnd - VB parent handle (ff.hWnd)
        '	Outputs	:	On file error - Message returned

        Dim strOper As String
        ' No parameters: an empty string, since Mono cannot pass Nothing as a Declare string.
        Dim strTemp2 As String = ""
        Dim lngTemp As Integer

        strOper = "Open"

        lngTemp = ShellExecute(plngHwnd, strOper, pstrDoc, strTemp2, pstrPath, 1)

        ' Values of 32 or less are ShellExecute error codes; the user gets a message and no error
        ' reaches the caller.
        If lngTemp <= 32 Then
            lngTemp = MsgBox(pstrDoc & " was not able to be loaded", vbInformation, "Document Load Unsuccessful")
        End If

    End Sub

    ''' <summary>
    ''' Fills pasngOutput from a rate table, starting at pintInitialArrayIndex and moving up one
    ''' element at a time. The caller must size the array for every row the query can return. A
    ''' value of -999 in an optional parameter means "not given" and drops that filter.
    ''' </summary>
    Public Function ReadAgeDur(pintValueVariation As CIllus.eTableType, pstrTableName As String, pstrDataFieldName As String,
                               pstrIndexFieldName As String, pintInitialArrayIndex As Integer, ByRef pasngOutput() As Single,
                               plngFirstValue As Integer, Optional plngLastValue As Integer = -999,
                               Optional pintProdId As Integer = -999,
                               Optional pintSubCode As Integer = -999) As Boolean
        'Reads the table indexed by Age (actual issue age used for table for rates but insured age-1
        'for UnitYrsNeeded) or Duration.

        'INPUT PARAMETERS:      pintValueVariation: Specifies whether table is indexed by age, durations, etc.
        '                       pstrTableName: Table name (string)
        '                       pstrDataFieldName: Field name for data value, min. value
        '                       pstrIndexFieldName: Field name for index, ie, Age or Dur.
        '                       pintInitialArrayIndex: Starting value for the array index (written
        '                           to the array pasngOutput())
        '                       pasngOutput(): Output array
        '                       plngFirstValue: First value for which data is wanted (age or duration)
        '                       plngLastValue: (Optional).  Last value for which data is wanted
        '                           (ouput array ends at this value).  If plngFirstValue = plngLastValue,
        '                           (normally, name this parameter "pintSingleValue"), then the output
        '                           array will be only one array element (unless plngLastValue is
        '                           not specified, in which case the return array will extend to
        '                           the max age/duration (MAX_FACE_AMT_AGE or MAX_DUR).
        '                       pintProdID: (Optional).  Specifies the Product ID
        '                       pintSubCode: (Optional).  Specifies a Sub-code


        'OUTPUT PARAMETERS:     Returns true if completes successfully

        'STIPULATIONS:          Creates an SQL statement from the first three and last four
        '                       parameters and executes it, then writes the returned values to the
        '                       output array

        Dim Data As Database
        Dim objTmpRecordSet As DataTable
        Dim lngTemp As Integer
        Dim lngTemp2 As Integer
        Dim lngArrayIndex As Integer
        Dim strSQL As String
        Dim strWhere As String = ""
        Dim blnFound As Boolean = False

        ' MAX keeps the upper bound from falling below plngFirstValue, so a reversed range narrows
        ' to the first value instead of returning nothing.
        If plngLastValue <> -999 Then
            strWhere = strWhere & " AND ((" & pstrTableName & "." & pstrIndexFieldName _
                & ")<=" & MAX(plngLastValue, plngFirstValue) & ")"
        End If

        If pintProdId <> -999 Then
            strWhere = strWhere & " AND ((" & pstrTableName & ".ProdID)=" & pintProdId & ")"
        End If
        If pintSubCode <> -999 Then
            strWhere = strWhere & " AND ((" & pstrTableName & ".SubCode)=" & pintSubCode & ")"
        End If

        'Order by the index field to guarantee the correct order of the rates
        strSQL = "SELECT [" & pstrDataFieldName & "] FROM " & pstrTableName & vbCrLf &
            "WHERE (((" & pstrTableName & "." & pstrIndexFieldName & ")>=" & plngFirstValue & ")" & strWhere & ")" & vbCrLf &
            "ORDER BY " & pstrIndexFieldName & ";"

        Data = New Database

        objTmpRecordSet = Data.GetDataTable(strSQL, Database.DBType.Main)

        If objTmpRecordSet.Rows.Count > 0 Then

            lngArrayIndex = pintInitialArrayIndex
            'If indexing by Age, index by Issue Age, don't use age-1 as for unit years
            If pintValueVariation = CIllus.eTableType.TableIssueAge Then
                ' For issue-age tables only the first returned row is used. Its rate is copied
                ' into every slot from plngFirstValue to plngLastValue, with the last value capped
                ' at 100; no last value runs to 100, and one below the first narrows to the first.
                ' Example: first 45, last 48 writes four copies starting at pintInitialArrayIndex.
                If plngLastValue = -999 Then plngLastValue = 100
                plngLastValue = MIN(MAX(plngLastValue, plngFirstValue), 100)

                For lngTemp = plngFirstValue To plngLastValue
                    pasngOutput(lngArrayIndex) = GetEnteredValue(CSng(objTmpRecordSet.Rows(0).Item(pstrDataFieldName).ToString()))
                    lngArrayIndex = lngArrayIndex + 1
                Next
            Else

                ' Rows are copied in index order, but the index field itself is not read. A gap in
                ' the table's ages or durations therefore shifts every later value down one slot.
                For lngTemp2 = 0 To objTmpRecordSet.Rows.Count - 1
                    If IsDBNull(Val(objTmpRecordSet.Rows(lngTemp2).Item(pstrDataFieldName).ToString())) Then
                        pasngOutput(lngArrayIndex) = 0
                    Else
                        ' Val of a DBNull field's text "" is 0, so empty rates become 0 here. Val
                        ' also stops at the first non-numeric character.
                        pasngOutput(lngArrayIndex) = GetEnteredValue(CSng(Val(objTmpRecordSet.Rows(lngTemp2).Item(pstrDataFieldName).ToString())))
                    End If
                    lngArrayIndex = lngArrayIndex + 1

                Next
            End If
        Else
            ' With no rows pasngOutput is left untouched, and the function still returns True.
            MsgBox("Could not find rate for sql:" & vbCrLf & strSQL)
        End If

        ' Always True, so callers cannot detect an empty result from the return value.
        Return True

    End Function

    ''' <summary>
    ''' The type letter is case-insensitive. Any FileOpen error jumps to ErrorChk and returns False.
    ''' An unknown letter also returns False whichever button is pressed, and Abort additionally
    ''' closes FileNumber.
    ''' </summary>
    Public Function OpenFile(ByVal FileName As String, ByVal FileNumber As Byte, ByVal FileType As String) As Boolean

        'Opens a file (I, B, O, or R options currently supported)

        'INPUT PARAMETERS:  FileName:   Name of file to be opened (String, including path)
        '                   FileNumber: Number of file to be opened
        '                   FileType:   Type of file - 'I' Input
        '                                              'B' Binary
        '                                              'O' Output
        '                                              'R' Random

        'OUTPUT PARAMETERS: Returns FALSE if operation fails, returns TRUE if successful

        'STIPULATIONS: Defaults to AbortRetryIgnore for parameter errors.

        On Error GoTo ErrorChk

        Select Case LCase(FileType)

            Case "i"

                FileOpen(FileNumber, FileName, OpenMode.Input)

            Case "b"

                FileOpen(FileNumber, FileName, OpenMode.Binary)

            Case "o"

                FileOpen(FileNumber, FileName, OpenMode.Output)

            Case "r"

                FileOpen(FileNumber, FileName, OpenMode.Random)

            Case Else

                Select Case MsgBox("The file type " & FileType &
                  " is not valid. Please specify a different file type.",
                  vbAbortRetryIgnore + vbInformation + vbDefaultButton2,
                  "Invalid File Type")

                    Case vbIgnore
                        'Used to supress standard error handling routines.
                        Exit Function
                    Case vbRetry

                        Exit Function
                    Case vbAbort

                        FileClose(FileNumber)
                        Exit Function
                End Select
        End Select

        OpenFile = True

        Exit Function

ErrorChk:
        Exit Function

    End Function

    ''' <summary>
    ''' Riders are listed in a fixed order: ADB, Waiver, Payor, GIPO, Term To 25. Example: ADB and
    ''' GIPO only gives "ADB, GIPO"; none gives "No Riders".
    ''' </summary>
    Public Function BuildRiderText(pblnADB As Boolean, pblnWaiver As Boolean,
        pblnPayor As Boolean, pblnGIPO As Boolean, pblnTermTo25 As Object) As String

        ' Build the rider - Waiver of premium, ADB and HIR - all in one field

        'STIPULATIONS:      RiderText may be retrieved either by indexing the field
        '                   lkuRiderNum.RiderText or by defining the field
        '                   lkuRiderNum.RiderText() which will return all records
        '                   with all riders.  Cannot define lkuRiderNum.RiderText(i)
        '                   where i is a number (to return the ith rider) since order
        '                   is determined by index fields (typically rider code) and
        '                   not the index number.

        Dim strText As String

        strText = ""

        If pblnADB = True Then strText = strText & "ADB, "
        If pblnWaiver = True Then strText = strText & "Waiver, "
        If pblnPayor = True Then strText = strText & "Payor, "
        If pblnGIPO = True Then strText = strText & "GIPO, "
        ' CType turns Nothing into False, so an unset pblnTermTo25 adds no rider; a value that
        ' cannot convert to Boolean throws.
        If CType(pblnTermTo25, Boolean) = True Then strText = strText & "Term To 25, "

        If Len(strText) = 0 Then
            strText = "No Riders"
        Else
            'Strip trailing ", "
            strText = Left(strText, Len(strText) - 2)
        End If

        BuildRiderText = strText

    End Function

    ''' <summary>
    ''' pintMode is used as m, the payments per year, in IUpperM and DUpperM, and any value below 1
    ''' takes the annual branch. Example, annual at i = 0.05: v = 0.952381, 1 - v = 0.047619, delta
    ''' = 0.048790, so Alpha = 0.05 × 0.047619 / 0.0023805 ≈ 1.00020.
    ''' </summary>
    Public Function Alpha(pdblIntRate As Double, Optional pintMode As Integer = 0) As Double

        'Calculates Alpha, the interest factor plus expense charges based on
        'Alpha = expense charge + interest.  Can handle multiple payments
        'per month.

        'INPUT PARAMETERS:      pdblIntRate: Interest Rate (valid at time interest is due)
        '                       pintMode:  Mode (annual = 0, monthly = 1, semi-annual = 2,
        '                           quarterly = 3)

        'OUTPUT PARAMETERS:     Returns double

        'STIPULATIONS:          None

        '           no . . $    premium ='
        '          _                    _     -(quarterly payments/year) (no. of months)
        ' %(12/4)[1 - v  ^(1/4)      gadblPremium(0) * v      ]
        '         International acturial notation, corrected for new vs. renewal
        '                  1 - v
        '           where v = -----
        '                      i
        '           where i is the annual interest rate (eff annual)
        '               % = mode trade term for the symbol by which
        '                   the payments must be multiplied, for annual
        '                   payments, this is equal to 1

        Dim dblTempProd As Double
        Dim dbl1MinusV As Double
        Dim dblDUpperM As Double
        Dim dblIUpperM As Double

        dblTempProd = v(pdblIntRate)

        ' Holds 1 - v, the annual discount rate d.
        dbl1MinusV = 1 - dblTempProd

        'Annualized mode annuity to get the "best" alpha
        'from formula above (for monthly payments)

        If Delta(pdblIntRate) <> 0 Then

            'This is set up assuming payments at beginning of month
            'and interest at end of period

            If pintMode >= 1 Then

                dblIUpperM = IUpperM(pdblIntRate, pintMode)

                dblDUpperM = DUpperM(pdblIntRate, pintMode)

                Alpha = pdblIntRate * dbl1MinusV / (dblIUpperM * dblDUpperM)

            Else
                Alpha = pdblIntRate * dbl1MinusV / (Delta(pdblIntRate) ^ 2)
            End If

        Else

            ' Zero interest makes delta zero, so 1 is returned instead of dividing by zero.
            Alpha = 1

        End If

    End Function

    ''' <summary>
    ''' Nominal rate convertible m times a year. Example: i = 0.05, m = 4 gives 4 × (1.05^0.25 - 1)
    ''' ≈ 0.049089. pintMode must be at least 1; Alpha and Beta only call it then.
    ''' </summary>
    Public Function IUpperM(pdblIntRate As Double, pintMode As Integer) As Double

        'Turns an annual effective interest rate into a Yearly Mode interest rate

        'INPUT PARAMETERS:      pdblIntRate: Interest Rate
        '                       pintMode: Term Mode: 1 = monthly, 2 = quarterly, etc)

        'OUTPUT PARAMETERS:     Returns double

        'STIPULATIONS:          None

        IUpperM = pintMode * ((1.0# + pdblIntRate) ^ (1 / pintMode) - 1.0#)

    End Function

    ''' <summary>
    ''' Nominal discount rate convertible m times a year: m × (1 - (1 + i)^(-1/m)). Example: i =
    ''' 0.05, m = 12 gives about 0.048691.
    ''' </summary>
    Public Function DUpperM(pdblIntRate As Double, pintMode As Integer) As Double

        'Calculates effective annual interest rate turned into the same number of
        'compounds (mode) per year

        'INPUT PARAMETERS:      pdblIntRate: Interest Rate (double)
        '                       pintMode: Term mode (integer, monthly = 1,
        '                           quarterly = 2, etc.)

        'OUTPUT PARAMETERS:     Returns double

        'STIPULATIONS:          None

        DUpperM = pintMode * (1.0# - v(pdblIntRate, 1 / pintMode))

        Exit Function

    End Function

    ''' <summary>
    ''' A power of 0 is read as "no power given" and yields plain 1 / (1 + i), not (1 + i)^0.
    ''' Example: v(0.05) ≈ 0.952381.
    ''' </summary>
    Public Function v(pdblIntRate As Double, Optional pdblPower As Double = 0) As Double

        'Reciprocal of the interest-rate(discount) factor  (v = 1 / (1 + i)

        'STIPULATIONS:  This is a standard Life insurance function; may accept a second
        '               argument which will raise the function to that power.

        If pdblPower <> 0 Then
            v = 1.0# / ((1.0# + pdblIntRate) ^ pdblPower)
        Else
            v = 1.0# / (1.0# + pdblIntRate)
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Force of interest. It is zero only when i = 0, which Alpha and Beta test for; i &lt;= -1
    ''' gives -Infinity or NaN from Math.Log.
    ''' </summary>
    Public Function Delta(pdblIntRate As Double) As Double

        'Natural logarithm of one plus the interest rate

        'INPUT PARAMETERS:      pdblIntRate: Interest Rate

        'OUTPUT PARAMETERS:     Returns double

        'STIPULATIONS:          None

        Delta = Math.Log(1 + pdblIntRate)

    End Function

    ''' <summary>
    ''' Example, annual at i = 0.05: (0.05 - 0.048790) / 0.0023805 ≈ 0.50823. When i = 0 or pintMode
    ''' is negative the result is 0. pdblIntRate is ByRef but never written.
    ''' </summary>
    Public Function Beta(ByRef pdblIntRate As Double, Optional pintMode As Integer = 0) As Double

        'Calculates the beta factor in the Actuarial equation

        '           no . . $    premium =
        '          _                    _  -12(no. of months)
        ' %(12/4)[1 - v    beta delta - v   _premium(0)]
        '          -                                  -
        '       i
        'delta = log(1 + i),    beta = (1 - v) / delta

        Dim dblDUpperM As Double
        Dim dblIUpperM As Double

        If Delta(pdblIntRate) <> 0 Then
            If pintMode >= 1 Then

                dblIUpperM = IUpperM(pdblIntRate, pintMode)

                dblDUpperM = DUpperM(pdblIntRate, pintMode)

                Beta = (pdblIntRate - dblIUpperM) / (dblIUpperM * dblDUpperM)

            ElseIf pintMode = 0 Then
                Beta = (pdblIntRate - Delta(pdblIntRate)) / (Delta(pdblIntRate) ^ 2)

            Else
                Beta = 0

            End If
        End If

    End Function

    ''' <summary>
    ''' The comparison is late-bound under Option Strict Off. Two numbers compare numerically, but
    ''' two strings compare as text, so "9" beats "10".
    ''' </summary>
    Public Function MAX(pvarVal1 As Object, pvarVal2 As Object) As Object

        'Returns whichever of two variant values is the larger, or pvarVal2 if equal

        'INPUT PARAMETERS:      pvarVal1: Values 1 and 2 (variant values)
        '                       pvarVal2

        'OUTPUT PARAMETERS:     return larger of the two; if equal, return pvarVal2

        'STIPULATIONS:          None

        If pvarVal1 > pvarVal2 Then
            MAX = pvarVal1
        Else
            MAX = pvarVal2
        End If

    End Function

    ''' <summary>
    ''' Same late-bound comparison rules as MAX.
    ''' </summary>
    Public Function MIN(pvarVal1 As Object, pvarVal2 As Object) As Object

        'Returns whichever of two variant values is the smaller, or pvarVal2 if equal

        'INPUT PARAMETERS:      pvarVal1: Values 1 and 2 (variant values)
        '                       pvarVal2

        'OUTPUT PARAMETERS:     return smaller of the two; if equal, return pvarVal2

        'STIPULATIONS:          None

        If pvarVal1 < pvarVal2 Then
            MIN = pvarVal1
        Else
            MIN = pvarVal2
        End If

    End Function

    ''' <summary>
    ''' Rounds halves away from zero. Example: 2.345 to 2 places gives 234.5 + 0.50001, Fix 235,
    ''' result 2.35; -2.345 gives -2.35. The extra 0.00001 lets a half stored slightly low in binary
    ''' still round up. With negative places, 1234 to -2 gives 12.34 + 0.50001, Fix 12, result 1200.
    ''' </summary>
    Public Function RoundFn(pdblInputVariable As Double, pintDecimalPlaces As Integer) As Double

        'Rounds off a double to the number of decimal places specified

        'INPUT PARAMETERS:  pdblInputVariable: Double to be rounded
        '                   pintDecimalPlaces: Number of digits after the decimal point

        'OUTPUT PARAMETERS: returns rounded value

        'STIPULATIONS:      pintDecimalPlaces may be negative to force rounding to
        '                       positive powers of 10

        If pdblInputVariable >= 0# Then
            RoundFn = Fix(CDec(pdblInputVariable) * 10.0# ^ CDec(pintDecimalPlaces) + 0.50001) / 10.0# ^ CDec(pintDecimalPlaces)

        Else
            RoundFn = Fix(CDec(pdblInputVariable) * 10.0# ^ CDec(pintDecimalPlaces) - 0.50001) / 10.0# ^ CDec(pintDecimalPlaces)

        End If
    End Function

    ''' <summary>
    ''' The lookup table is read once into dtLookUp and reused for the life of the program; set
    ''' dtLookUp to Nothing to reload it. Only the first matching row counts, and a DBNull value
    ''' returns "". pstrOutput must name an existing column, or the DataRow indexer throws.
    ''' </summary>
    Public Function sysLU(ByRef pintIndex As Integer, ByRef pintID As Integer, ByRef pstrOutput As String) As String

        '   Inputs	:	pintIndex	-	Lookup index
        '               pintID      -   Lookup ID
        '               pstrOutput  -   Name of the column to return
        '	Outputs	:	Returns the value of the column for the lookup entry,
        '	            or an empty string if the entry does not exist

        Dim objRecSet() As DataRow

        If dtLookUp Is Nothing Then
            Dim db As Database

            db = New Database
            dtLookUp = db.GetDataTable("Select * from tbl00Lookup", Database.DBType.Main)

        End If

        ' Square brackets quote the column names in the DataTable filter expression.
        objRecSet = dtLookUp.Select("[Index] = " & pintIndex & " And [ID] = " & pintID)
        If objRecSet.Length > 0 Then
            Return objRecSet(0).Item(pstrOutput).ToString()
        End If

        Return ""

    End Function

End Module
