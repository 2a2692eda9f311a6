''' <summary>
''' Exercises the User Information dialog opened from the input form's menu. The dialog is modal, so
''' OpenUserInfo runs each test's steps from a timer tick inside the dialog's loop. It holds any
''' failure and rethrows it once the menu click returns, while ModalBoxes answers the message boxes
''' the dialog raises. Text and Click find controls by name anywhere on the dialog, and Users reads
''' tbl01User back so saved results can be checked after the dialog closes.
''' </summary>
Public Class UserInfoTests

    <Fact>
    Public Sub UpdatingAUsersCityIsSaved()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            ' The steps run while the dialog is open. Checks on stored data follow once it has
            ' closed.
            OpenUserInfo(screen, Sub(f)
                                     Text(f, "txtCity").Text = "Dallas"
                                     Click(f, "btnUpdate")
                                     Click(f, "btnExit")
                                 End Sub)

            Assert.Equal("", boxes.AllText)
            Dim user = screen.Db.GetDataTable("SELECT * FROM tbl01User WHERE UserName = 'Lee Planner'", DrareTra.Database.DBType.Main).Rows(0)
            Assert.Equal("Dallas", user("City"))
            ' State 44 is checked to show that updating the city left the stored state untouched.
            Assert.Equal(44, CInt(user("State")))
        End Using
    End Sub

    <Fact>
    Public Sub AnAddedUserJoinsThePreparedByListAndCanBeDeleted()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            Dim preparedBy = DirectCast(screen.Control("ddlPreparedBy"), ComboBox)
            Dim listed As New List(Of Integer)
            ' Yes answers the confirmation that btndel raises later in the steps.
            boxes.Answer = DialogResult.Yes
            OpenUserInfo(screen, Sub(f)
                                     Click(f, "btnAdd")
                                     FillInNewUser(f)
                                     ' Add leaves no state chosen, so one is picked for Update to
                                     ' save the row.
                                     DirectCast(Text(f, "ddlState"), ComboBox).Text = "NY"
                                     Click(f, "btnUpdate")
                                     ' Counted while the dialog is open: three names after the
                                     ' add, one stored row with state 33 for NY, and two names
                                     ' after the delete.
                                     listed.Add(preparedBy.Items.Count)
                                     listed.Add(Users(screen).Select("UserName = 'Kim Broker' AND State = 33").Length)
                                     ' The added user comes first in the dialog's order and Pat
                                     ' Agent last, so First lands on the new record for the
                                     ' delete.
                                     Click(f, "btnLast")
                                     Assert.Equal("Pat Agent", Text(f, "txtName").Text)
                                     Click(f, "btnFirst")
                                     Assert.Equal("Kim Broker", Text(f, "txtName").Text)
                                     Click(f, "btndel")
                                     listed.Add(preparedBy.Items.Count)
                                     Click(f, "btnExit")
                                 End Sub)

            Assert.Equal({3, 1, 2}, listed)
            Assert.StartsWith("If you delete this record", boxes.AllText)
            Assert.Equal(0, Users(screen).Select("UserName = 'Kim Broker'").Length)
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyNameIsRefusedAndCancelRestoresIt()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            Dim restored As String = Nothing
            OpenUserInfo(screen, Sub(f)
                                     ' A name of only a space is refused as empty. Cancel then
                                     ' brings the stored name back.
                                     Text(f, "txtName").Text = " "
                                     Click(f, "btnUpdate")
                                     Click(f, "btnCancel")
                                     restored = Text(f, "txtName").Text
                                     Click(f, "btnExit")
                                     ' Exit itself must hide the dialog, so that OpenUserInfo's
                                     ' fallback close is not what ended it.
                                     Assert.False(f.Visible)
                                 End Sub)

            Assert.Equal("Name field should not be empty", boxes.AllText)
            Assert.Equal("Lee Planner", restored)
            Assert.Equal(1, Users(screen).Select("UserName = 'Lee Planner'").Length)
        End Using
    End Sub

    ''' <summary>Add inserts the user with State 1, which the state list does not hold.</summary>
    <Fact>
    Public Sub AnAddedUserHasNoStateUntilOneIsChosen()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            OpenUserInfo(screen, Sub(f)
                                     Click(f, "btnAdd")
                                     ' -1 means no item is selected, because the state that Add
                                     ' stores is not in the list.
                                     Assert.Equal(-1, DirectCast(Text(f, "ddlState"), ComboBox).SelectedIndex)
                                     FillInNewUser(f)
                                     Click(f, "btnUpdate")
                                 End Sub)

            Assert.EndsWith("Please select a state from the list", boxes.AllText)
            Assert.Equal(0, Users(screen).Select("UserName = 'Kim Broker'").Length)
        End Using
    End Sub

    <Fact>
    Public Sub TheOnlyUserCannotBeDeleted()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            ' Removing user 2 leaves a single user, which delete must refuse even with Yes
            ' answered.
            screen.Db.ExecuteSQL("DELETE FROM tbl01User WHERE UserID = 2", DrareTra.Database.DBType.Main)
            boxes.Answer = DialogResult.Yes
            OpenUserInfo(screen, Sub(f) Click(f, "btndel"))

            Assert.EndsWith("You cannot delete the only record", boxes.AllText)
            Assert.Equal(1, Users(screen).Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Opens User Information from the input form's menu. The dialog is modal, so a timer ticking
    ''' in its loop runs the steps on it, then closes it if they left it open.
    ''' </summary>
    Private Shared Sub OpenUserInfo(screen As InputScreen, steps As Action(Of BriraVik.UserInfo))
        Dim failure As Exception = Nothing
        ' A Windows Forms timer ticks on the UI thread, which is how it runs inside the dialog's
        ' modal loop.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of BriraVik.UserInfo).FirstOrDefault()
                                   If f Is Nothing Then Return
                                   ' Stopped before the steps so that a later tick, pumped while a
                                   ' message box is up, cannot run them a second time.
                                   timer.Stop()
                                   Try
                                       steps(f)
                                   Catch ex As Exception
                                       ' An exception escaping the tick would not reach the test,
                                       ' so it is kept and rethrown once the dialog has closed.
                                       failure = ex
                                   End Try
                                   ' Closing ends the modal loop, so the menu click below can
                                   ' return.
                                   If f.Visible Then f.Close()
                               End Sub
        timer.Start()
        ' Returns only after the dialog has closed.
        screen.Click("UserInformationMenu")
        timer.Dispose()
        ' ExceptionDispatchInfo rethrows the failure with its original stack trace.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Fills in every field of an added user but the state.</summary>
    Private Shared Sub FillInNewUser(f As Form)
        Text(f, "txtName").Text = "Kim Broker"
        Text(f, "txtAddress1").Text = "1 Elm Street"
        Text(f, "txtCity").Text = "Albany"
        Text(f, "txtZip").Text = "12201"
        Text(f, "txtPhone").Text = "518-555-0100"
    End Sub

    Private Shared Function Text(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(f As Form, name As String)
        DirectCast(Text(f, name), Button).PerformClick()
    End Sub

    Private Shared Function Users(screen As InputScreen) As DataTable
        Return screen.Db.GetDataTable("SELECT * FROM tbl01User", DrareTra.Database.DBType.Main)
    End Function
End Class
