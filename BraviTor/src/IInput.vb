' Defines what the input screen must expose so other code can read and fill every field, enable or
' disable controls, and move focus without touching form controls directly. Field values are
' mostly raw strings, with doubles for money and Int32 indexes for drop-down choices. Drop-downs
' are filled by the Load subs from DataRow arrays (prepared-by from a whole DataTable), and a
' choice is then made through the matching Set sub. Indexed properties cover the product, rider,
' preview and print check lists. The last members open the about, user info and report windows,
' show messages and exit.
Imports DrareTra
Public Interface IInput
#Region "Input Screen Control Property Interface"
    ''' <summary>
    ''' Rates, ages, dates and counts are held as text, so any numeric parsing and range checks fall
    ''' to the code reading them.
    ''' </summary>
    Property AccumulationRate() As String
#Region "User Info "
    Property Name() As String
#End Region
    Property IssueAge() As String
    ''' <summary>
    ''' Amount is read together with AmountOption, where None is -1, FaceAmount is 0 and GrossAmount
    ''' is 1.
    ''' </summary>
    Property Amount() As Double
    Property AmountOption() As AmountOptions
    Property MembershipDues() As String
    Property Council() As String
    Property CouncilLocation() As String
    Property ADBAmount() As String
    Property PayorAge() As String
    Property MaturityAge() As String
    Property IssueDate() As String
    Property Status() As String
    Property Renewal() As String
    Property NonGTDSettleRate() As String
    Property InitialPremium() As Double
    Property ModalPremium() As Double
    Property NumberOfChildern() As String
    Property FaceAmount() As Double
    ''' <summary>
    ''' DivOption, Tobacco, UnitsDDL, StateCode and Gender are Int32, the same type as the index
    ''' taken by the Set subs below.
    ''' </summary>
    Property DivOption() As Int32
    Property Tobacco() As Int32
    Property Assessment() As String
    Property UnitsText() As String
    Property UnitsDDL() As Int32
    Property StateCode() As Int32
    Property Gender() As Int32
    Property PreparedBy() As String
    Property TermRiderUnits() As String
    ''' <summary>
    ''' Read-only text for the state, kept apart from the settable StateCode index.
    ''' </summary>
    ReadOnly Property State() As String

#End Region
#Region "Input Screen Control Focus Methods"

    ''' <summary>
    ''' Each focus sub only moves input focus to its control and returns nothing.
    ''' </summary>
    Sub TobaccoSetFocus()
    Sub DivOptionSetFocus()
    Sub StateCodeSetFocus()
    Sub IssueAgeSetFocus()

    Sub ModalPremiumSetFocus()
    Sub FaceAmountSetFocus()
    Sub AmountSetFocus()
    Sub GenderSetFocus()
    Sub PayorAgeSetFocus()
    Sub ADBSetFocus()
    Sub MaturityAgeSetFocus()
    Sub InitPremSetFocus()
    Sub RateSetFocus()
    Sub NumChildrenSetFocus()
    Sub TermRiderUnitsSetFocus()
#End Region
#Region "Properties to access Form State variables"
    ''' <summary>
    ''' Form-level state: current user and case numbers, window title and visibility.
    ''' </summary>
    Property UserID() As Int32
    Property CaseID() As Int32
    Property FormTitle() As String
    Property FormVisible() As Boolean

#End Region
#Region "Property accessors:"

    ''' <summary>
    ''' Because this property is Default, indexing the view itself, as in view(i), reads or sets
    ''' AnnuityChecked(i).
    ''' </summary>
    Default Property AnnuityChecked(ByVal index As Int32) As Boolean
    Property TermChecked(ByVal index As Int32) As Boolean
    Property TraditionalChecked(ByVal index As Int32) As Boolean
    Property AnnuityText(ByVal index As Int32) As String
    Property TermText(ByVal index As Int32) As String
    Property TraditionalText(ByVal index As Int32) As String
    ''' <summary>
    ''' The Tag properties carry an Int32 for each indexed entry in the three product lists.
    ''' </summary>
    Property AnnuityTag(ByVal index As Int32) As Int32
    Property TermTag(ByVal index As Int32) As Int32
    Property TraditionalTag(ByVal index As Int32) As Int32
#End Region
#Region "UserInfo Control methods"
    ''' <summary>
    ''' Rider entries are indexed like the product lists, with RiderRootEnable switching the whole
    ''' rider tree.
    ''' </summary>
    Property UserInfoTag() As String
    Property RiderRootEnable() As Boolean
    Property RiderChecked(ByVal index As Int32) As Boolean
    Property RiderEnabled(ByVal index As Int32) As Boolean
    Property RiderTag(ByVal index As Int32) As Int32


#End Region
#Region "Preview Control"
    ''' <summary>
    ''' Preview and print have matching members: a menu switch, an all-pages check, and indexed
    ''' policy and rider checks with their own enable flags.
    ''' </summary>
    Property PreviewMenuEnabled() As Boolean
    Property PreviewAllPagesChecked() As Boolean
    Property PreviewPolicyChecked(ByVal index As Int32) As Boolean
    Property PreviewRiderChecked(ByVal index As Int32) As Boolean
    Property PreviewPolicyEnabled(ByVal index As Int32) As Boolean
    Property PreviewRiderEnabled(ByVal index As Int32) As Boolean
#End Region
#Region "Print Control"
    Property PrintMenuEnabled() As Boolean
    Property PrintAllPagesChecked() As Boolean
    Property PrintPolicyChecked(ByVal index As Int32) As Boolean
    Property PrintRiderChecked(ByVal index As Int32) As Boolean
    Property PrintPolicyEnabled(ByVal index As Int32) As Boolean
    Property PrintRiderEnabled(ByVal index As Int32) As Boolean
#End Region
#Region "Label Control"
    Property ModeLabelText() As String
    Property RateLabelText() As String
    Property DuesLabelText() As String
    Property PremiumRBText() As String
#End Region
#Region "Different Label enable property"
    Property IssueDateLabelEnabled() As Boolean
    Property MaturityAgeLabelEnabled() As Boolean
    Property SettlementLabelEnabled() As Boolean
    Property ModalPremLabelEnabled() As Boolean
    Property StateLabelEnabled() As Boolean
    Property TobaccoLabelEnabled() As Boolean
    Property DivOptionLabelEnabled() As Boolean
    Property RateLabelEnabled() As Boolean
    Property ModeLabelEnabled() As Boolean
    Property DuesLabelEnabled() As Boolean
    Property ADBLabelEnabled() As Boolean
    Property PayorLabelEnabled() As Boolean
    Property NumberChildrenLabelEnabled() As Boolean
    Property UnitsLabelEnabled() As Boolean
    ''' <summary>
    ''' Renewl is a Boolean, separate from the Renewal text at the top and from RenewalTextEnabled
    ''' below.
    ''' </summary>
    Property Renewl() As Boolean
#End Region
#Region "Different TextBox enable Property"

    Property IssueDateTextBoxEnabled() As Boolean
    Property MaturityAgeTextBoxEnabled() As Boolean
    Property SettlementTextBoxEnabled() As Boolean
    Property ModalPremTextBoxEnabled() As Boolean
    Property RateTextBoxEnabled() As Boolean
    Property AmountTextBoxEnabled() As Boolean
    Property DuesTextBoxeEnabled() As Boolean
    Property ADBTextBoxEnabled() As Boolean
    Property PayorTextBoxEnabled() As Boolean
    Property NumberChildrenTextBoxEnabled() As Boolean
    Property UnitsTextBoxEnabled() As Boolean
    Property RenewalTextEnabled() As Boolean
#End Region
#Region "DDL Enable Property"
    Property StateDDLEnabled() As Boolean
    Property TobaccoDDLEnabled() As Boolean
    Property DivOptionDDLEnabled() As Boolean
    Property AssessmentDDLEnabled() As Boolean
    Property UnitsDDLEnabled() As Boolean
#End Region
#Region "Amount Radio Button Enable Property"
    Property AmountRBEnabled() As Boolean
    Property PremiumRBEnabled() As Boolean
    Property RBFaceAmountcheck() As Boolean
    Property RBGrossPremcheck() As Boolean
#End Region
#Region "Navigation Button Property"
    Property FirstButtonEnabled() As Boolean
    Property PreviousButtonEnabled() As Boolean
    Property NextButtonEnabled() As Boolean
    Property LastButtonEnabled() As Boolean
#End Region
#Region "Show Amount Controls in Enumeration mode"
    ''' <summary>
    ''' These flags set which of the three amount inputs is visible.
    ''' </summary>
    Property ShowAmount() As Boolean
    Property ShowFaceAmount() As Boolean
    Property ShowPremium() As Boolean
#End Region
#Region "TextBox Enabled Property"
    ''' <summary>
    ''' AmountEnabled can only be set, never read back, unlike FaceAmountEnabled and PremiumEnabled.
    ''' </summary>
    WriteOnly Property AmountEnabled() As Boolean
    Property FaceAmountEnabled() As Boolean
    Property PremiumEnabled() As Boolean
#End Region
    ''' <summary>
    ''' The rider group can also only be switched on or off, not queried.
    ''' </summary>
    WriteOnly Property RiderGBEnabled() As Boolean

#Region "Load combo Box from DB"
    ''' <summary>
    ''' Each Set sub selects an entry by index, so its drop-down must be filled by the matching Load
    ''' sub first.
    ''' </summary>
    Sub SetDivOption(ByVal index As Int32)
    Sub SetGender(ByVal index As Int32)
    Sub SetTobacco(ByVal index As Int32)
    Sub SetStateCode(ByVal index As Int32)
    Sub SetAssessment(ByVal index As Int32)
    Sub SetTermRider(ByVal index As Int32)


#End Region
#Region "Load the combo box from db"
    ''' <summary>
    ''' Prepared-by names come as a whole DataTable; the other lists come as DataRow arrays.
    ''' </summary>
    Sub LoadPreparedBy(ByVal table As DataTable)

    Sub LoadDivOption(ByVal rows() As DataRow)
    Sub LoadGender(ByVal rows() As DataRow)
    Sub LoadTobacco(ByVal rows() As DataRow)
    Sub LoadStateCode(ByVal rows() As DataRow)
    Sub LoadAssessment(ByVal rows() As DataRow)

    Sub LoadFaceAmount(ByVal rows() As DataRow)

#End Region
    ReadOnly Property ApplicationPath() As String


    Sub ShowAboutForm()
    Sub ShowUserInfoForm()
    ''' <summary>
    ''' One entry point serves both outputs: isPrint True prints and False previews.
    ''' </summary>
    Sub ShowReport(ByVal isPrint As Boolean)
    ''' <summary>
    ''' Loads the report with the given id; isFirst flags the first load.
    ''' </summary>
    Sub LoadReport(ByVal reportID As Int32, ByVal isFirst As Boolean)
    Sub ExitApplication()
    Sub DisplayErrorMessage(ByVal message As String)
    Sub DisplayMessage(ByVal message As String)
    ''' <summary>
    ''' Returns the MsgBoxResult chosen by the user, so callers branch on values such as Yes or No.
    ''' </summary>
    Function GetUserResponse(ByVal message As String) As MsgBoxResult


End Interface
