Public Class ConnectTests

    <Fact>
    Public Sub TheFormFindsTheTransmitterAndShowsItsSettings()
        OnConnectedForm("--type 1 --unit 0 --lower -100 --higher 1370 --offset 1.5 --serial 261 --name Probe7 --version V2.1",
            Sub(form, device, messages)
                Assert.Equal(Color.Green, form.BtnOn.BackColor)
                Assert.Equal("Probe7", form.lblDevName.Text)
                Assert.Equal("V2.1", form.lblVersion.Text)
                Assert.Equal("261", form.lblSrNo.Text)
                Assert.Equal("TC K", form.cmbSensorType.Text)
                Assert.Equal("°C", form.cmbUnit.Text)
                Assert.Equal("-100", form.txtLowerLimit.Text)
                Assert.Equal("1370", form.txtHigherLimit.Text)
                Assert.Equal("-150", form.lblRange1.Text)
                Assert.Equal("1370", form.lblRange2.Text)
                Assert.Equal("100", form.lblMinRange.Text)
                Assert.Equal("1.5", form.txtZeroOffsetInDegree.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' A looped-back port answers the probe with the probe itself, and each read with a reply too
    ''' short to hold the setting. The scan still ends, taking the port as the transmitter.
    ''' </summary>
    <Fact>
    Public Sub TheScanOfALoopedBackPortEnds()
        OnConnectedForm("--echo",
            Sub(form, device, messages)
                Assert.Equal("On", form.BtnOn.Text)
                Assert.True(form.BW1.IsBusy)
            End Sub)
    End Sub

End Class
