Imports Microsoft.Win32

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RulesTests

    ''' <summary>
    ''' Empty text fails IsValidIP but passes IsValidDns, since a DNS field may be left blank. Any
    ''' other text must pass both checks: four dotted octets, each 0 to 255, a first octet of at
    ''' least 1, and no leading zero.
    ''' </summary>
    <Fact>
    Public Sub AddressesAreFourOctetsWithoutALeadingZero()
        Assert.False(IPSwitch.IsValidIP(""))
        Assert.True(IPSwitch.IsValidDns(""))
        For Each valid In {"1.0.0.0", "192.168.5.20", "255.255.255.255"}
            Assert.True(IPSwitch.IsValidIP(valid) AndAlso IPSwitch.IsValidDns(valid), valid)
        Next
        For Each invalid In {"0.1.2.3", "256.1.1.1", "1.2.3.256", "01.2.3.4", "1.2.3", "1.2.3.4.5", "a.b.c.d"}
            Assert.False(IPSwitch.IsValidIP(invalid) OrElse IPSwitch.IsValidDns(invalid), invalid)
        Next
    End Sub

    ''' <summary>
    ''' Check_IPtext returns True for a key the box must reject, so digits, the dot and backspace
    ''' (Chr(8)) give False, while a letter or a space gives True.
    ''' </summary>
    <Fact>
    Public Sub AddressBoxesTakeDigitsDotsAndBackspaceOnly()
        Assert.Equal({False, False, False, True, True}, {"7", ".", Chr(8), "a", " "}.Select(Function(key) IPSwitch.Check_IPtext(key)))
    End Sub

    ''' <summary>
    ''' RequireField gives 0 for empty or whitespace-only text and 1 otherwise. GetMAC keeps only
    ''' the address before the first hyphen of an adapter entry.
    ''' </summary>
    <Fact>
    Public Sub BlankFieldsAndAdapterEntries()
        Assert.Equal({0, 0, 1}, {"", "   ", "x"}.Select(Function(text) CInt(IPSwitch.RequireField(text))))
        Assert.Equal("02FC00000001", IPSwitch.GetMAC("02FC00000001-Gigabit - Port 2"))
    End Sub

    ''' <summary>
    ''' Starting from "b.local,A.LOCAL,b.local", adding "a.local" puts it first. The
    ''' case-insensitive match A.LOCAL and the second b.local are dropped, which leaves
    ''' "a.local,b.local". An empty list simply becomes the new suffix.
    ''' </summary>
    <Fact>
    Public Sub NewSuffixesComeFirstAndOldOnesFollowOnce()
        Const Tcpip = "System\CurrentControlSet\Services\TCPIP\Parameters"
        Registry.LocalMachine.OpenSubKey(Tcpip, True).SetValue("SearchList", "b.local,A.LOCAL,b.local")
        IPSwitch.suffix("a.local")
        Assert.Equal("a.local,b.local", Registry.LocalMachine.OpenSubKey(Tcpip).GetValue("SearchList"))

        Registry.LocalMachine.OpenSubKey(Tcpip, True).SetValue("SearchList", "")
        IPSwitch.suffix("corp.example")
        Assert.Equal("corp.example", Registry.LocalMachine.OpenSubKey(Tcpip).GetValue("SearchList"))
    End Sub

    ''' <summary>
    ''' The profiles are saved as b, c, a but are read back sorted. LanID picks which profile fills
    ''' the tool's fields, here c with its suffix. The one-slot names array is resized by ImportXML,
    ''' not appended to.
    ''' </summary>
    <Fact>
    Public Sub ImportSortsTheNamesAndLoadsTheChosenProfile()
        Using ui As New Ui
            SaveProfile("b", "10.0.0.2")
            SaveProfile("c", "10.0.0.3", Sub(t) t.DnsSuffix = "c.example")
            SaveProfile("a", "10.0.0.1")
            Dim tool As New XmlTool
            Dim names(0) As String
            IPSwitch.LanID = "c"
            tool.ImportXML("LanSettings.xml", names)
            Assert.Equal({"a", "b", "c"}, names)
            Assert.Equal({"10.0.0.3", "c.example"}, {tool.IPAddress, tool.DnsSuffix})

            ' A file with no profile leaves no name from the last read.
            File.WriteAllText("LanSettings.xml", "<Table />")
            tool.ImportXML("LanSettings.xml", names)
            Assert.Equal(New String() {Nothing}, names)
        End Using
    End Sub

    ''' <summary>
    ''' The file must come out byte for byte unchanged, and Messages holds exactly two boxes in all,
    ''' including any shown during the saves.
    ''' </summary>
    <Fact>
    Public Sub DeletingAMissingNameKeepsEveryProfile()
        Using ui As New Ui
            SaveProfile("a", "10.0.0.1")
            SaveProfile("b", "10.0.0.2")
            Dim before = File.ReadAllText("LanSettings.xml")
            IPSwitch.LanID = "zz"
            Call New XmlTool().DeleteLanSetting(False)
            Assert.Equal(before, File.ReadAllText("LanSettings.xml"))
            Assert.Equal(2, ui.Messages.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Only the exact texts map to an option: "Netbios via DHCP" gives 0 and "Enable Netbios" gives
    ''' 1. Any other text leaves TcpipNetbiosOptions unwritten, which is why Applied is cleared
    ''' before each profile is applied.
    ''' </summary>
    <Fact>
    Public Sub NetbiosTextPicksTheOptionAndOtherTextLeavesIt()
        Using ui As New Ui
            SaveProfile("ViaDhcp", "192.168.5.20", Sub(t) t.Netbios = "Netbios via DHCP")
            SaveProfile("Enabled", "192.168.5.20", Sub(t) t.Netbios = "Enable Netbios")
            SaveProfile("Other", "192.168.5.20", Sub(t) t.Netbios = "netbios on")
            Dim expected As New Dictionary(Of String, Object) From {{"ViaDhcp", 0UI}, {"Enabled", 1UI}, {"Other", Nothing}}
            For Each profile In expected
                System.Management.ManagementObject.Applied.Clear()
                IPSwitch.LanID = profile.Key
                IPSwitch.SetIP(1)
                Assert.Equal("Your settings are correctly configured", ui.Messages.Last())
                Dim options As Object = Nothing
                Applied().TryGetValue("TcpipNetbiosOptions", options)
                Assert.Equal(profile.Value, options)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Leave is raised through Raise so the DNS2 check runs without focus moving. Save then reports
    ''' the field that is still invalid, and after it is corrected the same Save succeeds.
    ''' </summary>
    <Fact>
    Public Sub SaveNamesTheFieldLeftInvalid()
        Using ui As New Ui
            Dim form = ui.Open()
            form.BTNew.PerformClick()
            form.Lanname.Text = "Office"
            form.RB2.Checked = True
            form.IPAddress.Text = "192.168.5.20"
            form.SubNetMask.Text = "255.255.255.0"
            form.DNS2.Text = "300.1.1.1"
            Ui.Raise(form.DNS2, "OnLeave", EventArgs.Empty)
            form.BTSave.PerformClick()
            Assert.Equal("Insert DNS2", ui.Messages.Last())

            form.DNS2.Text = "192.168.5.3"
            Ui.Raise(form.DNS2, "OnLeave", EventArgs.Empty)
            form.BTSave.PerformClick()
            Assert.Equal("Your settings are correctly saved", ui.Messages.Last())
        End Using
    End Sub

End Class
