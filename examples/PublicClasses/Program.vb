''' <summary>
''' Uses the public classes of BraviTor as another program would: runs the illustration for a
''' case, builds the rider text, reads the renewal spread, takes one reserve recursion step, and
''' times the whole run. Run it from the data working folder (run/) under MONO_IOMAP=all; the
''' case ID may be given as the first argument.
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        Dim timer As New BraviTor.CMMTimer
        timer.StartTimer()

        Dim caseID As Integer = If(args.Length > 0, CInt(args(0)), 1)
        Dim client As New BraviTor.CClient
        Console.WriteLine("TrafficCop(" & caseID & "): " & client.TrafficCop(caseID))
        Console.WriteLine("BuildRiderText(ADB, Waiver): " & client.BuildRiderText(True, True, False, False, False))
        Console.WriteLine("RenewalSpread: " & client.RenewalSpread)

        ' One backward reserve step: 5% interest, q = 0.01, net premium 20 a year, benefit 1000,
        ' from a reserve of 100 at the end of the year.
        Dim recursion As New BraviTor.SaltRecursive With {
            .dblIntRate = 0.05, .dblMortalityRate = 0.01, .dblNP = 20, .dblBenefit = 1000,
            .intPremMode = 1, .dblEndow = 0}
        Console.WriteLine("CalcReserve(100): " & recursion.CalcReserve(100, False))

        timer.StopTimer()
        Console.WriteLine("Elapsed seconds: " & timer.ElapsedTime)
    End Sub

End Module
