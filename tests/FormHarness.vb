Imports System.Reflection
Imports System.Threading

' Every test that connects shares one serial port name, so no two may run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows Form1 as the program does, acts on it as a user would and waits on it while pumping its
''' messages.
''' </summary>
Public Module FormHarness

    Public Function ShowForm() As Form1
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Starts the transmitter stand-in with the given settings, shows the form, waits until BW1 has
    ''' found the transmitter and read its settings, runs the job on it and closes it again.
    ''' </summary>
    Public Sub OnConnectedForm(settings As String, job As Action(Of Form1, TransmitterStandIn, MessageCloser))
        Using device As New TransmitterStandIn(settings), messages As New MessageCloser()
            Dim form = ShowForm()
            Try
                WaitUntil(Function() form.flag_Start AndAlso form.BtnOn.Text = "On", 20, "Port Status is On")
                job(form, device, messages)
            Finally
                CloseForm(form)
            End Try
        End Using
    End Sub

    Public Sub WaitUntil(condition As Func(Of Boolean), seconds As Integer, what As String)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > deadline Then Assert.Fail("Timed out waiting until " & what)
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' A user's pick: the index changes, then SelectionChangeCommitted fires, in that order.
    ''' </summary>
    Public Sub UserPicks(combo As ComboBox, index As Integer)
        combo.SelectedIndex = index
        Raise(combo, GetType(ComboBox), "OnSelectionChangeCommitted")
    End Sub

    ''' <summary>
    ''' A user types into the box and leaves it, so it is validated.
    ''' </summary>
    Public Sub UserEnters(box As TextBox, text As String)
        box.Text = text
        Raise(box, GetType(Control), "OnValidated")
    End Sub

    ''' <summary>
    ''' Clicks the button through its Click event, as PerformClick does, but for a hidden one too.
    ''' </summary>
    Public Sub Click(button As Button)
        Raise(button, GetType(Control), "OnClick")
    End Sub

    Private Sub Raise(control As Control, owner As Type, onEvent As String)
        owner.GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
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
