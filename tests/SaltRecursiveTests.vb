''' <summary>
''' Checks single steps of BraviTor.SaltRecursive against the same formulas written out in the test,
''' to nine decimal places.
''' </summary>
Public Class SaltRecursiveTests

    <Fact>
    Public Sub SemiannualReserveStepUsesTheIlcPremiumAdjustment()
        Dim step1 As New BraviTor.SaltRecursive With {
            .dblIntRate = 0.05, .dblMortalityRate = 0.01, .dblNP = 20, .dblBenefit = 1000,
            .intPremMode = 2, .dblEndow = 0}
        Dim i = 0.05, v = 1 / 1.05, px = 0.99
        Dim iM = 2 * (1.05 ^ 0.5 - 1), dM = 2 * (1 - v ^ 0.5)
        ' iM and dM are the nominal interest and discount rates for two payments a year. alpha and
        ' beta turn them into the premium adjustment the reserve step subtracts.
        Dim alpha = i * (1 - v) / (iM * dM), beta = (i - iM) / (iM * dM)
        Dim expected = 100 * px * v + 1000 * 0.01 * v - (alpha - beta * (1 - px * v)) * 20

        Assert.Equal(expected, step1.CalcReserve(100, False), 9)
    End Sub

    <Fact>
    Public Sub ImmediateBenefitNspScalesTheDeathBenefitByIOverDelta()
        Dim step1 As New BraviTor.SaltRecursive With {
            .dblIntRate = 0.05, .dblMortalityRateX_1 = 0.02, .dblBenefit = 1000,
            .blnImmediateBenefit = True, .dblEndow = 0}
        Dim v = 1 / 1.05
        ' i over the log of 1.05, about 0.05 / 0.04879 = 1.0248, lifts the year-end death cost to
        ' payment at the moment of death.
        Dim expected = (500 - 0.05 / Math.Log(1.05) * 1000 * 0.02 * v) / (0.98 * v)

        Assert.Equal(expected, step1.CalcNSP(500, True), 9)
    End Sub

End Class
