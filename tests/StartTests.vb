Public Class StartTests

    <Fact>
    Public Sub WithNoTransmitterTheFormShowsThePortOff()
        Dim form = ShowForm()
        Try
            WaitUntil(Function() form.BW1.IsBusy, 5, "BW1 is started")
            Threading.Thread.Sleep(1000)
            Application.DoEvents()
            Assert.Equal("Off", form.BtnOn.Text)
            Assert.Equal(Color.Red, form.BtnOn.BackColor)
            Using designed As New Form1()
                Assert.Equal(designed.Text, form.Text)
            End Using
        Finally
            CloseForm(form)
        End Try
    End Sub

End Class
