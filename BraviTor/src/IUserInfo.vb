''' <summary>
''' Contract for the user detail window that holds name, two address lines, city, state, zip and
''' telephone as text. Focus subs move the cursor to one field each, and GetStateName returns the
''' state as a name. MasterPresenter links the window to the InputPresenter. Flags enable
''' navigation, update and cancel buttons, and LoadStateDDL fills the state list from a DataTable.
''' </summary>
Public Interface IUserInfo
#Region "UserInfoScreenControl"
    Property Name() As String
    Property Address1() As String
    Property Address2() As String
    Property City() As String
    Property State() As String
    Property Zip() As String
    Property Telephone() As String
#End Region

#Region "Focus Methods"
    Sub NameFocus()
    Sub CityFocus()
    Sub StateFocus()
    Sub ZipFocus()
    Sub PhoneFocus()
    Sub Address1Focus()
#End Region

    Function GetStateName() As String

    Property MasterPresenter() As InputPresenter

#Region "NavigationButtonEnabledDisable"

    Property FirstEnabled() As Boolean
    Property PreviousEnabled() As Boolean
    Property NextEnabled() As Boolean
    Property LastEnabled() As Boolean
    Property UpdateEnabled() As Boolean
    Property CancelEnabled() As Boolean
#End Region

#Region "Message Display"
    Sub DisplayErrorMessage(ByVal message As String, ByVal header As String)
    Function GetUserResponse(ByVal message As String, ByVal header As String) As MsgBoxResult
#End Region

#Region "Servce Methods"
    Sub LoadStateDDL(ByVal table As DataTable)
#End Region
    Sub CloseForm()


End Interface
