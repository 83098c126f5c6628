''' <summary>
''' Measures wall-clock time and the change in managed heap size between a Start call and the
''' following StopProfiling call, then writes both as an entry in the Windows Application event log.
''' Start must come first, because it sets the memory baseline and restarts the shared stopwatch.
''' </summary>
Public Class Profiler
    Private ReadOnly stopwatch As Stopwatch
    Private startMemory As Long

    Public Sub New()
        stopwatch = New Stopwatch()
    End Sub

    Public Sub Start()
        ' Passing True forces a collection before sampling. The end sample passes False, so the
        ' difference can include uncollected garbage or be negative.
        startMemory = GC.GetTotalMemory(True)
        ' The stopwatch is reset on each run, so elapsed time covers only the current action.
        stopwatch.Restart()
    End Sub

    Public Sub StopProfiling(actionName As String)
        stopwatch.Stop()
        Dim endMemory As Long = GC.GetTotalMemory(False)
        ' CLng rounds to even, so 1500 ms gives 2 sec, 2500 ms gives 2 sec, and anything under 500
        ' ms gives 0.
        Dim elapsedTime As Long = CLng(stopwatch.ElapsedMilliseconds / 1000)
        Dim memoryUsed As Long = endMemory - startMemory
        LogToEventViewer(actionName, elapsedTime, memoryUsed)
    End Sub

    Private Sub LogToEventViewer(actionName As String, elapsedTime As Long, memoryUsed As Long)
        Dim logName As String = "Application"
        Dim sourceName As String = "eCAAT"
        Try
            If Not EventLog.SourceExists(sourceName) Then
                EventLog.CreateEventSource(sourceName, logName)
            End If
            Using appEventLog As New EventLog(logName)
                appEventLog.Source = sourceName
                ' Bytes are shown in KB with two decimals, so 3072 becomes 3.00 KB.
                Dim logMessage As String = $"Action: {actionName}" & vbCrLf &
                                           $"Time: {elapsedTime} sec" & vbCrLf &
                                           $"Memory Used: {memoryUsed / 1024:N2} KB"
                appEventLog.WriteEntry(logMessage, EventLogEntryType.Information)
            End Using
        Catch ex As Exception
            Console.WriteLine($"Error writing to Event Viewer: {ex.Message}")
        End Try
    End Sub
End Class
