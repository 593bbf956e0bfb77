''' <summary>
''' Tests for Form1 that drive it only through its controls and through OPCSample.ini in the
''' per-test folder that FormTest sets up. Form1Tests never connects and checks the defaults,
''' loading the ini, and saving it on close. ConnectedForm1Tests connects first, then checks Read,
''' Write, Advise and Unadvise, AsyncRead, AsyncWrite, Disconnect and Close against the device
''' values. Every test must call ShowForm or Connect before using Form, Column or Texts, because
''' those read the Form field that the two calls set.
''' </summary>
Public Class Form1Tests
    Inherits FormTest

    <Fact>
    Public Sub StartShowsDefaultsWithoutIniAndTheIniSettingsWithIt()
        ' The folder is new and empty, so no OPCSample.ini exists yet and the form falls back to
        ' its defaults.
        ShowForm()
        Assert.Equal("ServerProva.Melsec", Form.txtSvrName.Text)
        Assert.Equal("1000", Form.txtUpdateRate.Text)
        Assert.Equal({"Device1.D1", "Device1.D2", "Device1.D3", "Device1.D4", "Device1.D5", "Device1.D6", "Device1.D7", "Device1.D8"}, Texts("txtItemName"))
        Assert.Equal(8, Column("txtQuality").Length)
        Form.Close()

        ' Closing the form on the previous line already saved the defaults, so this overwrites
        ' that file: server name, then update rate, then the eight item names in row order.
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
        ' Row index 2 is the third item, so it becomes the fifth line of the file, after the
        ' server name and update rate.
        Column("txtItemName")(2).Text = "Tank.Level"
        Form.Close()
        Assert.Equal({"Other.Server", "500", "Device1.D1", "Device1.D2", "Tank.Level", "Device1.D4", "Device1.D5", "Device1.D6", "Device1.D7", "Device1.D8"}, File.ReadAllLines("OPCSample.ini"))
    End Sub
End Class

Public Class ConnectedForm1Tests
    Inherits FormTest

    ''' <summary>
    ''' Every device value is expected to start at zero, because each test's server name comes from
    ''' its own random folder.
    ''' </summary>
    Private ReadOnly Eight0 As String() = {"0", "0", "0", "0", "0", "0", "0", "0"}

    <Fact>
    Public Sub ConnectRegistersTheItemsAndFillsTheRowsByAFirstRead()
        Connect("1000")
        Assert.Equal(Eight0, Texts("txtValue"))
        Assert.Equal({"192", "192", "192", "192", "192", "192", "192", "192"}, Texts("txtQuality"))
        Assert.All(Texts("txtTime"), Sub(time) Assert.True(IsDate(time)))
        Assert.Equal("Disconnect", Form.btnConnect.Text)
        ' The expected flags follow the order of the second array: server name, update rate, Read,
        ' Write, Advise, AsyncRead, AsyncWrite.
        Assert.Equal({False, False, True, True, True, False, False}, {Form.txtSvrName.Enabled, Form.txtUpdateRate.Enabled, Form.btnRead.Enabled, Form.btnWrite.Enabled, Form.btnAdvise.Enabled, Form.btnAsyncRead.Enabled, Form.btnAsyncWrite.Enabled})
        Assert.All(Column("txtItemName"), Sub(box) Assert.False(box.Enabled))
    End Sub

    <Fact>
    Public Sub ReadShowsTheValuesOfTheDevice()
        Connect("1000")
        ' The value and quality are changed first, so the assertions can only pass if Read
        ' overwrote them.
        Column("txtValue")(0).Text = "5"
        Column("txtQuality")(0).Text = ""
        Form.btnRead.PerformClick()
        Assert.Equal("0", Column("txtValue")(0).Text)
        Assert.Equal("192", Column("txtQuality")(0).Text)
    End Sub

    <Fact>
    Public Sub WriteStoresTheShownValuesOnTheDevice()
        Connect("1000")
        Column("txtValue")(0).Text = "42"
        Column("txtValue")(7).Text = "-7"
        Form.btnWrite.PerformClick()
        ' Row 0 is set to "1" first, so the 42 has to come back from the device rather than stay
        ' in the box.
        Column("txtValue")(0).Text = "1"
        Form.btnRead.PerformClick()
        Assert.Equal({"42", "0", "0", "0", "0", "0", "0", "-7"}, Texts("txtValue"))
    End Sub

    <Fact>
    Public Sub AdviseBringsChangedValuesThroughDataChangeUntilUnadvise()
        Connect("100")
        Form.btnAdvise.PerformClick()
        Assert.Equal({"Unadvise", "True", "True"}, {Form.btnAdvise.Text, CStr(Form.btnAsyncRead.Enabled), CStr(Form.btnAsyncWrite.Enabled)})
        Column("txtValue")(0).Text = "42"
        Form.btnWrite.PerformClick()
        Column("txtValue")(0).Text = "1"
        ' DataChange only arrives while messages are pumped, so this waits for it for up to the
        ' default 5 seconds.
        PumpUntil(Function() Column("txtValue")(0).Text = "42")
        Assert.Equal("42", Column("txtValue")(0).Text)

        Form.btnAdvise.PerformClick()
        Assert.Equal({"Advise", "False", "False"}, {Form.btnAdvise.Text, CStr(Form.btnAsyncRead.Enabled), CStr(Form.btnAsyncWrite.Enabled)})
        Application.DoEvents()
        Column("txtValue")(0).Text = "43"
        Form.btnWrite.PerformClick()
        Column("txtValue")(0).Text = "1"
        ' The condition is never true, so this just pumps for half a second; the row still showing
        ' "1" means no DataChange came after Unadvise.
        PumpUntil(Function() False, 0.5)
        Assert.Equal("1", Column("txtValue")(0).Text)
    End Sub

    ' The update rate is long, so no DataChange comes during these tests.
    <Fact>
    Public Sub AsyncReadBringsTheValuesThroughAsyncReadComplete()
        Connect("60000")
        ' Advise comes first because AsyncRead and AsyncWrite are only enabled while advised, as
        ' the Advise test shows.
        Form.btnAdvise.PerformClick()
        Column("txtValue")(3).Text = "5"
        Form.btnAsyncRead.PerformClick()
        PumpUntil(Function() Column("txtValue")(3).Text = "0")
        Assert.Equal(Eight0, Texts("txtValue"))
    End Sub

    <Fact>
    Public Sub AsyncWriteStoresTheShownValuesOnTheDevice()
        Connect("60000")
        Form.btnAdvise.PerformClick()
        Column("txtValue")(3).Text = "77"
        Form.btnAsyncWrite.PerformClick()
        ' The fixed pause lets the asynchronous write finish before the synchronous Read checks
        ' it.
        PumpUntil(Function() False, 0.2)
        Column("txtValue")(3).Text = "1"
        Form.btnRead.PerformClick()
        Assert.Equal("77", Column("txtValue")(3).Text)
    End Sub

    <Fact>
    Public Sub DisconnectUnlocksTheSettingsAndAReconnectSeesTheValueWritten()
        Connect("1000")
        Column("txtValue")(0).Text = "42"
        Form.btnWrite.PerformClick()
        Form.btnConnect.PerformClick()
        Assert.Equal("Connect", Form.btnConnect.Text)
        Assert.Equal({True, True, False, False, False, False, False}, {Form.txtSvrName.Enabled, Form.txtUpdateRate.Enabled, Form.btnRead.Enabled, Form.btnWrite.Enabled, Form.btnAdvise.Enabled, Form.btnAsyncRead.Enabled, Form.btnAsyncWrite.Enabled})
        Assert.All(Column("txtItemName"), Sub(box) Assert.True(box.Enabled))

        ' The server name is unchanged, so the reconnect reaches the same device and sees the 42
        ' written earlier.
        Form.btnConnect.PerformClick()
        Assert.Equal("42", Column("txtValue")(0).Text)
    End Sub

    <Fact>
    Public Sub CloseWhileConnectedDisconnectsThenSaves()
        Connect("250")
        Form.Close()
        Assert.Equal("Connect", Form.btnConnect.Text)
        ' Only the first two lines are compared: the server name and the update rate.
        Assert.Equal({Form.txtSvrName.Text, "250"}, File.ReadAllLines("OPCSample.ini").Take(2))
    End Sub
End Class
