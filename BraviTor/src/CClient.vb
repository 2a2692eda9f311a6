' Exposes selected settings and routines from the client and illustration modules to COM callers,
' and adds product lookup and product ID numbering. Most members read shared module globals when
' they are called, so their values reflect whatever state those modules hold at that moment.
' TrafficCop runs the module routine for a case and then reports the shared success flag, so that
' routine must set the flag.
Imports BraviTor.CIllus
Imports BraviTor.modClient
Imports BraviTor.modIllus

<Runtime.InteropServices.ProgId("CClient_NET.CClient")> _
Public Class CClient
    ''' <summary>
    ''' Values 17 to 19 follow 16 and do not sit beside the related flexible premium value 12, so
    ''' the numbers are not grouped by product family.
    ''' </summary>
    Public Enum ProductLookup As Integer
        'For methods below that require product name, use the ProductLookup Enums from Table Lookup
        PrLWholeLife = 1
        PrL20Pay = 2
        PrLPU60 = 3
        PrLFinalExpense = 4
        PrLTermTo70_10 = 5
        PrLTermTo70_15 = 6
        PrLTermTo70_20 = 7
        PrLTermTo70_30 = 8
        PrLFreshStart = 9
        PrLGradedBenefit = 10
        PrLSinglePremAnnuity = 11
        PrLFlexPremAnnuity = 12
        PrLNewHorizon80 = 13
        PrLSPWL = 14
        PrLTermTo25 = 15
        PrLSPIA = 16

        'the database name has changed for FPA and FPA version 2, but
        'the client still uses the old names of PrLFlexPremAnnuity and PrLFlexPremAnnuity2, so we need new ones
        PrLFlexPremAnnuity2 = 17
        PrLFlexPremAnnuity_1Pct = 18
        PrLFlexPremAnnuity2_1Pct = 19
    End Enum

    ''' <summary>
    ''' Most products have separate male and female codes, but the two annuities, term-to-25, the
    ''' flexible premium variants and SPIA each have one code.
    ''' </summary>
    Public Enum eProdID As Integer
        ProdIDMWL = 1
        ProdIDFWL = 2
        ProdIDM20L = 3
        ProdIDF20L = 4
        ProdIDML65 = 5
        ProdIDFL65 = 6
        ProdIDMFinalExp = 7
        ProdIDFFinalExp = 8
        ProdIDMTermTo70_10 = 9
        ProdIDFTermTo70_10 = 10
        ProdIDMTermTo70_15 = 11
        ProdIDFTermTo70_15 = 12
        ProdIDMTermTo70_20 = 13
        ProdIDFTermTo70_20 = 14
        ProdIDMTermTo70_30 = 15
        ProdIDFTermTo70_30 = 16
        ProdIDMFreshStart = 17
        ProdIDFFreshStart = 18
        ProdIDMGradedBenefit = 19
        ProdIDFGradedBenefit = 20
        ProdIDSinglePremAnnuity = 21
        ProdIDFlexPremAnnuity = 22
        ProdIDMNewHorizons80 = 23
        ProdIDFNewHorizons80 = 24
        ProdIDMSinglePremWL = 25
        ProdIDFSinglePremWL = 26
        ProdIDTermTo25 = 27
        ProdIDFlexPremAnnuity2 = 28
        ProdIDFlexPremAnnuity_1Pct = 29
        ProdIDFlexPremAnnuity2_1Pct = 30
        ProdIDSPIA = 31
    End Enum

    ''' <summary>
    ''' Starts from the shared annuity renewal spread and lowers it by 0.0025 only for Canada; for
    ''' example, a spread of 0.01 becomes 0.0075.
    ''' </summary>
    Public ReadOnly Property RenewalSpread() As Single
        Get
            RenewalSpread = gcsngAnnuityRenewalSpread
            If genuState = eStates.StateCanada Then ' modIllus
                RenewalSpread = RenewalSpread - 0.0025
            End If
        End Get
    End Property

    Public ReadOnly Property blnTermTo25() As Boolean
        Get
            ' Reads the client module's term rider flag, which differs from the term-to-25 flag
            ' that CIllus exposes.
            blnTermTo25 = gblnTermRider ' modClient
        End Get
    End Property

    Public ReadOnly Property gcstrClient() As String
        Get
            ' The client code is fixed at "01" for every case.
            gcstrClient = "01"
        End Get
    End Property

    Public ReadOnly Property gcstrReportName() As String
        Get
            gcstrReportName = modClient.gcstrReportName

        End Get
    End Property

    Public Function TrafficCop(ByVal plngCaseID As Integer) As Boolean
        ' Empty strings are passed for the other two arguments, and the result comes from the
        ' shared success flag afterwards, not from a return value.
        modClient.TrafficCop(plngCaseID, "", "") 'modClient
        TrafficCop = gblnSuccessRun 'modIllus
    End Function
    Public Function BuildRiderText(ByVal pblnADB As Boolean, ByVal pblnWaiver As Boolean, ByVal pblnPayor As Boolean, ByVal pblnGIPO As Boolean, ByVal pblnTerm25 As Object) As String
        ' The flags pass straight through; pblnTerm25 is typed Object, so the called routine
        ' decides how to read it.
        BuildRiderText = modIllus.BuildRiderText(pblnADB, pblnWaiver, pblnPayor, pblnGIPO, pblnTerm25)

    End Function
    
End Class
