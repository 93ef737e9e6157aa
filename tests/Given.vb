Imports System.Net.NetworkInformation

''' <summary>What the tests start from: this machine's adapter that is up, and saved profiles.</summary>
Friend Module Given
    ''' <summary>The first Ethernet or wireless adapter that is up.</summary>
    Public Function UpNic() As NetworkInterface
        Return NetworkInterface.GetAllNetworkInterfaces().First(Function(nic) nic.OperationalStatus = OperationalStatus.Up AndAlso
            (nic.NetworkInterfaceType = NetworkInterfaceType.Ethernet OrElse nic.NetworkInterfaceType = NetworkInterfaceType.Wireless80211))
    End Function

    ''' <summary>The MAC of UpNic, as GetNICNames writes it.</summary>
    Public Function UpMac() As String
        Return UpNic().GetPhysicalAddress().ToString()
    End Function

    ''' <summary>The IPv4 address of UpNic, with its mask.</summary>
    Public Function UpAddress() As UnicastIPAddressInformation
        Return UpNic().GetIPProperties().UnicastAddresses.First(Function(a) a.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork)
    End Function

    ''' <summary>The same MAC as the WMI stand-in keys it, AA:BB:CC:DD:EE:FF.</summary>
    Public Function Applied() As Dictionary(Of String, Object)
        Dim mac = UpMac()
        Return System.Management.ManagementObject.Applied(String.Join(":", Enumerable.Range(0, 6).Select(Function(i) mac.Substring(2 * i, 2))))
    End Function

    ''' <summary>Saves a static profile on the up adapter through XmlTool, as Save does.</summary>
    Public Sub SaveProfile(ByVal name As String, ByVal ip As String, Optional ByVal setUp As Action(Of XmlTool) = Nothing)
        Dim tool As New XmlTool
        tool.ReadXmlSettings(0, "")
        tool.NicName = UpMac()
        tool.IPAddress = ip
        tool.SubNetMask = "255.255.255.0"
        tool.Gateway = "192.168.5.1"
        tool.Dns = "192.168.5.2"
        If setUp IsNot Nothing Then setUp(tool)
        IPSwitch.LanID = name
        tool.AddLanSetting()
    End Sub

    Public Function Names(ByVal items As IEnumerable) As String()
        Return items.Cast(Of Object)().Select(Function(item) CStr(CallByName(item, "Text", CallType.Get))).ToArray()
    End Function
End Module
