''' <summary>
''' Times a render in seconds, from the last Start to Done, or to now while it runs. A watch never
''' started counts from its creation.
''' </summary>
Public Class Stopwatch

    Private ReadOnly _watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

    Public Sub Start(ByVal label As String)
        _watch.Reset()
        _watch.Start()
    End Sub

    Public Sub Done()
        _watch.Stop()
    End Sub

    Public ReadOnly Property ElapsedTime() As Double
        Get
            Return _watch.Elapsed.TotalSeconds
        End Get
    End Property

End Class
