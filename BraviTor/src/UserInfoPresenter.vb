Imports DrareTra

''' <summary>
''' Edits tbl01User one record at a time. recordIndex is the position in dtUser, which is ordered by
''' UserName.
''' </summary>
Public Class UserInfoPresenter

#Region "Member Variables"
    Private view As IUserInfo
    Private dtUser As DataTable
    Private recordIndex As Integer
    Private m_blnDirtyState As Boolean
    ''' <summary>
    ''' Set while Populate fills the fields, so the TextChanged events it triggers do not mark the
    ''' form dirty.
    ''' </summary>
    Private mblnPopulating As Boolean
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates the instance of the UserInfo Presenter class
    ''' </summary>
    ''' <param name="myView"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal myView As IUserInfo)
        view = myView
    End Sub
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Initializes the form elements and variables
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()
        Dim dbLayer As New Database
        PopulateCombo()

        ' The state list is loaded before Populate so it already exists when view.State is set.
        dtUser = dbLayer.GetDataTable("SELECT * FROM tbl01User ORDER BY UserName ASC", DrareTra.Database.DBType.CaseDB)
        recordIndex = 0
        Populate()
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Gets or sets the dirty state of the form
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Property DirtyState() As Boolean
        Get
            Return m_blnDirtyState
        End Get
        Set(ByVal Value As Boolean)
            ' Ignored during Populate. Outside it, Update and Cancel are enabled exactly when the
            ' form is dirty.
            If Not mblnPopulating Then
                m_blnDirtyState = Value
                view.UpdateEnabled = m_blnDirtyState
                view.CancelEnabled = m_blnDirtyState
            End If
        End Set
    End Property

    ''' <summary>
    ''' Saves the user's data
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function SaveData() As Boolean

        If Not ValidateControls() Then Return False

        DirtyState = False
        Return True
    End Function

    ''' <summary>
    ''' Validates the controls
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function ValidateControls() As Boolean
        On Error GoTo ErrHand
        Dim msg As String
        Dim blnFound As Boolean = False

        If view.Name.Trim() = "" Then
            msg = "Name field should not be empty"
            view.NameFocus()
        ElseIf view.Address1.Trim = "" Then
            msg = "Address 1 field should not be empty"
            view.Address1Focus()
        ElseIf view.City.Trim = "" Then
            msg = "City field should not be empty"
            view.CityFocus()
        ElseIf view.GetStateName() = -1 Then
            msg = "Please select a state from the list"
            view.StateFocus()
        ElseIf view.Zip.Trim = "" Then
            msg = "Zip field code should not be empty"
            view.ZipFocus()
        ElseIf view.Telephone.Trim = "" Then
            msg = "Telephone field should not be empty"
            view.PhoneFocus()
        ElseIf Len(view.Telephone) <= 11 Or InStr(view.Telephone, "-") = 0 Then
            msg = "Please enter Area code and the telephone number as per the given format"
            view.PhoneFocus()
        Else
            blnFound = True
            Return blnFound
        End If
        MsgBox(msg, MsgBoxStyle.Information, "User Information")
' A runtime error also lands here and returns False without a message.
ErrHand:
        Return blnFound
    End Function

    ''' <summary>
    ''' Populates the UserInfo Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Populate()
        ' An error, such as recordIndex out of range, skips the rest of the method, including
        ' UpdateButtons, and can leave mblnPopulating True.
        On Error GoTo ErrHand
        Dim drow As DataRow

        mblnPopulating = True
        ' resets dirty flag
        If dtUser.Rows.Count > 0 Then
            drow = dtUser.Rows(recordIndex)
            view.Name = GetEnteredValue(drow("UserName"), "").ToString.Trim
            view.Address1 = GetEnteredValue(drow("Address1"), "").ToString.Trim
            view.Address2 = GetEnteredValue(drow("Address2"), "").ToString.Trim
            view.City = GetEnteredValue(drow("City"), "").ToString.Trim
            ' State holds the lookup ID, and a null becomes "-1".
            view.State = CStr(GetEnteredValue(drow("State"), -1))
            view.Zip = GetEnteredValue(drow("Zip"), "").ToString.Trim
            view.Telephone = GetEnteredValue(drow("Telephone"), "").ToString.Trim
            drow = Nothing

            ' Cleared before resetting DirtyState; otherwise the setter would ignore the reset and
            ' leave Update and Cancel as they were.
            mblnPopulating = False
            DirtyState = False
        End If
        UpdateButtons()
ErrHand:

    End Sub

    ''' <summary>
    ''' Updates the Navigation buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateButtons()
        On Error GoTo ErrHand
        ' With a single record, index 0 is both first and last, so all four buttons end up
        ' disabled.
        If recordIndex = 0 Then
            view.FirstEnabled = False
            view.PreviousEnabled = False
            view.NextEnabled = True
            view.LastEnabled = True
        Else
            view.FirstEnabled = True
            view.PreviousEnabled = True
        End If

        If recordIndex = dtUser.Rows.Count - 1 Then
            view.NextEnabled = False
            view.LastEnabled = False
        Else
            view.NextEnabled = True
            view.LastEnabled = True
        End If
ErrHand:
    End Sub

    ''' <summary>
    ''' Sets the dirty state to True when the values are changed
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ddlState_SelectedIndexChanged()
        On Error GoTo ErrHand
        DirtyState = True
ErrHand:
    End Sub

    ''' <summary>
    ''' Displays the first record from the DB with the
    ''' GUI Form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnFirst_Click()

        If SaveData() Then
            recordIndex = 0
            Populate()
        End If
    End Sub

    ''' <summary>
    ''' Displays the previous record.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnPrevious_Click()

        If SaveData() Then
            ' Relies on Previous being disabled at index 0 to keep the index from going negative.
            recordIndex = recordIndex - 1
            Populate()
        End If

    End Sub

    ''' <summary>
    ''' Displays the Next record
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnNext_Click()

        If SaveData() Then
            recordIndex = recordIndex + 1
            Populate()
        End If
    End Sub

    ''' <summary>
    ''' Displays the Last Record
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnLast_Click()

        If SaveData() Then
            recordIndex = dtUser.Rows.Count - 1
            Populate()
        End If
    End Sub

    ''' <summary>
    ''' Adds a record to the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnAdd_Click()
        Dim dbLayer As New Database

        If SaveData() Then
            Dim strSQL As String
            ' Inserts a placeholder row with single spaces and State 1 for the user to fill in and
            ' save with Update.
            strSQL = "INSERT INTO tbl01User (UserName, Address1, Address2, City, State, Zip, Telephone) VALUES(' ', ' ', ' ', ' ', 1, ' ', ' ')"
            dbLayer.ExecuteSQL(strSQL, DrareTra.Database.DBType.CaseDB)

            dtUser = dbLayer.GetDataTable("SELECT * FROM tbl01User ORDER BY UserName ASC", DrareTra.Database.DBType.CaseDB)
            ' The blank name sorts first, so the new row is found by its UserID, the highest.
            recordIndex = dtUser.Rows.IndexOf(dtUser.Select("", "UserID DESC")(0))
            view.MasterPresenter.LoadComboBoxes(True)
            Populate()
        End If
    End Sub

    ''' <summary>
    ''' Deletes a record from the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnDelete_Click()
        Dim dbLayer As New Database

        Dim strSQL As String
        Dim ans As MsgBoxResult

        ans = MsgBox("If you delete this record, you will not be able to retrieve it." & vbCrLf & vbCrLf & _
                    "Are you sure that you want to delete this record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo _
                    + MsgBoxStyle.DefaultButton2, "Delete Confirmation")

        If ans = MsgBoxResult.Yes Then
            ' Refusing to delete the last record keeps the table from being emptied through this
            ' form.
            If dtUser.Rows.Count = 1 Then
                view.DisplayErrorMessage("You cannot delete the only record", "Error Deleting Record")
            Else
                If recordIndex <= 0 Then
                    recordIndex = 0
                End If
                strSQL = "DELETE FROM tbl01User WHERE UserID = " & dtUser.Rows(recordIndex)("UserID")
                dbLayer.ExecuteSQL(strSQL, DrareTra.Database.DBType.CaseDB)
                dtUser = dbLayer.GetDataTable("SELECT * FROM tbl01User ORDER BY UserName ASC", DrareTra.Database.DBType.CaseDB)
                ' After a delete, the view moves to the last record in name order.
                recordIndex = dtUser.Rows.Count - 1
            End If
            view.MasterPresenter.LoadComboBoxes(True)
            Populate()
        End If
    End Sub
    ''' <summary>
    ''' Updates a record in the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnUpdate_Click()
        Dim dbLayer As Database

        ' Writes the view's fields to the row at recordIndex, matched by UserID. After a rename,
        ' the reload re-sorts by name, so the same index can show a different user.
        If SaveData() Then
            Dim dtRow As DataRow
            Dim strSQL As String
            dtRow = dtUser.Rows(recordIndex)

            strSQL = "UPDATE tbl01User SET UserName = '" & Replace(view.Name, "'", "''") & "'" & _
                            ", Address1 = '" & Replace(view.Address1, "'", "''") & "'" & _
                            ", Address2 = '" & Replace(view.Address2, "'", "''") & "'" & _
                            ", City = '" & Replace(view.City, "'", "''") & "'" & _
                            ", State = " & view.State & _
                            ", Zip = '" & Replace(view.Zip, "'", "''") & "'" & _
                            ", Telephone = '" & Replace(view.Telephone, "'", "''") & "'" & _
                            " WHERE UserID = " & dtRow("UserID")
            dtRow = Nothing

            dbLayer = New Database
            dbLayer.ExecuteSQL(strSQL, DrareTra.Database.DBType.CaseDB)

            dtUser = dbLayer.GetDataTable("SELECT * FROM tbl01User ORDER BY UserName ASC", DrareTra.Database.DBType.CaseDB)
            view.MasterPresenter.LoadComboBoxes(True)
            Populate()
        End If
    End Sub
    ''' <summary>
    ''' Cancels the edited values on the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub btnCancel_Click()
        ' Restores the values from dtUser, discarding unsaved edits.
        Populate()
    End Sub
    Public Sub btnExit_Click()
        If SaveData() Then
            view.CloseForm()
        End If
    End Sub

    ''' <summary>
    ''' Populates the Combo box citems in the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateCombo()
        Dim dtStates As DataTable
        Dim dbLayer As New Database

        ' Lookup rows with Index 10 supply the ID and SN pairs for the state list.
        dtStates = dbLayer.GetDataTable("SELECT tbl00Lookup.ID, tbl00Lookup.SN FROM tbl00Lookup WHERE (((tbl00Lookup.Index)=10));", DrareTra.Database.DBType.CaseDB)
        view.LoadStateDDL(dtStates)

    End Sub

    ''' <summary>
    ''' Validates the forms and the close from event
    ''' </summary>
    ''' <param name="Cancel">Integer</param>
    ''' <param name="UnloadMode">Integer</param>
    ''' <remarks></remarks>
    Private Sub Form_QueryUnload(ByVal Cancel As Integer, ByVal UnloadMode As Integer)
        ' ****************************************************
        ' Evaluate the form to see if it's ready to unload.
        ' ****************************************************

        ' Verify user entered something in fields before unloading form.

        If ValidateControls() = False Then
            Cancel = -1
        End If
    End Sub

    ''' <summary>
    ''' Each text edit marks the form dirty, except while Populate is filling the fields.
    ''' </summary>
    Public Sub txtAddress1_TextChanged()
        DirtyState = True
    End Sub

    Public Sub txtAddress2_TextChanged()
        DirtyState = True
    End Sub

    Public Sub txtCity_TextChanged()
        DirtyState = True
    End Sub

    Public Sub txtName_TextChanged()
        DirtyState = True
    End Sub

    Public Sub txtPhone_TextChanged()
        DirtyState = True
    End Sub

    Public Sub txtZip_TextChanged()
        DirtyState = True
    End Sub
#End Region

End Class
