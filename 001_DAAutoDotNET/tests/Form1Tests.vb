Public Class Form1Tests
    Inherits FormTest

    <Fact>
    Public Sub StartShowsDefaultsWithoutIniAndTheIniSettingsWithIt()
        ShowForm()
        Assert.Equal("ServerProva.Melsec", Form.txtSvrName.Text)
        Assert.Equal("1000", Form.txtUpdateRate.Text)
        Assert.Equal({"Device1.D1", "Device1.D2", "Device1.D3", "Device1.D4", "Device1.D5", "Device1.D6", "Device1.D7", "Device1.D8"}, Texts("txtItemName"))
        Assert.Equal(8, Column("txtQuality").Length)
        Form.Close()

        File.WriteAllLines("OPCSample.ini", {"Plant.Server", "250", "A1", "A2", "A3", "A4", "A5", "A6", "A7", "A8"})
        ShowForm()
        Assert.Equal("Plant.Server", Form.txtSvrName.Text)
        Assert.Equal("250", Form.txtUpdateRate.Text)
        Assert.Equal({"A1", "A2", "A3", "A4", "A5", "A6", "A7", "A8"}, Texts("txtItemName"))
    End Sub

    <Fact>
    Public Sub CloseWhileDisconnectedSavesTheSettingsShown()
        ShowForm()
        Form.txtSvrName.Text = "Other.Server"
        Form.txtUpdateRate.Text = "500"
        Column("txtItemName")(2).Text = "Tank.Level"
        Form.Close()
        Assert.Equal({"Other.Server", "500", "Device1.D1", "Device1.D2", "Tank.Level", "Device1.D4", "Device1.D5", "Device1.D6", "Device1.D7", "Device1.D8"}, File.ReadAllLines("OPCSample.ini"))
    End Sub
End Class
