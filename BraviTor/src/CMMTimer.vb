' Measures elapsed time with the Windows multimedia millisecond clock and accumulates it across
' stop and resume cycles. The total is divided by a scale factor that defaults to 1000, so results
' read in seconds. StartTimer clears the total, StopTimer adds the running span to it, and
' ResumeTimer restarts counting without clearing it.
Imports System.Runtime.InteropServices
<Runtime.InteropServices.ProgId("CMMTimer_NET.CMMTimer")> Public Class CMMTimer

    Private m_lngScaleFactor As Integer
    Private mlngElapsedTime As Integer
    Private mlngStarted As Integer
    Private mfStopped As Boolean

    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer

    Private Sub Class_Initialize_Renamed()
        m_lngScaleFactor = 1000
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()

    End Sub

    Public ReadOnly Property ElapsedTime() As Double
        Get
            ' Adds any span that is still running; for example, 1500 stored plus 500 running with
            ' a factor of 1000 gives 2.0.
            ElapsedTime = CDbl(mlngElapsedTime + GetCurrentElapsedTime) / m_lngScaleFactor
        End Get
    End Property

    Public Property ScaleFactor() As Integer
        Get
            ScaleFactor = m_lngScaleFactor
        End Get
        Set(ByVal Value As Integer)
            ' Zero or negative values are ignored, so the divisor always stays positive.
            If Value > 0 Then
                m_lngScaleFactor = Value
            End If
        End Set
    End Property

    Public Sub ResumeTimer()
        mlngStarted = timeGetTime
        mfStopped = False
    End Sub

    Public Sub StartTimer()
        mlngStarted = timeGetTime
        mfStopped = False
        mlngElapsedTime = 0
    End Sub

    Public Sub StopTimer()
        mlngElapsedTime = mlngElapsedTime + GetCurrentElapsedTime
        mlngStarted = 0
        mfStopped = True
    End Sub

    Private Function GetCurrentElapsedTime() As Integer
        ' Returns 0 when the timer is stopped or was never started, and a start reading of exactly
        ' 0 is also treated as not running.
        If (mlngStarted <> 0) And (Not (mfStopped)) Then GetCurrentElapsedTime = timeGetTime - mlngStarted
    End Function
End Class
