<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The profile jobs of the main form, each driven through its buttons.</summary>
Public Class FormTests

    ''' <summary>
    ''' Loads the file anew on every call, resolving LanSettings.xml against the current working
    ''' folder, so a test that moves the working folder must put it back before calling this.
    ''' </summary>
    Private Shared Function Saved() As XDocument
        Return XDocument.Load(Path.GetFullPath("LanSettings.xml"))
    End Function

    ''' <summary>
    ''' Single throws when no profile, or more than one, has that name, so every check made through
    ''' Lan also proves the name is stored exactly once.
    ''' </summary>
    Private Shared Function Lan(ByVal name As String) As XElement
        Return Saved().Root.Elements("Lan").Single(Function(l) l.Element("Name").Value = name)
    End Function

    ''' <summary>
    ''' Starts a profile as a user would: New, then a name, then the adapter entry that begins with
    ''' UpMac() and a dash; First throws when no such entry is listed.
    ''' </summary>
    Private Shared Sub NewProfile(ByVal form As IPSwitcher.Switch, ByVal name As String)
        form.BTNew.PerformClick()
        form.Lanname.Text = name
        form.CBNic.SelectedItem = form.CBNic.Items.Cast(Of String)().First(Function(item) item.StartsWith(UpMac() & "-"))
    End Sub

    Private Shared Sub Choose(ByVal form As IPSwitcher.Switch, ByVal name As String)
        form.LVIpswitcher.Items.Cast(Of ListViewItem)().First(Function(item) item.Text = name).Selected = True
    End Sub

    <Fact>
    Public Sub StartLoadsAdaptersProfilesAndTrayMenu()
        Using ui As New Ui
            SaveProfile("Office", "192.168.5.20")
            SaveProfile("Home", "DHCP")
            Dim form = ui.Open()

            Assert.StartsWith("Your version of PeldeVia Switcher is outdate.", ui.Messages(2))
            Assert.Contains(form.CBNic.Items.Cast(Of String)(), Function(item) item.StartsWith(UpMac() & "-"))
            ' Saved as Office then Home, the profiles are expected as Home then Office, both in
            ' the list and at the head of the tray menu, where a separator (an empty name) and the
            ' three fixed items follow.
            Assert.Equal({"Home", "Office"}, Names(form.LVIpswitcher.Items))
            Assert.Equal({"Home", "Office", "", "Open PeldeVia Switcher", "Close PeldeVia Switcher", "About PeldeVia Switcher"}, Names(form.TaskBarMenu.Items))
        End Using
    End Sub

    <Fact>
    Public Sub NewDhcpProfileIsSavedAndListed()
        Using ui As New Ui
            Dim form = ui.Open()
            NewProfile(form, "Home")
            form.BTSave.PerformClick()

            Assert.Equal("Your settings are correctly saved", ui.Messages.Last())
            ' A DHCP profile stores the word DHCP where an address would go, and NicName keeps the
            ' MAC alone, without the dash and description that the adapter box shows.
            Assert.Equal("DHCP", Lan("Home").Element("IPAddress").Value)
            Assert.Equal(UpMac(), Lan("Home").Element("NicName").Value)
            Assert.Equal({"Home"}, Names(form.LVIpswitcher.Items))
            Assert.Equal("Home", form.TaskBarMenu.Items(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewStaticProfileNeedsAnAddress()
        Using ui As New Ui
            Dim form = ui.Open()
            NewProfile(form, "Office")
            ' RB2 chooses static addressing; saving it with the address box empty must show the
            ' prompt and write no Lan element, though the file itself still loads.
            form.RB2.Checked = True
            form.BTSave.PerformClick()
            Assert.Equal("Insert IP Address", ui.Messages.Last())
            Assert.Empty(Saved().Root.Elements("Lan"))

            ' Once the fields are filled, the same profile saves on the next click; the four
            ' elements are compared as one array, in the order IPAddress, SubNetMask, Gateway,
            ' Dns.
            form.IPAddress.Text = "192.168.5.20"
            form.SubNetMask.Text = "255.255.255.0"
            form.Gateway.Text = "192.168.5.1"
            form.DNS.Text = "192.168.5.2"
            form.BTSave.PerformClick()
            Dim office = Lan("Office")
            Assert.Equal({"192.168.5.20", "255.255.255.0", "192.168.5.1", "192.168.5.2"},
                         {"IPAddress", "SubNetMask", "Gateway", "Dns"}.Select(Function(e) office.Element(e).Value))
        End Using
    End Sub

    <Fact>
    Public Sub AdditionalSettingsAreSavedAndEditedBack()
        Using ui As New Ui
            Dim form = ui.Open()
            NewProfile(form, "Office")
            form.RB2.Checked = True
            form.IPAddress.Text = "192.168.5.20"
            form.SubNetMask.Text = "255.255.255.0"
            ' BTForward opens the additional settings tab, BTsave2 returns to TabPage2, and BTSave
            ' then stores the profile with those settings.
            form.BTForward.PerformClick()
            Assert.Same(form.TabPageAdditional, form.TabControlIP.SelectedTab)
            form.CBNetworkpath.Checked = True
            form.CBDrive.SelectedItem = "K"
            form.Networkdriver.Text = "\\server\share"
            form.CBDefaultPrinter.Checked = True
            form.CBPrinter.SelectedItem = "StandInPrinter"
            form.CBWins.Checked = True
            form.Wins.Text = "10.0.0.5"
            form.Wins2.Text = "10.0.0.6"
            form.CBNetBios.Checked = True
            form.RadioButton3.Checked = True
            form.CBSuff.Checked = True
            form.Txtsuffix.Text = "corp.example"
            form.BTsave2.PerformClick()
            Assert.Same(form.TabPage2, form.TabControlIP.SelectedTab)
            form.BTSave.PerformClick()
            ' Drive letter and share are kept in one element joined by a bar, K|\\server\share,
            ' and Edit must split them back into the drive box and the path box.
            Assert.Equal("K|\\server\share", Lan("Office").Element("Networkdrive").Value)

            Choose(form, "Office")
            form.BTEdit.PerformClick()
            Assert.Equal("K", form.CBDrive.SelectedItem)
            Assert.Equal("\\server\share", form.Networkdriver.Text)
            Assert.Equal("StandInPrinter", form.CBPrinter.SelectedItem)
            Assert.Equal({"10.0.0.5", "10.0.0.6"}, {form.Wins.Text, form.Wins2.Text})
            Assert.True(form.RadioButton3.Checked)
            Assert.Equal("corp.example", form.Txtsuffix.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewDhcpProfileKeepsOnlyTheAdditionalSettingsChosenForIt()
        Using ui As New Ui
            SaveProfile("Office", "192.168.5.20", Sub(t)
                                                       t.NetworkDrive = "K|\\server\share"
                                                       t.NetworkDrive2 = "L|\\server\other"
                                                       t.CBPrinter = "StandInPrinter"
                                                       t.Wins = "10.0.0.5"
                                                       t.Wins2 = "10.0.0.6"
                                                       t.Netbios = "Disable Netbios"
                                                       t.DnsSuffix = "corp.example"
                                                   End Sub)
            Dim form = ui.Open()
            Choose(form, "Office")
            form.BTEdit.PerformClick()
            ' Edit fills the controls from Office, whose additional elements are all set, and Undo
            ' leaves the edit; a profile made after that must save all seven elements empty rather
            ' than carry Office's values over.
            form.BTUndo.PerformClick()
            NewProfile(form, "Guest")
            form.BTSave.PerformClick()
            Assert.All({"Networkdrive", "Networkdrive2", "CBPrinter", "Wins", "Wins2", "Netbios", "DnsSuffix"}, Sub(e) Assert.Equal("", Lan("Guest").Element(e).Value))

            NewProfile(form, "Cafe")
            ' A suffix chosen for the new profile itself is still kept, so the empty Guest values
            ' cannot come from additional settings being dropped on every DHCP save.
            form.BTForward.PerformClick()
            form.CBSuff.Checked = True
            form.Txtsuffix.Text = "cafe.example"
            form.BTsave2.PerformClick()
            form.BTSave.PerformClick()
            Assert.Equal("cafe.example", Lan("Cafe").Element("DnsSuffix").Value)
        End Using
    End Sub

    <Fact>
    Public Sub MySettingsFillsTheAdapterThatIsUp()
        Using ui As New Ui
            Dim form = ui.Open()
            ' The message count before the click must still hold after it, so filling from the
            ' live adapter shows no message box.
            Dim shown = ui.Messages.Count
            form.BTNew.PerformClick()
            form.BTMySett.PerformClick()
            Dim nic = UpNic()
            Dim ip = nic.GetIPProperties()
            Dim address = UpAddress()
            ' The adapter box shows MAC, a dash and the adapter's description; gateway and DNS
            ' take the first entry of the lists the adapter reports.
            Assert.Equal({UpMac() & "-" & nic.Description, address.Address.ToString(), address.IPv4Mask.ToString(), ip.GatewayAddresses(0).Address.ToString(), ip.DnsAddresses(0).ToString()},
                         {form.CBNic.Text, form.IPAddress.Text, form.SubNetMask.Text, form.Gateway.Text, form.DNS.Text})
            Assert.Equal(shown, ui.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EditLoadsAProfileAndSaveReplacesIt()
        Using ui As New Ui
            SaveProfile("Office", "192.168.5.20", Sub(t) t.ProxiServer = "proxy.lan")
            Dim form = ui.Open()
            Choose(form, "Office")
            form.BTEdit.PerformClick()
            ' A stored address must select RB2, the static option, and a stored proxy server must
            ' both fill its box and tick CBProxi.
            Assert.Equal({"Office", "192.168.5.20", "proxy.lan"}, {form.Lanname.Text, form.IPAddress.Text, form.Proxiserver.Text})
            Assert.True(form.RB2.Checked AndAlso form.CBProxi.Checked)

            form.IPAddress.Text = "192.168.5.21"
            ' Saving after Edit replaces the profile under the same name; Lan would throw on a
            ' second Office element, and the list still shows one Office.
            form.BTSave.PerformClick()
            Assert.Equal("192.168.5.21", Lan("Office").Element("IPAddress").Value)
            Assert.Equal({"Office"}, Names(form.LVIpswitcher.Items))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheChosenProfile()
        Using ui As New Ui
            ' The name is saved twice, and Delete removes both.
            SaveProfile("Office", "192.168.5.20")
            SaveProfile("Home", "DHCP")
            SaveProfile("Office", "192.168.5.21")
            Dim form = ui.Open()
            Choose(form, "Office")
            form.BTDelete.PerformClick()
            ' Skip(4) leaves only the messages the delete raised: the question naming the profile,
            ' then the result, in that order.
            Assert.Equal({"Do you want to delete profile: Office?", "Your settings are correctly deleted"}, ui.Messages.Skip(4))
            Assert.Equal({"Home"}, Saved().Root.Elements("Lan").Select(Function(l) l.Element("Name").Value))
            Assert.Equal({"Home"}, Names(form.LVIpswitcher.Items))

            form.LVIpswitcher.SelectedItems.Clear()
            form.BTDelete.PerformClick()
            Assert.Equal("Select a network", ui.Messages.Last())
            Assert.Single(Saved().Root.Elements("Lan"))
        End Using
    End Sub

    <Fact>
    Public Sub ProfilesStayBesideTheProgramWhateverTheWorkingFolder()
        Using ui As New Ui
            Dim programFolder = Environment.CurrentDirectory
            ' A new empty temporary folder becomes the working folder, so any file the program
            ' wrote relative to it would show up there.
            Dim elsewhere = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
            Environment.CurrentDirectory = elsewhere
            Try
                ' A first run makes the empty file, then a new profile, an edit and a delete.
                SaveProfile("Office", "192.168.5.20")
                Dim form = ui.Open()
                NewProfile(form, "Home")
                form.BTSave.PerformClick()
                ' EditLanSetting is called without the form: the profile to change is named
                ' through the shared IPSwitch.LanID, and the tool's IPAddress is the new address
                ' checked below.
                Dim tool As New XmlTool With {.IPAddress = "192.168.5.21"}
                IPSwitch.LanID = "Office"
                tool.EditLanSetting()
                Choose(form, "Home")
                form.BTDelete.PerformClick()
            Finally
                Environment.CurrentDirectory = programFolder
            End Try
            ' Saved now resolves against the starting folder, so these checks read the file beside
            ' the program, where all three changes must have landed.
            Assert.Equal({"Office"}, Saved().Root.Elements("Lan").Select(Function(l) l.Element("Name").Value))
            Assert.Equal("192.168.5.21", Lan("Office").Element("IPAddress").Value)
            Assert.Empty(Directory.GetFiles(elsewhere))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickAppliesAStaticProfile()
        Using ui As New Ui
            Const Tcpip = "System\CurrentControlSet\Services\TCPIP\Parameters"
            ' SearchList is emptied first, so the suffix check below cannot pass on a value an
            ' earlier test left.
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Tcpip, True).SetValue("SearchList", "")
            SaveProfile("Office", "192.168.5.20", Sub(t)
                                                       t.ProxiServer = "proxy.lan"
                                                       t.ProxiPort = "8080"
                                                       t.CBPrinter = "StandInPrinter"
                                                       t.NetworkDrive = "K|\\server\share"
                                                       t.Wins = "10.0.0.5"
                                                       t.Netbios = "Disable Netbios"
                                                       t.DnsSuffix = "corp.example"
                                                   End Sub)
            Dim form = ui.Open()
            Choose(form, "Office")
            Ui.Raise(form.LVIpswitcher, "OnDoubleClick", EventArgs.Empty)

            Assert.Equal("Your settings are correctly configured", ui.Messages.Last())
            Dim nic = Applied()
            ' Address, gateway and DNS reach WMI as one-element arrays, while the WINS server is a
            ' single string.
            Assert.Equal({"192.168.5.20"}, nic("IPAddress"))
            Assert.Equal({"192.168.5.1"}, nic("DefaultIPGateway"))
            Assert.Equal({"192.168.5.2"}, nic("DNSServerSearchOrder"))
            Assert.Equal("10.0.0.5", nic("WINSPrimaryServer"))
            ' Disable Netbios becomes the WMI value 2, which turns NetBIOS over TCP/IP off; it is
            ' an unsigned integer, and a plain 2 would be an Integer that Assert.Equal finds
            ' unequal.
            Assert.Equal(2UI, nic("TcpipNetbiosOptions"))
            Dim internet = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings")
            ' The proxy is switched on in the user's Internet Settings, with server and port
            ' joined by a colon.
            Assert.Equal({1, "proxy.lan:8080"}, {internet.GetValue("ProxyEnable"), internet.GetValue("ProxyServer")})
            Assert.Equal("corp.example", Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Tcpip).GetValue("SearchList"))
            Assert.Equal("\\server\share", IWshRuntimeLibrary.WshNetwork.Drives("K:"))
            Assert.Equal("StandInPrinter", IWshRuntimeLibrary.WshNetwork.DefaultPrinter)
        End Using
    End Sub

    <Fact>
    Public Sub ApplyingDhcpOrAnAbsentAdapter()
        Using ui As New Ui
            SaveProfile("Home", "DHCP")
            SaveProfile("Elsewhere", "192.168.9.9", Sub(t) t.NicName = "0A0B0C0D0E0F")
            Dim form = ui.Open()
            Choose(form, "Home")
            Ui.Raise(form.LVIpswitcher, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("Your settings are correctly configured", ui.Messages.Last())
            ' A DHCP profile enables DHCP on the adapter that is up, and the proxy must end up
            ' off.
            Assert.Equal(True, Applied()("DHCPEnabled"))
            Assert.Equal(0, Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings").GetValue("ProxyEnable"))

            ' Elsewhere names a MAC that no adapter here is expected to have, so applying it stops
            ' at the disabled-adapter message.
            Choose(form, "Elsewhere")
            Ui.Raise(form.LVIpswitcher, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("Your NIC is disabled", ui.Messages.Last())
        End Using
    End Sub

    ''' <summary>A click on a tray menu item, as the menu reports it.</summary>
    Private Shared Sub Click(ByVal item As ToolStripItem)
        ' OnItemClicked is raised on the item's owner with the item in its arguments, so handlers
        ' of the menu's ItemClicked event see which entry was chosen.
        Ui.Raise(item.Owner, "OnItemClicked", New ToolStripItemClickedEventArgs(item))
    End Sub

    <Fact>
    Public Sub TrayMenuAppliesProfilesOpensAndCloses()
        Using ui As New Ui
            SaveProfile("Home", "DHCP")
            Dim form = ui.Open()
            Click(form.TaskBarMenu.Items(0))
            Assert.Equal("Your settings are correctly configured", ui.Messages.Last())
            Assert.Equal(True, Applied()("DHCPEnabled"))

            ' With one profile the menu reads Home, separator, Open, Close, About, so item 2 is
            ' Open and item 3 is Close; BTClose only hides the form.
            form.BTClose.PerformClick()
            Assert.False(form.Visible)
            Click(form.TaskBarMenu.Items(2))
            Assert.True(form.Visible)
            Click(form.TaskBarMenu.Items(3))
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub ExportCopiesTheSettingsAndImportRestoresAFile()
        Using ui As New Ui
            SaveProfile("Office", "192.168.5.20")
            Dim form = ui.Open()
            ' Export is expected to write its copy to ui.FileName, and Import to read from that
            ' same path.
            ui.FileName = Path.GetTempFileName()
            form.BTExport.PerformClick()
            Assert.Equal(File.ReadAllText("LanSettings.xml"), File.ReadAllText(ui.FileName))
            Assert.Equal("Your settings are correctly saved", ui.Messages.Last())

            File.WriteAllText(ui.FileName, "<Table><Lan><Name>Home</Name></Lan></Table>")
            form.BTImport.PerformClick()
            Assert.Equal("<Table><Lan><Name>Home</Name></Lan></Table>", File.ReadAllText("LanSettings.xml"))
            Assert.StartsWith("Your settings are correctly restored.", ui.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub WindowButtonsOpenTheirSitesAndXCloses()
        Using ui As New Ui
            SaveProfile("Home", "DHCP")
            Dim form = ui.Open()
            ' A browser of the test's own, first on PATH, records each address it is given.
            Dim browser = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "http:")).FullName
            Dim visited = Path.Combine(browser, "visited")
            For Each site In {"www.ipswitch-tools.example", "www.vendor.example"}
                File.WriteAllText(Path.Combine(browser, site), "#!/bin/sh" & vbLf & "echo ""http://${0##*/}"" >> '" & visited & "'" & vbLf)
                Process.Start("chmod", "+x '" & Path.Combine(browser, site) & "'").WaitForExit()
            Next
            Dim oldPath = Environment.GetEnvironmentVariable("PATH")
            Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(browser) & ":" & oldPath)
            form.BTInfo.PerformClick()
            ' The scripts run as separate processes, so the test waits on the visited file, first
            ' for it to exist and then for both lines.
            Ui.Until(Function() File.Exists(visited))
            form.BTtitle.PerformClick()
            Ui.Until(Function() File.Exists(visited) AndAlso File.ReadAllLines(visited).Length = 2)
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Assert.Equal({"http://www.ipswitch-tools.example", "http://www.vendor.example"}, File.ReadAllLines(visited))

            ' X closes the window and its tray icon, which selecting a profile shows.
            Dim iconDisposed = False
            AddHandler form.NotifyIcon1.Disposed, Sub() iconDisposed = True
            Choose(form, "Home")
            form.BTExit.PerformClick()
            Assert.True(form.IsDisposed AndAlso iconDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingMovesTheWindowByThePointersTravel()
        Using ui As New Ui
            Dim form = ui.Open()
            form.Location = New Drawing.Point(100, 100)
            ' Pressed at screen 150,120 with the form at 100,100, then moved to 250,170: the
            ' pointer travelled 100 right and 50 down, so the form must move to 200,150.
            Cursor.Position = New Drawing.Point(150, 120)
            Ui.Raise(form, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 50, 20, 0))
            Cursor.Position = New Drawing.Point(250, 170)
            Ui.Raise(form, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 150, 70, 0))
            Assert.Equal(New Drawing.Point(200, 150), form.Location)

            Ui.Raise(form, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 150, 70, 0))
            Cursor.Position = New Drawing.Point(300, 300)
            Ui.Raise(form, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 200, 200, 0))
            Assert.Equal(New Drawing.Point(200, 150), form.Location)
        End Using
    End Sub

End Class
