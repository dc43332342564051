Imports Bluetooth_server

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartShowsRadioInfoUnregisteredTitleAndLogsLoaded()
        Start()
        Assert.True(form.Visible)
        Assert.Equal("Server", form.lblBTDeviceName.Text)
        Assert.Equal(RadioA, form.txtBTDeviceAddress.Text)
        Assert.Equal("LaptopComputer", form.lblBTClassOfDevice.Text)
        Assert.Contains("* Unregistered *", form.Text)
        Assert.Contains("BlueMarket lite 1.0.0.0 loaded!", Log())
    End Sub

End Class
