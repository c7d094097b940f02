Imports System.Threading

Partial Public Module Globals

    ''' <summary>The signals a screen gives the device server wait it started (see DeviceEvent).</summary>
    Public Enum enEvents
        evCancel = 0
    End Enum

    ''' <summary>
    ''' Signals between a screen and a device server request that waits for its answer: a screen sets
    ''' evCancel when the user cancels the wait (the loyalty look-up's Cancel button); the waiting side
    ''' tests or waits for it and clears it before the next request.
    ''' </summary>
    Public NotInheritable Class DeviceEvent
        Private Shared ReadOnly mEvents As New Dictionary(Of enEvents, ManualResetEvent)

        Private Sub New()
        End Sub

        Private Shared Function Handle(ByVal eEvent As enEvents) As ManualResetEvent
            SyncLock mEvents
                If Not mEvents.ContainsKey(eEvent) Then mEvents(eEvent) = New ManualResetEvent(False)
                Return mEvents(eEvent)
            End SyncLock
        End Function

        Public Shared Sub SetEvent(ByVal eEvent As enEvents)
            Handle(eEvent).Set()
        End Sub

        Public Shared Sub ResetEvent(ByVal eEvent As enEvents)
            Handle(eEvent).Reset()
        End Sub

        ''' <summary>Whether the signal is set, waiting up to iWaitMs for it (0: only tests it).</summary>
        Public Shared Function WaitEvent(ByVal eEvent As enEvents, ByVal iWaitMs As Integer) As Boolean
            Return Handle(eEvent).WaitOne(Math.Max(0, iWaitMs))
        End Function
    End Class

End Module
