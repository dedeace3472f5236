Imports System.Collections.Concurrent
Imports System.IO

''' <summary>
''' Runs stubs/transmitter.py on the port that the tests share and collects the writes it prints.
''' </summary>
Public Class TransmitterStandIn
    Implements IDisposable

    Private ReadOnly process As Process
    Private ReadOnly lines As New BlockingCollection(Of String)

    Public Sub New(settings As String)
        Dim root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Dim start As New ProcessStartInfo("python3", Path.Combine(root, "stubs", "transmitter.py") & " " & settings)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        process = Process.Start(start)
        AddHandler process.OutputDataReceived, Sub(sender, e) If e.Data IsNot Nothing Then lines.Add(e.Data)
        process.BeginOutputReadLine()
        Dim ready As String = Nothing
        Assert.True(lines.TryTake(ready, 5000) AndAlso ready.StartsWith("ready"), "the stand-in did not start")
    End Sub

    ''' <summary>
    ''' The writes received so far, each as "CMD DATA...".
    ''' </summary>
    Public Function Writes() As List(Of String)
        Return lines.Select(Function(line) line.Substring("write ".Length)).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", process.Id.ToString()).WaitForExit()
        process.WaitForExit()
    End Sub

End Class
