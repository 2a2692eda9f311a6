Option Explicit On

Imports DrareTra.Database
Imports BraviTor.CEvents
Imports DrareTra
Imports BraviTor.modIllus
''' <summary>
''' Its properties read or write the shared fields in modIllus, so every instance sees the same live
''' values.
''' </summary>
<Runtime.InteropServices.ProgId("CIllus_NET.CIllus")> Public Class CIllus
    ' enum for clients
    Public Enum eClient
        ''' <summary>
        ''' Unlisted members number on from the previous one, so ClientSaltTest = 2.
        ''' </summary>
        ClientPeldaVan = 1
        ClientSaltTest
    End Enum

        'enum for ReportNameBase
        Public Enum eReportNameBase
            ''' <summary>
            ''' These number from 0, so ReportNameSummary = 6.
            ''' </summary>
            ReportNameCover = 0
            ReportNameExplanation
            ReportNameDefinition
            ReportNamePremium
            ReportNameDividends
            ReportNameDetail
        ReportNameSummary
        ReportAWL
    End Enum


    ' enum for report type
    Public Enum eReportType
        ''' <summary>
        ''' These number from 0, so ReportSPWL = 12. Inserting a member shifts every value after it.
        ''' </summary>
        ReportCoverPage = 0
        ReportTrad
        ReportTerm
        ReportAnnuity
        ReportGradedBenefit
        ReportRider
        ReportCoverGB
        ReportCoverFS
        ReportFS
        ReportCoverFE
        ReportFE
        ReportT25
        ReportSPWL
    End Enum


    ' enum for rider types
    Public Enum eRider
        ''' <summary>
        ''' These number from 1, so RiderTermTo25 = 5.
        ''' </summary>
        Base = 0
        RiderADB = 1
        RiderWP
        RiderGIPO
        RiderPayor
        RiderTermTo25
    End Enum

    ' enum for states
    Public Enum eStates
        ''' <summary>
        ''' The states number from 1 in the order listed, so StateCanada = 56. Adding or reordering
        ''' entries changes the value of every later state, including the Canada check in
        ''' CClient.RenewalSpread.
        ''' </summary>
        StateAlabama = 1
        StateAlaska
        StateArizona
        StateArkansas
        StateCalifornia
        StateColorado
        StateConnecticut
        StateDeleware
        StateDistrictOfColumbia
        StateFlorida
        StateGeorgia
        StateHawaii
        StateIdaho
        StateIllinios
        StateIndiana
        StateIowa
        StateKansas
        StateKentucky
        StateLouisiana
        StateMaine
        StateMaryland
        StateMassachusetts
        StateMichigan
        StateMinnesota
        StateMississippi
        StateMissouri
        StateMontana
        StateNebraska
        StateNevada
        StateNewHampshire
        StateNewJersey
        StateNewMexico
        StateNewYork
        StateNorthCarolina
        StateNorthDakota
        StateOhio
        StateOklahoma
        StateOregon
        StatePennsylvania
        StateRhodeIsland
        StateSouthCarolina
        StateSouthDakota
        StateTennessee
        StateTexas
        StateUtah
        StateVermont
        StateVirginia
        StateWashington
        StateWestVirginia
        StateWisconsin
        StateWyoming
        StateAmericanSamoa
        StateGuam
        StatePuertoRico
        StateUSVirginIslands
        StateCanada
    End Enum


    ' enum to define the type of mode (premium mode)
    Public Enum eMode
        ''' <summary>
        ''' ModeNA = 0 means no mode, and ModeSinglePremium = 5.
        ''' </summary>
        ModeNA = 0
        ModeAnnual
        ModeSemiAnnual
        ModeQuarterly
        ModeMonthly
        ModeSinglePremium
    End Enum

    '  ' enum to define the underwriting type
    Public Enum eUnderwriting
        UndNa = 0
        UndStandard
        UndSubStandard
    End Enum

    '  ' enum to define the Tobacco type
    Public Enum eTobacco
        TobNA = 0
        TobUnismoke
        TobTobacco
        TobNonTobacco
    End Enum

    '  ' enum to define the rate format
    Public Enum eRateFormat
        'G = Guaranteed, U = Non-Guaranteed,T = Term
        RateGUT = 1
        ''' <summary>
        ''' These continue from RateGUT = 1, so RateZ = 8.
        ''' </summary>
        RateGU
        RateGT
        RateUT
        RateG
        RateU
        RateT
        RateZ ' used for value by year
    End Enum

    ' enum to define the other CV type
    Public Enum eValueDefinition
        ValueBasePrem1 = 1
        ValueBasePrem2
        ValueUltimatePrem
        ValueWaiverPrem
        ValueADBPrem
        ValuePayorPrem
        ValueGIRPrem
        ValueDeathBenefit
        ValueDividend
        ValueGtdCV

        ''' <summary>
        ''' This follows ValueGtdCV, so ValueTermTo25 = 11.
        ''' </summary>
        ValueTermTo25
    End Enum
    ' enum to define the table type
    Public Enum eTableType
        ' constant value across the table.
        TableConstant = 0
        ' Table is accessed by age and duration
        TableAgeDur
        ' Table is accessed by attained age
        TableAttainedAge
        ' Table is accessed by issue age
        TableIssueAge
        ' Table is accessed by duration
        TableDur
        ' Table is defined by a key called select and ultimate.  Both
        ' select and ultimate have an age and duration.  The only key
        ' used currently is rateclass, but the db is actually selected
        ' off of db, sex, rateclass, and smoktype.
        ' It appears there is no database in the system that does not
        ' have an ‘All’ smoktype, so in effect we have just two
        ' dimensional selection (rateclass and smoktype).
        TableSelectUltimate
        ' Arbitrary.
        TableNone
        ' Table is accessed by face amount
        TableFaceAmount
        ' Table is accessed by two ages
        TableTwoAges
        ''' <summary>
        ''' These number from TableConstant = 0, so TableToMaturity = 9.
        ''' </summary>
        TableToMaturity
  End Enum

    ' enum to define the table type
    Public Enum eTableUnitDefinition
        ' contains die off duration
        UnitDuration = 0
        ' contains die off age
        UnitAge
    End Enum

    ' enum to define the lookup table value type names
    Public Enum eLookupDescription
        ''' <summary>
        ''' These number from 0, so LookupReportNameBase = 16.
        ''' </summary>
        LookupDesc = 0
        LookupClient
        LookupDatabase
        LookupTableType
        LookupUnits
        LookupDivOption
        LookupProdType
        LookupGender
        LookupUnderwriting
        LookupTobacco
        LookupState
        LookupMode
        LookupFormat
        LookupValueDefn
        LookupRider
        LookupReportType
        LookupReportNameBase
    End Enum

    ' enum to define the gender of insured
    Public Enum eGenderConstants
        GenderNA = 0
        GenderMale
        GenderFemale
    End Enum

    ' enum for Product Type
    Public Enum eProductType
        ProductTraditional = 1
        ProductTerm
        ProductAnnuity
    End Enum

    '' enums for Dividend Illustration parameters
    Public Enum eDividendOptions
        DivCash = 0
        DivAccum = 1
        DivPUA = 2
    End Enum

    Public Enum ePremiumFace
        pfGivenFace = 0
        pfGivenPremium = 1
    End Enum


    ''' <summary>
    ''' The rider flags are read from modIllus on every call and are never cached here.
    ''' </summary>
    Public ReadOnly Property blnADB() As Boolean
        Get
            blnADB = gblnAdb    'modIllus
        End Get
    End Property

    Public ReadOnly Property blnGIPO() As Boolean
        Get
            blnGIPO = gblnGIPO 'modIllus
        End Get
    End Property

    Public ReadOnly Property blnPayor() As Boolean
        Get
            blnPayor = gblnPayor 'modIllus
        End Get
    End Property

    Public ReadOnly Property blnTermTo25() As Boolean
        Get
            blnTermTo25 = gblnTermTo25 ' modIllus
        End Get

    End Property

    Public ReadOnly Property blnWaiver() As Boolean
        Get
            blnWaiver = gblnWaiver 'modIllus
        End Get
    End Property

    Public ReadOnly Property enuReportType() As eReportType
        Get
            enuReportType = modIllus.genuReportType 'modIllus
        End Get
    End Property

    Public ReadOnly Property EventsClass() As CEvents
        Get
            EventsClass = modIllus.EventsClass
        End Get
    End Property

    Public ReadOnly Property gblnPayorSetFocus() As Boolean
        Get
            gblnPayorSetFocus = modIllus.gblnPayorSetFocus 'modIllus
        End Get
    End Property

    Public ReadOnly Property gblnResetFace() As Boolean
        Get
            gblnResetFace = modIllus.gblnResetFace 'modIllus
        End Get
    End Property

    Public ReadOnly Property gcstrConnect() As String
        Get
            gcstrConnect = ";pwd=<password>"
        End Get
    End Property

    Public ReadOnly Property gdatMaturityDate() As Date
        Get
            gdatMaturityDate = modIllus.gdatMaturityDate 'modIllus
        End Get
    End Property

    Public ReadOnly Property gdblAmountSolved() As Double
        Get
            gdblAmountSolved = modIllus.gdblAmountSolved 'modIllus
        End Get
    End Property

    ''' <summary>
    ''' This comes from a different modIllus field than genuReportType, so the two values can
    ''' differ.
    ''' </summary>
    Public ReadOnly Property genuReportTypeCP() As CIllus.eReportType
        Get

            genuReportTypeCP = modIllus.genuReportTypeCP
        End Get
    End Property
    Public ReadOnly Property genuReportType() As CIllus.eReportType
        Get
            genuReportType = modIllus.genuReportType 'modIllus
        End Get
    End Property

    Public ReadOnly Property gerrHandler() As CErrHandler
        Get
            gerrHandler = modIllus.gerrHandler 'modIllus
        End Get
    End Property

    ''' <summary>
    ''' The setter writes straight into the shared module field, so a change is visible to every
    ''' CIllus instance.
    ''' </summary>
    Public Property gintReportNumber() As Short
        Get

            gintReportNumber = modIllus.gintReportNumber
        End Get
        Set(ByVal Value As Short)

            modIllus.gintReportNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' This is write-only. The count can be set through this class but not read back.
    ''' </summary>
    Public WriteOnly Property gintRptCnt() As Short
        Set(ByVal Value As Short)

            modIllus.gintRptCnt = Value
        End Set
    End Property

    Public ReadOnly Property glngCaseID() As Integer
        Get
            glngCaseID = modIllus.glngCaseID 'modIllus
        End Get
    End Property

    Public ReadOnly Property gstrADBText() As String
        Get
            gstrADBText = modIllus.gstrADBText
        End Get
    End Property

    Public Sub LoadFile(ByVal pstrDoc As String, ByVal pstrPath As String, ByRef plngHwnd As Integer)
        modIllus.LoadFile(pstrDoc, pstrPath, plngHwnd)
    End Sub

    ''' <summary>
    ''' ReDim Preserve sets the upper bound to pintHigh, so pintHigh = 3 gives indices 0 to 3.
    ''' Existing entries are kept, and entries above the new bound are dropped when the array
    ''' shrinks.
    ''' </summary>
    Public Sub RedimFrmReports(ByVal pintHigh As Int16, ByVal pintLow As Int16)

        ReDim Preserve modIllus.frmNewReports(pintHigh)
    End Sub

    Public ReadOnly Property sngNonGtdSORate() As Single
        Get
            sngNonGtdSORate = modIllus.gsngNonGtdSORate 'modIllus
        End Get
    End Property

    Public ReadOnly Property strInsuredName() As String
        Get
            strInsuredName = modIllus.gstrInsuredName 'modIllus
        End Get
    End Property

    Public Shared ReadOnly Property TermPlansPassword() As String
        Get
            Return "<password>"
        End Get
    End Property

End Class
