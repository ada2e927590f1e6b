''' <summary>
''' Times a piece of work: Create starts the clock, Kill stops it, and Elapsed is the time between
''' them in milliseconds.
''' </summary>
Public Class Timer
    Private watch As New System.Diagnostics.Stopwatch

    Public Sub Create()
        watch.Restart()
    End Sub

    Public Sub Kill()
        watch.Stop()
    End Sub

    Public ReadOnly Property Elapsed() As Double
        Get
            Return watch.Elapsed.TotalMilliseconds
        End Get
    End Property
End Class
