''' <summary>
''' Lets a caller pull values from subscribed handlers by raising an event with a ByRef argument
''' that a handler can fill in, and then returning what was filled.
''' </summary>
<Runtime.InteropServices.ProgId("CEvents_NET.CEvents")> Public Class CEvents

    Public Event NewReport(ByRef pfrmNewReport As Object)

    Public Event UpdateEdits(ByRef pblnSucceeded As Boolean)

    Friend Function CallUpdateEdits() As Boolean
        ' Stays False if no handler sets it.
        Dim pblnSucceeded As Boolean

        RaiseEvent UpdateEdits(pblnSucceeded)

        CallUpdateEdits = pblnSucceeded


    End Function

    Public ReadOnly Property NewReports() As Object
        Get
            Dim frmNewReport As Object = Nothing

            RaiseEvent NewReport(frmNewReport)

            NewReports = frmNewReport

        End Get
    End Property


End Class
