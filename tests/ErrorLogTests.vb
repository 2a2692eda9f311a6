''' <summary>
''' Tests that DrareTra.ErrorLog writes an entry when it is constructed and again on each LogError
''' call. Both entries are appended to ErrorLog.txt in order, each with its location and message.
''' </summary>
Public Class ErrorLogTests

    <Fact>
    Public Sub EachErrorIsAppendedWithItsLocation()
        Using data As New TestData()
            Dim log As New DrareTra.ErrorLog(Thrown(New InvalidOperationException("first failure")), "CaseScreen.Save")
            log.LogError(Thrown(New ArgumentException("second failure")), "CaseScreen.Process")

            Dim text As String = File.ReadAllText(Path.Combine(data.Folder, "C:/SALT/Illustration/Data/ErrorLog.txt"))
            Assert.Contains("Happened in: CaseScreen.Save", text)
            Assert.Contains("Message: first failure", text)
            Assert.Contains("Happened in: CaseScreen.Process", text)
            Assert.True(text.IndexOf("first failure") < text.IndexOf("second failure"))
        End Using
    End Sub

    ''' <summary>
    ''' Throws and catches the exception, so it reaches ErrorLog as a thrown one with a stack trace.
    ''' </summary>
    Private Shared Function Thrown(ex As Exception) As Exception
        Try
            Throw ex
        Catch caught As Exception
            Return caught
        End Try
    End Function

End Class
