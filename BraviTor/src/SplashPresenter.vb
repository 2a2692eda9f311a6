' Runs the startup checks behind the splash screen and migrates user data from a previous
' installation when asked to. Initialize reads the system row from the case database. An expired
' ValidDate makes the view end the application, a date less than eleven days away only warns, and
' a set Convert flag runs CheckPreviousVersion. That migration copies the old users first through
' GetPreviousUserInfo, whose map of old to new UserIDs GetPreviousInput needs to rewrite each
' copied input row, and then clears the flag. gblnLoadForm becomes True only when a system row
' exists and the checks finish without an exception.
Imports DrareTra
Imports System.IO
Imports System.Text

Public Class SplashPresenter
#Region "Member Variables"
    Dim view As ISplash
#End Region

#Region "Constructor"
    Public Sub New(ByVal myView As ISplash)
        view = myView
    End Sub
#End Region

#Region "Event Handlers"

    Public Sub Initialize()
        Dim dbLayer As New Database
        Dim dt As DataTable
        Dim dtValidDate As Date

        Try
            ' Paired with the Pop in Finally, so the handler's context stack stays balanced
            ' whether or not an exception escapes.
            gerrHandler.Push("SplashPresenter.Initialize")
            ' Starts False so that a missing system row or any exception leaves the form marked as
            ' not loadable.
            gblnLoadForm = False
            gstrVersion(0, 1) = "01"
            gstrVersion(0, 8) = "01"
            gstrVersion(0, 9) = "01"

            UpdateLinks()

            ' Only the first row of tbl00System is consulted; further rows are ignored.
            dt = dbLayer.GetDataTable("SELECT * FROM tbl00System", DrareTra.Database.DBType.CaseDB)

            If dt.Rows.Count > 0 Then
                ' Relies on implicit conversion of the text to Date, which follows the current
                ' culture.
                dtValidDate = dt.Rows(0)("ValidDate").ToString
                ' The comparison includes the time of day, so a ValidDate of today at midnight
                ' already counts as expired.
                If dtValidDate < Now Then
                    view.DisplayMessage("The term for this program has expired." & vbNewLine & "You must contact the home office for an updated version.", "Processing halted")
                    view.EndApplication()
                ElseIf dtValidDate < DateAdd("d", 11, Now) Then
                    view.DisplayMessage("This program will expire on " & Format(dtValidDate, "Short Date") & "." & vbNewLine & "You must contact the home office for an updated version.", "Program term expire warning.")
                End If
                ' Any text that CBool accepts, such as True or a nonzero number, triggers the
                ' migration. CheckPreviousVersion then resets the column to 0, so the migration
                ' runs once.
                If CBool(dt.Rows(0)("Convert").ToString) Then CheckPreviousVersion()
                gblnLoadForm = True
            End If


        Catch ex As Exception
            gerrHandler.HandleError(ex)
            ' Error 429 is the runtime's error for an ActiveX component that cannot be created.
            ' Only that case tries to register the component silently with regsvr32 from the
            ' application folder.
            If Err.Number = 429 Then
                ' Activate updates.
                ShellExecute(GetDesktopWindow(),
                             "open",
                             "regsvr32.exe",
                             "/s " & FormatFolder(view.ApplicationPath) & "FabrikamIllus01.dll",
                             "",
                             1)
                ' The two messages show in sequence after the registration is launched, whatever
                ' its outcome.
                view.DisplayMessage("Checking RA Illustration updates, click OK to continue", "RA Illustration updates")
                view.DisplayMessage("RA Illustration Update completed", "RA Illustration Update Status")
            End If
        Finally
            gerrHandler.Pop()
        End Try
    End Sub
#End Region

#Region "Private Methods"

    Private Sub CheckPreviousVersion()
        Dim dbLayer As New Database
        ' Without the old database file nothing is copied, but the flag below is still cleared.
        If File.Exists("C:\Program Files\SALT\Illustration\Data\01Gen01.mdb") Then
            ' Users must be copied before the input rows, since each input row's UserID is
            ' replaced by the new ID from this map.
            Dim userIDs As Dictionary(Of String, String) = GetPreviousUserInfo()
            GetPreviousInput(userIDs)
        End If
        ' Runs whether or not anything was migrated, so the check is never repeated on later
        ' starts.
        dbLayer.ExecuteSQL("UPDATE tbl00System SET [Convert] = 0", DrareTra.Database.DBType.CaseDB)
    End Sub

    ''' <summary>
    ''' Copies each tbl01UI row from the old database with one INSERT per row. Text columns have
    ''' their quotes doubled; the other values are appended unquoted, a null as NULL.
    ''' </summary>
    Private Sub GetPreviousInput(ByVal userIDs As Dictionary(Of String, String))
        Dim dbLayer As New Database
        ' The column list and the values list are built side by side. This lets an optional column
        ' such as IssueDate be left out of both together.
        Dim sbInsert As New StringBuilder
        Dim sbValues As New StringBuilder
        Dim dt As DataTable

        Dim dtRow As DataRow

        dt = dbLayer.GetDataTable("SELECT * FROM tbl01UI", DrareTra.Database.DBType.OldCaseDB)
        For Each dtRow In dt.Rows
            sbInsert.Append("INSERT INTO tbl01UI (UserID")
            ' The old UserID is replaced by the new one. A row whose user was not copied has no
            ' key, and the dictionary lookup throws.
            sbValues.Append("(" & userIDs(dtRow("UserID").ToString))
            sbInsert.Append(", Name")
            ' A null text value becomes an empty quoted string, because DBNull converts to an
            ' empty string.
            sbValues.Append(", '" & Replace(dtRow("Name").ToString, "'", "''") & "'")
            sbInsert.Append(", ProdID")
            sbValues.Append(", " & GetEnteredValue(dtRow("ProdID"), "NULL"))
            sbInsert.Append(", ProductType")
            sbValues.Append(", " & GetEnteredValue(dtRow("ProductType"), "NULL"))
            sbInsert.Append(", ProductIndex")
            sbValues.Append(", " & GetEnteredValue(dtRow("ProductIndex"), "NULL"))
            sbInsert.Append(", StateCode")
            sbValues.Append(", " & GetEnteredValue(dtRow("StateCode"), "NULL"))
            sbInsert.Append(", Underwriting")
            sbValues.Append(", " & GetEnteredValue(dtRow("Underwriting"), "NULL"))
            sbInsert.Append(", IssueAge")
            sbValues.Append(", " & GetEnteredValue(dtRow("IssueAge"), "NULL"))
            sbInsert.Append(", Gender")
            sbValues.Append(", " & GetEnteredValue(dtRow("Gender"), "NULL"))
            sbInsert.Append(", Tobacco")
            sbValues.Append(", " & GetEnteredValue(dtRow("Tobacco"), "NULL"))
            sbInsert.Append(", AmountDefined")
            sbValues.Append(", " & GetEnteredValue(dtRow("AmountDefined"), "NULL"))
            sbInsert.Append(", FaceAmount")
            sbValues.Append(", " & GetEnteredValue(dtRow("FaceAmount"), "NULL"))
            sbInsert.Append(", GrossPremium")
            sbValues.Append(", " & GetEnteredValue(dtRow("GrossPremium"), "NULL"))
            sbInsert.Append(", SinglePremium")
            sbValues.Append(", " & GetEnteredValue(dtRow("SinglePremium"), "NULL"))
            sbInsert.Append(", DivOption")
            sbValues.Append(", " & GetEnteredValue(dtRow("DivOption"), "NULL"))
            sbInsert.Append(", CurrentRate")
            sbValues.Append(", " & GetEnteredValue(dtRow("CurrentRate"), "NULL"))
            sbInsert.Append(", MembershipDues")
            sbValues.Append(", " & GetEnteredValue(dtRow("MembershipDues"), "NULL"))
            sbInsert.Append(", YearsInforce")
            sbValues.Append(", " & GetEnteredValue(dtRow("YearsInforce"), "NULL"))
            sbInsert.Append(", SubCode")
            sbValues.Append(", " & GetEnteredValue(dtRow("SubCode"), "NULL"))
            sbInsert.Append(", Mode")
            sbValues.Append(", " & GetEnteredValue(dtRow("Mode"), "NULL"))
            sbInsert.Append(", Council")
            ' Council and CouncilLocation are quoted and escaped like Name, and the remaining
            ' columns go through GetEnteredValue.
            sbValues.Append(", '" & Replace(dtRow("Council").ToString, "'", "''") & "'")
            sbInsert.Append(", CouncilLocation")
            sbValues.Append(", '" & Replace(dtRow("CouncilLocation").ToString, "'", "''") & "'")
            sbInsert.Append(", ADB")
            sbValues.Append(", " & GetEnteredValue(dtRow("ADB"), "NULL"))
            sbInsert.Append(", UnderwritingADB")
            sbValues.Append(", " & GetEnteredValue(dtRow("UnderwritingADB"), "NULL"))
            sbInsert.Append(", ADBAmount")
            sbValues.Append(", " & GetEnteredValue(dtRow("ADBAmount"), "NULL"))
            sbInsert.Append(", Waiver")
            sbValues.Append(", " & GetEnteredValue(dtRow("Waiver"), "NULL"))
            sbInsert.Append(", UnderwritingWaiver")
            sbValues.Append(", " & GetEnteredValue(dtRow("UnderwritingWaiver"), "NULL"))
            sbInsert.Append(", PayorBenefit")
            sbValues.Append(", " & GetEnteredValue(dtRow("PayorBenefit"), "NULL"))
            sbInsert.Append(", UnderwritingPayor")
            sbValues.Append(", " & GetEnteredValue(dtRow("UnderwritingPayor"), "NULL"))
            sbInsert.Append(", PayorAge")
            sbValues.Append(", " & GetEnteredValue(dtRow("PayorAge"), "NULL"))
            sbInsert.Append(", GIPO")
            sbValues.Append(", " & GetEnteredValue(dtRow("GIPO"), "NULL"))
            sbInsert.Append(", CurrentCreditedRate")
            sbValues.Append(", " & GetEnteredValue(dtRow("CurrentCreditedRate"), "NULL"))
            sbInsert.Append(", CurrentNonGtdSettleRate")
            sbValues.Append(", " & GetEnteredValue(dtRow("CurrentNonGtdSettleRate"), "NULL"))
            sbInsert.Append(", MaturityAge")
            sbValues.Append(", " & GetEnteredValue(dtRow("MaturityAge"), "NULL"))
            ' A null IssueDate leaves the column out of the statement. Other dates are written
            ' year first between # delimiters, which Jet reads the same in every locale.
            If Not dtRow("IssueDate") Is DBNull.Value Then
                sbInsert.Append(", IssueDate")
                sbValues.Append(", #" & CDate(dtRow("IssueDate")).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "#")
            End If
            sbInsert.Append(", NumChildren")
            sbValues.Append(", " & GetEnteredValue(dtRow("NumChildren"), "NULL"))
            sbInsert.Append(", TermTo25Rider")
            sbValues.Append(", " & GetEnteredValue(dtRow("TermTo25Rider"), "NULL"))
            ' The last column closes both lists. The statement becomes INSERT INTO tbl01UI
            ' (UserID, …) VALUES (…).
            sbInsert.Append(", TermTo25RiderUnits) VALUES ")
            sbValues.Append(", " & GetEnteredValue(dtRow("TermTo25RiderUnits"), "NULL") & ")")

            dbLayer.ExecuteSQL(sbInsert.ToString & sbValues.ToString, DrareTra.Database.DBType.CaseDB)
            ' Both builders are emptied, so the next row's statement does not carry this row's
            ' text.
            sbInsert.Remove(0, sbInsert.Length)
            sbValues.Remove(0, sbValues.Length)
        Next
    End Sub

    ''' <summary>
    ''' Copies every old user into the new database and returns a map from each old UserID to the ID
    ''' it received. Old user 3, inserted when the newest UserID becomes 17, maps "3" to "17".
    ''' </summary>
    Private Function GetPreviousUserInfo() As Dictionary(Of String, String)
        Dim dbLayer As New Database
        Dim sbValues As StringBuilder
        Dim dt As DataTable
        Dim dtRow As DataRow
        Dim strInsert As String
        Dim dtOld As DataTable
        Dim result As New Dictionary(Of String, String)


        sbValues = New StringBuilder


        dtOld = dbLayer.GetDataTable("SELECT * FROM tbl01User", DrareTra.Database.DBType.OldCaseDB)

        ' The fixed column list is reused for every row, and only the values part is rebuilt.
        strInsert = "INSERT INTO tbl01User (UserName, Address1, Address2, City, State, Zip, Telephone) VALUES "
        For Each dtRow In dtOld.Rows
            sbValues.Append("('" & Replace(dtRow("UserName").ToString, "'", "''") & "'")
            sbValues.Append(", '" & Replace(dtRow("Address1").ToString, "'", "''") & "'")
            sbValues.Append(", '" & Replace(dtRow("Address2").ToString, "'", "''") & "'")
            sbValues.Append(", '" & Replace(dtRow("City").ToString, "'", "''") & "'")
            ' State is numeric, so it is written unquoted, or as NULL.
            sbValues.Append(", " & GetEnteredValue(dtRow("State"), "NULL"))
            sbValues.Append(", '" & Replace(dtRow("Zip").ToString, "'", "''") & "'")
            sbValues.Append(", '" & Replace(dtRow("Telephone").ToString, "'", "''") & "')")
            dbLayer.ExecuteSQL(strInsert & sbValues.ToString, DrareTra.Database.DBType.CaseDB)
            ' The highest UserID after the insert is taken as the new row's ID. This only holds
            ' while the IDs increase with each insert.
            dt = dbLayer.GetDataTable("SELECT UserID FROM tbl01User ORDER BY UserID Desc", DrareTra.Database.DBType.CaseDB)
            ' Add throws if two old rows share a UserID, which stops the migration partway.
            result.Add(dtRow("UserID").ToString, dt.Rows(0)("UserID").ToString)
            ' Clears the values so the next row's statement starts fresh.
            sbValues.Remove(0, sbValues.Length)
        Next

        Return result

    End Function

#End Region

End Class
