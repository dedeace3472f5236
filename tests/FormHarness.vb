Imports System.Threading

' Every test that connects shares one serial port name, so no two may run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows Form1 as the program does and waits on it while pumping its messages.
''' </summary>
Public Module FormHarness

    Public Function ShowForm() As Form1
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Shows the form and waits until BW1 has found the transmitter and read its settings.
    ''' </summary>
    Public Function ShowConnectedForm() As Form1
        Dim form = ShowForm()
        WaitUntil(Function() form.flag_Start AndAlso form.BtnOn.Text = "On", 20, "Port Status is On")
        Return form
    End Function

    Public Sub WaitUntil(condition As Func(Of Boolean), seconds As Integer, what As String)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > deadline Then Assert.Fail("Timed out waiting until " & what)
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' BW1 loops for as long as the program runs. With sp gone its loop throws and ends, and the
    ''' form can then close without the worker reaching into it.
    ''' </summary>
    Public Sub CloseForm(form As Form1)
        Dim port = form.sp
        form.sp = Nothing
        port.Close()
        WaitUntil(Function() Not form.BW1.IsBusy, 20, "BW1 has stopped")
        form.Close()
        form.Dispose()
    End Sub

End Module
