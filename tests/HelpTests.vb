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

    ''' <summary>
    ''' No leaves the program as it was. Yes hands the update address to the shell stand-in, which
    ''' starts xdg-open (here the test's own script, which records it), and ends the program.
    ''' </summary>
    <Fact>
    Public Sub CheckForUpdatesHandsOnTheAddressAndEndsOnlyOnYes()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            Dim opened = Path.Combine(screen.Data.Folder, "opened.txt")
            File.WriteAllText(Path.Combine(screen.Data.Folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & opened & "'" & vbLf)
            Process.Start("chmod", "+x '" & Path.Combine(screen.Data.Folder, "xdg-open") & "'").WaitForExit()
            Dim searchPath = Environment.GetEnvironmentVariable("PATH")
            Environment.SetEnvironmentVariable("PATH", screen.Data.Folder & ":" & searchPath)
            Dim exits = 0
            AddHandler screen.Form.FormClosing, Sub(sender, e) If e.CloseReason = CloseReason.ApplicationExitCall Then exits += 1
            Try
                boxes.Answer = DialogResult.No
                screen.Click("CheckForUpdatesToolStripMenuItem")
                Assert.Equal({"If you continue this application will close." & vbCrLf & "Do you want to continue?"}, boxes.Texts)
                Assert.Equal(0, exits)
                Assert.True(screen.Form.Visible)

                boxes.Answer = DialogResult.Yes
                screen.Click("CheckForUpdatesToolStripMenuItem")
                Assert.Equal(2, boxes.Texts.Count)
                Assert.Equal(1, exits)
                Dim waited As Stopwatch = Stopwatch.StartNew()
                Do Until File.Exists(opened) OrElse waited.ElapsedMilliseconds > 5000
                    Threading.Thread.Sleep(50)
                Loop
                ' One line only: No handed nothing on.
                Assert.Equal({"http://updates.example"}, File.ReadAllLines(opened))
            Finally
                Environment.SetEnvironmentVariable("PATH", searchPath)
            End Try
        End Using
    End Sub

End Class
