''' <summary>
''' The form's configuration jobs, each done as a user does it on the connected form, checking what
''' the form shows and what the transmitter stand-in received.
''' </summary>
Public Class ConfigurationTests

    ''' <summary>
    ''' A picked type fills its defaults in the unit shown, and BW1 writes the type and those limits.
    ''' </summary>
    <Fact>
    Public Sub PickingTheSensorTypeFillsAndWritesItsDefaults()
        OnConnectedForm("--type 1 --unit 1 --lower -100 --higher 1370",
            Sub(form, device, messages)
                UserPicks(form.cmbSensorType, 5)
                WaitUntil(Function() device.Writes().Count = 2, 10, "the type and its limits are written")
                Assert.Equal({"37 5", "32 1 14 7 238"}, device.Writes())
                Assert.Equal({"TC R", "32", "3200", "32", "3200", "752"}, {form.cmbSensorType.Text, form.txtLowerLimit.Text,
                             form.txtHigherLimit.Text, form.lblRange1.Text, form.lblRange2.Text, form.lblMinRange.Text})
            End Sub)
    End Sub

    ''' <summary>
    ''' The pick lands while BW1 polls the unit; the pick, not the transmitter's old unit, is what
    ''' is written and kept. Each way the display is rebuilt from the °C values held.
    ''' </summary>
    <Fact>
    Public Sub PickingTheUnitWritesItAndConvertsTheDisplay()
        OnConnectedForm("--type 1 --unit 0 --lower -100 --higher 1370 --offset 1.5",
            Sub(form, device, messages)
                UserPicks(form.cmbUnit, 1)
                WaitUntil(Function() device.Writes().Count = 1 AndAlso Not form.flag_writeUnit, 10, "the unit is written")
                Assert.Equal({"39 1"}, device.Writes())
                Assert.Equal({"°F", "-148", "2498", "-238", "2498", "212", "34.7", "°F"}, Shown(form))

                UserPicks(form.cmbUnit, 0)
                WaitUntil(Function() device.Writes().Count = 2 AndAlso Not form.flag_writeUnit, 10, "the unit is written")
                Assert.Equal("39 0", device.Writes()(1))
                Assert.Equal({"°C", "-100", "1370", "-150", "1370", "100", "1.5", "°C"}, Shown(form))
            End Sub)
    End Sub

    ''' <summary>
    ''' Limits entered in °F are judged as their °C equivalents are: a pair inside the sensor range
    ''' and the minimum span is sent and read back on the form's own thread; a lower limit below the
    ''' range is refused; text that is not a number sends nothing.
    ''' </summary>
    <Fact>
    Public Sub LimitsAreCheckedThenSentAndReadBack()
        OnConnectedForm("--type 1 --unit 1 --lower -100 --higher 1370",
            Sub(form, device, messages)
                Dim fromOtherThread = True
                AddHandler form.txtHigherLimit.TextChanged, Sub() fromOtherThread = form.InvokeRequired
                form.txtHigherLimit.Text = "300"
                UserEnters(form.txtLowerLimit, "32")
                WaitUntil(Function() Not form.flag_writeMinRange, 10, "the limits are written")
                Assert.Equal({"32 1 14 1 163"}, device.Writes())
                Assert.Equal("300.2", form.txtHigherLimit.Text)
                Assert.False(fromOtherThread)

                UserEnters(form.txtLowerLimit, "-300")
                WaitUntil(Function() Not form.flag_writeMinRange, 10, "the limits are checked")
                Assert.Equal({"Lower limit Should Be Greater Than Lowest Range  "}, messages.Messages)
                Assert.Single(device.Writes())

                UserEnters(form.txtLowerLimit, "abc")
                WaitUntil(Function() Not form.flag_writeMinRange, 10, "the limits are checked")
                Assert.Single(messages.Messages)
                Assert.Single(device.Writes())
            End Sub)
    End Sub

    ''' <summary>
    ''' In °C an offset inside −12.8 to 12.7 is sent as value × 10 + 128 and read back; one outside
    ''' brings the range message; text that is not a number sends nothing and brings the error.
    ''' </summary>
    <Fact>
    Public Sub ZeroOffsetIsCheckedThenSentAndReadBack()
        OnConnectedForm("--offset 1.5",
            Sub(form, device, messages)
                UserEnters(form.txtZeroOffsetInDegree, "2.5")
                WaitUntil(Function() Not form.flag_writeZeroOffsetInDegree, 10, "the offset is written")
                Assert.Equal({"40 153"}, device.Writes())

                UserEnters(form.txtZeroOffsetInDegree, "20")
                WaitUntil(Function() Not form.flag_writeZeroOffsetInDegree, 10, "the offset is checked")
                Assert.Equal({"The Zero offset voltage value Should be in -12.8 to 12.7 Range"}, messages.Messages)
                Assert.Equal("2.5", form.txtZeroOffsetInDegree.Text)

                UserEnters(form.txtZeroOffsetInDegree, "abc")
                WaitUntil(Function() Not form.flag_writeZeroOffsetInDegree, 10, "the offset is checked")
                Assert.Single(device.Writes())
                Assert.Equal(2, messages.Messages.Count)
            End Sub)
    End Sub

    ''' <summary>
    ''' −12.8 °C, shown as 8.96 °F, is the lowest zero offset and is sent as byte 0.
    ''' </summary>
    <Fact>
    Public Sub TheLowestFahrenheitZeroOffsetIsSent()
        OnConnectedForm("--unit 1 --offset -12.8",
            Sub(form, device, messages)
                Assert.Equal("8.96", form.txtZeroOffsetInDegree.Text)
                UserEnters(form.txtZeroOffsetInDegree, "8.96")
                WaitUntil(Function() Not form.flag_writeZeroOffsetInDegree, 10, "the offset is written")
                Assert.Empty(messages.Messages)
                Assert.Equal({"40 0"}, device.Writes())
            End Sub)
    End Sub

    ''' <summary>
    ''' The transmitter's settings are changed behind the form's back; Read shows them.
    ''' </summary>
    <Fact>
    Public Sub ReadShowsTheTransmittersSettings()
        OnConnectedForm("--type 1 --lower -100 --higher 1370 --offset 1.5",
            Sub(form, device, messages)
                form.flag_read = False
                Threading.Thread.Sleep(300)
                form.sp.Write({1, 37, 0, 5, 1, 32, 0, 1, 14, 7, 238, 1, 40, 0, 100}, 0, 15)
                WaitUntil(Function() device.Writes().Count = 3, 10, "the transmitter is changed")

                Click(form.btnRead)
                Assert.Equal({"Read From Transmitter"}, messages.Messages)
                Assert.Equal({"TC R", "0", "1760", "400", "-2.8"}, {form.cmbSensorType.Text, form.txtLowerLimit.Text,
                             form.txtHigherLimit.Text, form.lblMinRange.Text, form.txtZeroOffsetInDegree.Text})
            End Sub)
    End Sub

    ''' <summary>
    ''' Send writes the type, unit, limits and offset as shown, whether or not a box was left.
    ''' </summary>
    <Fact>
    Public Sub SendWritesTheConfigurationShown()
        OnConnectedForm("--type 1 --lower -100 --higher 1370 --offset 1.5",
            Sub(form, device, messages)
                form.txtLowerLimit.Text = "-50"
                form.txtHigherLimit.Text = "500"
                form.txtZeroOffsetInDegree.Text = "2.5"
                Click(form.btnWrite)
                Assert.Equal({"Write Successfully"}, messages.Messages)
                WaitUntil(Function() device.Writes().Count = 4, 10, "the configuration is written")
                Assert.Equal({"37 1", "39 0", "32 0 220 3 2", "40 153"}, device.Writes())
            End Sub)
    End Sub

    ''' <summary>
    ''' Initialise (hidden in the designer) sends the default frames back to back and reads the
    ''' transmitter back.
    ''' </summary>
    <Fact>
    Public Sub InitialiseWritesTheDefaultsAndReadsThemBack()
        OnConnectedForm("--type 1 --lower -100 --higher 1370 --offset 1.5 --serial 261",
            Sub(form, device, messages)
                Click(form.btnDefWrite)
                Assert.Equal("Write Successful", form.stLabel1.Text)
                WaitUntil(Function() device.Writes().Count = 8, 10, "the defaults are written")
                Assert.Equal({"37 0", "39 0", "40 128", "32 1 214 4 6", "32 1 214 2 158", "41 128 0", "38 135", "16 0 255"}, device.Writes())
                Assert.Equal({"TC J", "°C", "200", "400", "0", "255"}, {form.cmbSensorType.Text, form.cmbUnit.Text,
                             form.txtLowerLimit.Text, form.txtHigherLimit.Text, form.txtZeroOffsetInDegree.Text, form.lblSrNo.Text})
            End Sub)
    End Sub

    Private Shared Function Shown(form As Form1) As String()
        Return {form.cmbUnit.Text, form.txtLowerLimit.Text, form.txtHigherLimit.Text, form.lblRange1.Text,
                form.lblRange2.Text, form.lblMinRange.Text, form.txtZeroOffsetInDegree.Text, form.lblUnit1.Text}
    End Function

End Class
