' Wraps a one-shot System.Timers.Timer that invokes the given action on a pool thread once the
' interval in milliseconds passes after Start; Clear cancels it.
Imports System.Timers
Public Class TimeoutTimer
    Private WithEvents TTimer As Timer
    Dim on_Timeout As Action
    Public Sub New(timeout As Integer, ByRef timeoutcb As Action)
        TTimer = New Timer(timeout)
        on_Timeout = timeoutcb
        TTimer.AutoReset = False
    End Sub

    Public Sub Start()
        ' Stopping first restarts the full interval.
        TTimer.Stop()
        TTimer.Start()
    End Sub

    Public Sub Clear()
        TTimer.Stop()
    End Sub

    Private Sub TTimer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles TTimer.Elapsed
        on_Timeout.Invoke()
        TTimer.Stop()
    End Sub
End Class
