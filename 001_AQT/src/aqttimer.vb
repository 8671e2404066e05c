' Measures wall-clock time, both since creation or the last reset and summed per numbered event.
' Each event is timed by calling BeforeEvent and then AfterEvent with the same number. Repeated
' pairs add to that event's total, which EventTime returns.
Option Strict On
Option Explicit On

' ---------------------------------------------------------------------------------
' create a new instance whenever you want to check how long something takes
' ---------------------------------------------------------------------------------
Public Class aqttimer
    ''' <summary>
    ''' The clock reading taken at construction or at ResetTimer, and the base for every
    ''' elapsed-time figure.
    ''' </summary>
    Private start_time As System.TimeSpan
    Private event_time() As Double
    Private event_start() As System.TimeSpan
    Private NumEvents As Short

    ''' <summary>
    ''' The event arrays use indexes 1 to NumberOfEvents, and a count below 1 is raised to 1.
    ''' </summary>
    Public Sub New(Optional ByVal NumberOfEvents As Short = 1)
        start_time = TimeSpan.FromTicks(Now.Ticks)
        If NumberOfEvents < 1 Then NumberOfEvents = 1
        ReDim event_time(NumberOfEvents)
        ReDim event_start(NumberOfEvents)
        Dim i As Short
        For i = 1 To NumberOfEvents
            event_time(i) = 0
        Next
        NumEvents = NumberOfEvents
    End Sub
    Public Sub ResetTimer()
        start_time = TimeSpan.FromTicks(Now.Ticks)
    End Sub
    Public Function GetElapsed() As String
        ' The seconds are shown with two decimals, so 3.5 seconds gives "elapsed=3.50".
        Return "elapsed=" & Me.GetElapsedSecs.ToString("####0.00")
    End Function
    Public Function GetElapsedSecs() As Double
        Return TimeSpan.FromTicks(Now.Ticks).Subtract(start_time).TotalSeconds
    End Function
    Public Sub BeforeEvent(Optional ByVal EventNumber As Short = 1)
        ' Event numbers above the count set at construction are silently ignored here, in
        ' AfterEvent and in EventTime.
        If EventNumber > NumEvents Then Exit Sub
        event_start(EventNumber) = TimeSpan.FromTicks(Now.Ticks)
    End Sub
    Public Sub AfterEvent(Optional ByVal EventNumber As Short = 1)
        If EventNumber > NumEvents Then Exit Sub
        ' The time since the matching BeforeEvent is added to the event's total, not written over
        ' it.
        event_time(EventNumber) += TimeSpan.FromTicks(Now.Ticks).Subtract(event_start(EventNumber)).TotalSeconds
    End Sub
    Public Function EventTime(Optional ByVal EventNumber As Short = 1) As Double
        If EventNumber > NumEvents Then Return 0
        Return event_time(EventNumber)
    End Function
End Class
