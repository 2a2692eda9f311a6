''' <summary>
''' Holds the inputs for one policy year and computes one recursion step per call. Callers chain
''' steps by passing the previous result as pdblOther. The class is exposed to COM under this
''' ProgID.
''' </summary>
<System.Runtime.InteropServices.ProgId("SaltRecursive_NET.SaltRecursive")> Public Class SaltRecursive

    Private mdblNP As Double 'Net Premium
    Private mdblEndow As Double
    Private mblnImmediateBenefit As Boolean
    ''' <summary>
    ''' This is the premium frequency. At 1 the ILC premium adjustment is exactly 1. It stays 0
    ''' until it is set.
    ''' </summary>
    Private mintPremMode As Short
    ''' <summary>
    ''' This is a decimal rate, since DBAdjust takes Log(1 + rate), so 0.05 means five percent.
    ''' </summary>
    Private mdblIntRate As Double
    ''' <summary>
    ''' Read by backward steps, Calc_Cx and PremAdjust.
    ''' </summary>
    Private mdblMortalityRate As Double
    ''' <summary>
    ''' Read by forward steps, Calc_lx, Calc_Dx and Calc_Dx_Curtate. Set both rates, because each
    ''' step reads only one of them.
    ''' </summary>
    Private mdblMortalityRateX_1 As Double
    Private mdblBenefit As Double
    Private mintType As Short

    Property dblBenefit() As Double
        Get
            dblBenefit = mdblBenefit
        End Get
        Set(ByVal Value As Double)
            mdblBenefit = Value
        End Set
    End Property

    Property dblMortalityRate() As Double
        Get
            dblMortalityRate = mdblMortalityRate
        End Get
        Set(ByVal Value As Double)
            mdblMortalityRate = Value
        End Set
    End Property

    Property dblMortalityRateX_1() As Double
        Get
            dblMortalityRateX_1 = mdblMortalityRateX_1
        End Get
        Set(ByVal Value As Double)
            mdblMortalityRateX_1 = Value
        End Set
    End Property

    Property dblIntRate() As Double
        Get
            dblIntRate = mdblIntRate
        End Get
        Set(ByVal Value As Double)
            mdblIntRate = Value
        End Set
    End Property

    Property intPremMode() As Short
        Get
            intPremMode = mintPremMode
        End Get
        Set(ByVal Value As Short)
            mintPremMode = Value
        End Set
    End Property

    Property intType() As Short
        Get
            intType = mintType
        End Get
        Set(ByVal Value As Short)
            mintType = Value
        End Set
    End Property

    Property blnImmediateBenefit() As Boolean
        Get
            blnImmediateBenefit = mblnImmediateBenefit
        End Get
        Set(ByVal Value As Boolean)
            mblnImmediateBenefit = Value
        End Set
    End Property

    Property dblEndow() As Double
        Get
            dblEndow = mdblEndow
        End Get
        Set(ByVal Value As Double)
            mdblEndow = Value
        End Set
    End Property

    Property dblNP() As Double
        Get
            dblNP = mdblNP
        End Get
        Set(ByVal Value As Double)
            mdblNP = Value
        End Set
    End Property


    '***********************************************************************
    '   METHODS 3: Calculate Reserve
    '   Other is either the NSP or the runtotal of the previous calculation
    '***********************************************************************
    Function CalcReserve(ByVal pdblOther As Double, ByVal pblnForward As Boolean) As Double

        ' The forward branch divides by px * v, so a rate of 1 (px = 0) gives an infinite or NaN
        ' result.
        Dim v As Double
        Dim px As Double

        v = modIllus.v(mdblIntRate, 0) 'ActuarialFunctions Function v(@Rate, 0)
        If pblnForward Then
            'Forward Reserve:
            'Calculate Reserves Backwards From The Final Endowment:
            px = 1 - mdblMortalityRateX_1
            CalcReserve = mdblEndow + (pdblOther - DBAdjust() * mdblBenefit * mdblMortalityRateX_1 * v + PremAdjust(True) * mdblNP) / (px * v)
        Else
            'Backward Reserve:
            'Calculate Reserves Forward From The Start Of Policy:
            px = 1 - mdblMortalityRate
            ' The premium is subtracted here but added in the forward branch, and the benefit term
            ' flips sign the same way.
            CalcReserve = (pdblOther + mdblEndow) * px * v + DBAdjust() * mdblBenefit * mdblMortalityRate * v - PremAdjust(True) * mdblNP
        End If

    End Function

    '***********************************************
    '   METHODS 3b: Reserve Minus One
    '   Other is either the NSP or the runtotal of the previous calculation
    '***********************************************
    Function CalcLifeAnnuity(ByVal pdblOther As Double, ByVal pblnForward As Boolean) As Double

        Dim v As Double
        Dim px As Double

        v = modIllus.v(mdblIntRate, 0)
        ' When both mortality rates are equal, the branches invert each other: a forward step
        ' followed by a backward step returns pdblOther.
        If pblnForward Then
            'Forward Reserve:
            'Calculate Reserves Backwards From The Final Endowment:
            px = 1 - mdblMortalityRateX_1
            CalcLifeAnnuity = (pdblOther - PremAdjust(True) * mdblNP) / (px * v)
        Else
            'Backward Reserve:
            'Calculate Reserves Forward From The Start Of Policy:
            px = 1 - mdblMortalityRate
            CalcLifeAnnuity = pdblOther * px * v + PremAdjust(True) * mdblNP
        End If
    End Function
    '***********************************************************************
    '   METHODS 3c: Calculate NSP using Insurance Method
    '   Other is either the NSP or the runtotal of the previous calculation
    '***********************************************************************
    Function CalcNSP(ByVal pdblOther As Double, ByVal pblnForward As Boolean) As Double

        Dim v As Double
        Dim px As Double

        v = modIllus.v(mdblIntRate, 0) 'ActuarialFunctions Function v(@Rate, 0)
        ' This is CalcReserve without the premium term, so it matches CalcReserve when dblNP is
        ' zero.
        If pblnForward Then
            'Forward Reserve:
            'Calculate Reserves Backwards From The Final Endowment:
            px = 1 - mdblMortalityRateX_1
            CalcNSP = mdblEndow + (pdblOther - DBAdjust() * mdblBenefit * dblMortalityRateX_1 * v) / (px * v)
        Else
            'Backward Reserve:
            'Calculate Reserves Forward From The Start Of Policy:
            px = 1 - mdblMortalityRate
            CalcNSP = (pdblOther + mdblEndow) * px * v + DBAdjust() * mdblBenefit * mdblMortalityRate * v
        End If

    End Function

    '***********************************************************************
    '   METHODS 4: Calculate Internal Annuity
    '   pdblOther is either the Annuity or the runtotal of the previous calculation
    '***********************************************************************
    Function CalcIntAnnuity(ByVal pdblOther As Double, ByVal pblnForward As Boolean) As Double

        Dim v As Double

        v = modIllus.v(mdblIntRate, 0)
        ' No mortality is used here, and the branches are exact inverses for the same rate and
        ' mode. It uses the non-ILC premium ratio.
        If pblnForward Then
            'Forward Reserve:
            'Calculate Reserves Backwards From The Final Endowment:
            CalcIntAnnuity = pdblOther * v + PremAdjust(False) * mdblNP
        Else
            'Backward Reserve:
            'Calculate Reserves Forward From The Start Of Policy:
            CalcIntAnnuity = (pdblOther - PremAdjust(False) * mdblNP) / v
        End If

    End Function

    '***********************************************************************
    '   METHODS 5: Calculate Life Table Statistics
    '   pdblOther is either the lx or the runtotal of the previous calculation
    '***********************************************************************
    Function Calc_lx(ByVal pdblOther As Double) As Double

        Dim px As Double

        ' Example: an lx of 100000 with a rate of 0.002 gives 99800.
        px = 1 - dblMortalityRateX_1
        Calc_lx = pdblOther * px

    End Function

    '***********************************************************************
    '   METHODS 6: Calculate Dx
    '   pdblOtherCurtate is either the Dx or the runtotal of the previous calculation
    '***********************************************************************
    Function Calc_Dx(ByVal pdblOtherCurtate As Double) As Double

        Dim v As Double
        Dim px As Double

        v = modIllus.v(mdblIntRate, 0)
        px = 1 - dblMortalityRateX_1
        ' This equals Calc_Dx_Curtate times PremAdjust(True), and with intPremMode 1 the two
        ' agree. The adjustment reads dblMortalityRate while px reads dblMortalityRateX_1.
        Calc_Dx = PremAdjust(True) * pdblOtherCurtate * px * v

    End Function

    '***********************************************************************
    '   METHODS 7: Calculate Cx
    '   pdblDx_Curtate is the more recently calculated Dx
    '***********************************************************************
    Function Calc_Cx(ByVal pdblDx_Curtate As Double) As Double

        Dim v As Double

        v = modIllus.v(mdblIntRate, 0)
        ' Example for a non-immediate benefit: Dx 1000, rate 0.01 and v 0.95 give 9.5. An
        ' immediate benefit scales this by DBAdjust.
        Calc_Cx = DBAdjust() * pdblDx_Curtate * mdblMortalityRate * v

    End Function


    '***********************************************************************
    '   METHODS 8: Calculate Nx
    '   pdblOther is either the Nx from previous age, or the runtotal of the previous calculation
    '   pdblDx is the more recently calculated Dx of the same age
    '   Return value is the new Nx
    '***********************************************************************
    Function Calc_Nx(ByVal pdblOther As Double, ByVal pdblDx As Double) As Double

        ' Call this after Calc_Dx for the same age. Mx, Rx and Sx chain the same way from Cx, Mx
        ' and Nx.
        Calc_Nx = pdblOther + pdblDx

    End Function

    '***********************************************************************
    '   METHODS 9: Calculate Mx
    '   pdblOther is either the Mx from previous age, or the runtotal of the previous calculation
    '   pdblCx is the more recently calculated Cx of the same age
    '***********************************************************************
    Function Calc_Mx(ByVal pdblOther As Double, ByVal pdblCx As Double) As Double

        Calc_Mx = pdblOther + pdblCx

    End Function

    '***********************************************************************
    '   METHODS 10: Calculate Rx
    '   pdblOther is either the Rx from previous age, or the runtotal of the previous calculation
    '   pdblMx is the more recently calculated Mx of the same age
    '***********************************************************************
    Function Calc_Rx(ByVal pdblOther As Double, ByVal pdblMx As Double) As Double

        Calc_Rx = pdblOther + pdblMx

    End Function

    '***********************************************************************
    '   METHODS 11: Calculate Sx
    '   pdblOther is either the Sx from previous age, or the runtotal of the previous calculation
    '   pdblNx is the more recently calculated Nx of the same age
    '***********************************************************************
    Function Calc_Sx(ByVal pdblOther As Double, ByVal pblnForward As Boolean, ByRef pdblNx As Double) As Double

        ' The result does not depend on pblnForward.
        If pblnForward Then

            Calc_Sx = pdblOther + pdblNx 'Accumulate Nx To Get The Policy Term
        Else
            Calc_Sx = pdblOther + pdblNx 'Accumulate Nx To Get The Policy Annuity
        End If

    End Function

    '***********************************************************************
    '   METHODS 12: Calculate Dx
    '   pdblOther is either the Dx from previous age, or the runtotal of the previous calculation
    '***********************************************************************
    Function Calc_Dx_Curtate(ByVal pdblOther As Double) As Double

        Dim v As Double
        Dim px As Double

        v = modIllus.v(mdblIntRate, 0)
        px = 1 - dblMortalityRateX_1
        Calc_Dx_Curtate = pdblOther * px * v

    End Function

    Function DBAdjust() As Double
        'If this benefit is immediate
        'then the DbAdjust value is I / D
        'otherwise it is one
        If mblnImmediateBenefit Then
            ' Example: a rate of 0.05 gives 0.05 / 0.04879 = 1.0248. A zero rate divides zero by
            ' zero and yields NaN.
            DBAdjust = mdblIntRate / System.Math.Log(1 + mdblIntRate)
        Else
            DBAdjust = 1
        End If
    End Function

    ''' <summary>
    ''' pblnILC is never assigned, so passing a literal True or False is fine.
    ''' </summary>
    Function PremAdjust(ByRef pblnILC As Boolean) As Double

        Dim v As Double
        Dim p As Double

        v = modIllus.v(mdblIntRate, 0)
        p = 1 - mdblMortalityRate
        'If this premium is ILC
        'then the PremAdjust value is alpha-dot less beta times (one less p-x times v)
        'if the premium is not ILC
        'then the PremAdjust value is IDm / Idm, or i / (m*d(m)), or m i / d of immediate m-thly annuity-certain
        'but not forgetting that if m is one, then PremAdjust is always one
        If Not pblnILC Then
            ' With a mode of 1 this ratio is 1 whenever DUpperM is nonzero.
            PremAdjust = modIllus.DUpperM(mdblIntRate, 1) / modIllus.DUpperM(mdblIntRate, mintPremMode)
        ElseIf mintPremMode <> 1 Then
            ' This reads dblMortalityRate even when it is called from a forward step.
            PremAdjust = modIllus.Alpha(mdblIntRate, mintPremMode) - modIllus.Beta(mdblIntRate, mintPremMode) * (1 - p * v)
        Else
            PremAdjust = 1
        End If

    End Function
End Class
