''' <summary>
''' Tests that CErrHandler reports a handled error to the user and appends it to ErrorLog.txt. In
''' the first test the procedure name pushed before the throw appears in the shown text and in the
''' log's "Happened in" line. In the second, dropping the annuity output table makes the Process
''' button fail, and both the box and the log name InputPresenter.Process.
''' </summary>
Public Class CErrHandlerTests

    <Fact>
    Public Sub HandledErrorIsLoggedAndShown()
        Using data As New TestData(), boxes As New ModalBoxes()
            Dim handler As New BraviTor.CErrHandler()
            handler.Push("InputPresenter.SaveData")
            Try
                Throw New InvalidOperationException("disk full")
            Catch ex As Exception
                handler.HandleError(ex)
            End Try

            Assert.Contains("InputPresenter.SaveData", boxes.AllText)
            Assert.Contains("disk full", boxes.AllText)
            ' The log is read under the test's data folder at the Windows path with '/' for '\',
            ' where the code under test wrote it.
            Dim log = File.ReadAllText(Path.Combine(data.Folder, "C:/SALT/Illustration/Data/ErrorLog.txt"))
            Assert.Contains("Happened in: InputPresenter.SaveData", log)
        End Using
    End Sub

    <Fact>
    Public Sub AnErrorDuringProcessIsNamedAfterProcess()
        Using screen As New InputScreen(), boxes As New ModalBoxes()
            ' The form opens on the annuity case; its output table is missing.
            screen.Db.ExecuteSQL("DROP TABLE tbl08DetailAnnuity", DrareTra.Database.DBType.Output)
            ' With tbl08DetailAnnuity gone, Process fails while the annuity case is open, and the
            ' error handler reports the failure.
            screen.Click("btnProcess")

            Assert.Contains("procedure: " & vbCrLf & "InputPresenter.Process" & vbCrLf, boxes.AllText)
            Dim log = File.ReadAllText(Path.Combine(screen.Data.Folder, "C:/SALT/Illustration/Data/ErrorLog.txt"))
            Assert.Contains("Happened in: InputPresenter.Process", log)
        End Using
    End Sub

End Class
