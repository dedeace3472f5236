''' <summary>
''' The form's configuration jobs, each done as a user does it on the connected form, checking what
''' the form shows and what the transmitter stand-in received.
''' </summary>
Public Class ConfigurationTests

    ''' <summary>
    ''' The pick lands while BW1 polls the unit; the pick, not the transmitter's old unit, is what
    ''' is written and kept. Each way the display is rebuilt from the °C values held.
    ''' </summary>
    <Fact>
    Public Sub PickingTheUnitWritesItAndConvertsTheDisplay()
        Using device As New TransmitterStandIn("--type 1 --unit 0 --lower -100 --higher 1370 --offset 1.5")
            Dim form = ShowConnectedForm()
            Try
                UserPicks(form.cmbUnit, 1)
                WaitUntil(Function() device.Writes().Count = 1 AndAlso Not form.flag_writeUnit, 10, "the unit is written")
                Assert.Equal({"39 1"}, device.Writes())
                Assert.Equal({"°F", "-148", "2498", "-238", "2498", "212", "34.7", "°F"}, Shown(form))

                UserPicks(form.cmbUnit, 0)
                WaitUntil(Function() device.Writes().Count = 2 AndAlso Not form.flag_writeUnit, 10, "the unit is written")
                Assert.Equal("39 0", device.Writes()(1))
                Assert.Equal({"°C", "-100", "1370", "-150", "1370", "100", "1.5", "°C"}, Shown(form))
            Finally
                CloseForm(form)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Limits entered in °F are judged as their °C equivalents are: a pair inside the sensor range
    ''' and the minimum span is sent and read back; a lower limit below the range is refused.
    ''' </summary>
    <Fact>
    Public Sub LimitsAreCheckedThenSentAndReadBack()
        Using device As New TransmitterStandIn("--type 1 --unit 1 --lower -100 --higher 1370"), messages As New MessageCloser()
            Dim form = ShowConnectedForm()
            Try
                form.txtHigherLimit.Text = "300"
                UserEnters(form.txtLowerLimit, "32")
                WaitUntil(Function() Not form.flag_writeMinRange, 10, "the limits are written")
                Assert.Equal({"32 1 14 1 163"}, device.Writes())
                Assert.Equal("300.2", form.txtHigherLimit.Text)

                UserEnters(form.txtLowerLimit, "-300")
                WaitUntil(Function() Not form.flag_writeMinRange, 10, "the limits are checked")
                Assert.Equal({"Lower limit Should Be Greater Than Lowest Range  "}, messages.Messages)
                Assert.Single(device.Writes())
            Finally
                CloseForm(form)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' −12.8 °C, shown as 8.96 °F, is the lowest zero offset and is sent as byte 0.
    ''' </summary>
    <Fact>
    Public Sub TheLowestFahrenheitZeroOffsetIsSent()
        Using device As New TransmitterStandIn("--unit 1 --offset -12.8"), messages As New MessageCloser()
            Dim form = ShowConnectedForm()
            Try
                Assert.Equal("8.96", form.txtZeroOffsetInDegree.Text)
                UserEnters(form.txtZeroOffsetInDegree, "8.96")
                WaitUntil(Function() Not form.flag_writeZeroOffsetInDegree, 10, "the offset is written")
                Assert.Empty(messages.Messages)
                Assert.Equal({"40 0"}, device.Writes())
            Finally
                CloseForm(form)
            End Try
        End Using
    End Sub

    Private Shared Function Shown(form As Form1) As String()
        Return {form.cmbUnit.Text, form.txtLowerLimit.Text, form.txtHigherLimit.Text, form.lblRange1.Text,
                form.lblRange2.Text, form.lblMinRange.Text, form.txtZeroOffsetInDegree.Text, form.lblUnit1.Text}
    End Function

End Class
