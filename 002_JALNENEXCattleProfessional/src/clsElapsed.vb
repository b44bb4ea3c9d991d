''' <summary>
''' Measures wall-clock time between Start_Timing and Stop_Timing, both read from Now, and reports
''' it as formatted text in seconds or milliseconds.
''' </summary>
Public Class clsElapsed
    Private StartTime As DateTime
    Private StopTime As DateTime

    Public Sub New()

    End Sub

    Public Sub Start_Timing()
        StartTime = Now
    End Sub

    Public Sub Stop_Timing()
        StopTime = Now
    End Sub

    Public Function Get_Elapsed_Seconds() As String

        ' Stopping before starting, never timing, or two equal readings all give the plain "0".
        If StopTime > StartTime Then
            Return StopTime.Subtract(StartTime).TotalSeconds.ToString("0.000000")
        Else
            Return "0"
        End If

    End Function

    Public Function Get_Elapsed_Milliseconds() As String

        If StopTime > StartTime Then
            Return StopTime.Subtract(StartTime).TotalMilliseconds.ToString("0.000")
        Else
            Return "0"
        End If

    End Function
End Class
