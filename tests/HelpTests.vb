Public Class HelpTests

    <Fact>
    Public Sub TimerCountsRunningTimeButNotTheStoppedInterval()
        Dim timer As New BraviTor.CMMTimer
        timer.StartTimer()
        Threading.Thread.Sleep(200)
        timer.StopTimer()
        Threading.Thread.Sleep(400)
        timer.ResumeTimer()
        Threading.Thread.Sleep(200)
        timer.StopTimer()

        Assert.InRange(timer.ElapsedTime, 0.39, 0.79)
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndTitleAndOkClosesIt()
        Dim f As New BriraVik.About
        f.Show()

        Assert.Equal("Version " & GetType(BriraVik.About).Assembly.GetName().Version.ToString(), f.Version)
        Assert.Equal("BriraVik", f.Title)
        Assert.StartsWith("Warning:", f.Disclaimer)
        f.AcceptButton.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>
    ''' The program folder is the test runner's, which holds no RAHelp.html, so the shell stand-in
    ''' answers "file not found" and LoadFile says so.
    ''' </summary>
    <Fact>
    Public Sub HelpContentsReportsAMissingHelpFile()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            screen.Click("ContentsToolStripMenuItem")

            Assert.Equal(Windows.Forms.Application.StartupPath & "\RAHelp.html was not able to be loaded", boxes.AllText)
        End Using
    End Sub

End Class
