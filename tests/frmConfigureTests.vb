''' <summary>
''' The tests drive frmConfigure through ScreenTest. Each test starts without a settings file, and
''' may write one before Open so that the form loads it. It then reads and sets the view's items by
''' name, clicks buttons with Click to collect the message boxes they raise, and reads the saved
''' file back with Saved. The device ID and registry tests compare the form against the machine's
''' own adapters and registry, so they pass on any machine.
''' </summary>
Public Class frmConfigureTests
    Inherits ScreenTest

    ''' <summary>
    ''' Its elements give the columns in the order Saved's ItemArray returns them: Server, User,
    ''' Password, Domain, AltDrive, OS, MacAddress.
    ''' </summary>
    Private Const Row As String = "<Settings><Server>ts01</Server><User>jdoe</User><Password>secret</Password><Domain>CORP</Domain><AltDrive>E:</AltDrive><OS>64 Bit</OS><MacAddress>02-00-00-00-00-09</MacAddress></Settings>"

    ''' <summary>
    ''' ReadXml infers one table from the repeated Settings element. Rows(0) is the first saved row,
    ''' and the lookup throws if no file or row was written.
    ''' </summary>
    Private Shared Function Saved() As DataRow
        Dim settings As New DataSet
        settings.ReadXml(SettingsPath)
        Return settings.Tables(0).Rows(0)
    End Function

    <Fact>
    Public Sub StartShowsTheScreenWithItsDefaults()
        Using screen = Open()
            Dim items = View(screen).Items
            Assert.Equal(New Drawing.Size(238, 50), CType(screen.Controls("PictureBox1"), PictureBox).Image.Size)
            Assert.Equal("Terminal Server Credentials", screen.Controls("Panel1").Controls("TextBox1").Text)
            ' The Where drops items whose label is empty, so only the labelled rows are compared.
            Assert.Equal({"Server:", "User:", "Password:", "Domain:", "Alt Drive:", "Server OS:", "Device ID:"},
                         items.Select(Function(i) i.Label).Where(Function(l) l <> ""))
            Assert.Equal({"Save", "Cancel"}, {screen.Controls("btSave").Text, screen.Controls("btCancel").Text})
            ' With no settings file the user field holds this value, and it becomes the saved user
            ' when a test leaves it alone.
            Assert.Equal("fenbenex", items("txtUser").Text)
            Assert.Equal("txtUser", screen.ActiveControl.Name)
            Assert.Equal(screen.GetMacAddress(), items("txtMacAddress").Text)
        End Using
    End Sub

    <Fact>
    Public Sub LoadFillsEveryFieldFromTheFirstRow()
        ' Two rows that differ only in the server, ts01 then ts02, so seeing ts01 shows that only
        ' the first row is read.
        File.WriteAllText(SettingsPath, "<NewDataSet>" & Row & Row.Replace("ts01", "ts02") & "</NewDataSet>")
        Using screen = Open()
            Dim items = View(screen).Items
            Assert.Equal({"ts01", "jdoe", "secret", "CORP", "E:", "64 Bit", "02-00-00-00-00-09"},
                         {"txtServer", "txtUser", "txtPassword", "txtDomain", "txtAltDrive", "txtOS", "txtMacAddress"}.Select(Function(n) items(n).Text))
        End Using
    End Sub

    <Fact>
    Public Sub LoadWithoutOsAndMacAddressFallsBack()
        ' The OS element is removed outright while MacAddress is left empty, which covers both a
        ' missing column and a blank value.
        File.WriteAllText(SettingsPath, "<NewDataSet>" & Row.Replace("<OS>64 Bit</OS>", "").Replace("02-00-00-00-00-09", "") & "</NewDataSet>")
        Using screen = Open()
            Assert.Equal("32 Bit", View(screen).Items("txtOS").Text)
            Assert.Equal(screen.GetMacAddress(), View(screen).Items("txtMacAddress").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheSevenValuesAndCloses()
        Using screen = Open()
            Dim items = View(screen).Items
            items("txtServer").Text = "ts01"
            items("txtPassword").Text = "secret"
            items("txtDomain").Text = "CORP"
            items("txtOS").Text = "64 Bit"
            ' The user stays at its default and AltDrive is never set, so the saved row holds
            ' fenbenex and "" in those places.
            Assert.Equal({"Setting successfully saved."}, Click(screen, "btSave"))
            Assert.True(screen.IsDisposed)
            Assert.Equal({"ts01", "fenbenex", "secret", "CORP", "", "64 Bit", screen.GetMacAddress()}, Saved().ItemArray)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsksForServerUserAndPasswordInThatOrder()
        Using screen = Open()
            Dim items = View(screen).Items
            items("txtUser").Text = ""
            ' User is empty too, yet only the Server message appears, so each click reports just
            ' the first missing field.
            Assert.Equal({"Please specify a Server"}, Click(screen, "btSave"))
            items("txtServer").Text = "ts01"
            Assert.Equal({"Please specify a User"}, Click(screen, "btSave"))
            items("txtUser").Text = "jdoe"
            Assert.Equal({"Please specify a Password"}, Click(screen, "btSave"))
            Assert.False(screen.IsDisposed)
        End Using
        ' None of the three refused saves wrote the file.
        Assert.False(File.Exists(SettingsPath))
    End Sub

    <Fact>
    Public Sub SaveShowsTheMessageOfAFailedWrite()
        ' A directory at the settings path makes the file write fail. ScreenTest.Dispose removes
        ' it afterwards.
        Directory.CreateDirectory(SettingsPath)
        Using screen = Open()
            View(screen).Items("txtServer").Text = "ts01"
            View(screen).Items("txtPassword").Text = "secret"
            Dim messages = Click(screen, "btSave")
            Assert.Single(messages)
            Assert.NotEqual("Setting successfully saved.", messages(0))
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesAndWritesNothing()
        Using screen = Open()
            View(screen).Items("txtServer").Text = "ts01"
            Assert.Empty(Click(screen, "btCancel"))
            Assert.True(screen.IsDisposed)
        End Using
        Assert.False(File.Exists(SettingsPath))
    End Sub

    <Fact>
    Public Sub ClickOnThePasswordRowFillsThePassword()
        Using screen = Open()
            ' The name finds the row's editor, because Item.Name also names its editor. The
            ' editor's Click raises ItemClick with that name.
            Click(View(screen), "txtServer")
            Assert.Equal("", View(screen).Items("txtPassword").Text)
            Click(View(screen), "txtPassword")
            Assert.Equal("PASSWORD_PLACEHOLDER", View(screen).Items("txtPassword").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceIdIsTheMacOfAnEthernetAdapterWithIPv4()
        ' BitConverter.ToString writes each byte as two hex digits joined by dashes: bytes
        ' 2,0,0,0,0,9 give "02-00-00-00-00-09", the form the form's device ID is compared in.
        Dim candidates = NetworkInterface.GetAllNetworkInterfaces().
            Where(Function(n) n.NetworkInterfaceType = NetworkInterfaceType.Ethernet AndAlso
                              n.GetIPProperties().UnicastAddresses.Any(Function(a) a.Address.AddressFamily = AddressFamily.InterNetwork)).
            Select(Function(n) BitConverter.ToString(n.GetPhysicalAddress().GetAddressBytes())).ToList()
        ' When no Ethernet adapter has an IPv4 address, the device ID is expected to be "Invalid".
        If candidates.Count = 0 Then candidates.Add("Invalid")
        Using screen As New PocketESConnectConfig.frmConfigure
            Assert.Contains(screen.GetMacAddress(), candidates)
        End Using
    End Sub

    <Fact>
    Public Sub GetDeviceSettingReadsTheRdpKey()
        ' Whether HKLM\FenbeNex existed decides both the empty-registry check and the cleanup at
        ' the end.
        Dim existed As Boolean = Registry.LocalMachine.OpenSubKey("FenbeNex") IsNot Nothing
        Using screen As New PocketESConnectConfig.frmConfigure
            If Not existed Then Assert.Equal("", screen.GetDeviceSetting("Server", 0))
            ' CreateSubKey needs write access to HKLM, so the test needs rights that allow it.
            Using key = Registry.LocalMachine.CreateSubKey("FenbeNex\RDP")
                key.SetValue("TestServer", "ts01")
                Try
                    Assert.Equal("ts01", screen.GetDeviceSetting("TestServer", 0))
                    ' A value missing from the key reads back as "".
                    Assert.Equal("", screen.GetDeviceSetting("TestMissing", 0))
                Finally
                    key.DeleteValue("TestServer")
                End Try
            End Using
        End Using
        ' The tree is removed only when this test created it.
        If Not existed Then Registry.LocalMachine.DeleteSubKeyTree("FenbeNex")
    End Sub
End Class
