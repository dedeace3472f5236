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

End Class
