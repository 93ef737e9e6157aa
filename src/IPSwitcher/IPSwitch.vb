' Switches a Windows network adapter between a stored static profile and DHCP, applies user
' settings that go with the profile, and reads back current adapter details. SetIP(mode) loads the
' profile through XmlTool, sets the default printer and maps drives, then walks the WMI adapter
' configurations. For the adapter whose MAC matches, it applies either static IP, gateway and DNS
' or DHCP, and then WINS, proxy, NetBIOS and DNS suffix through the helper setters. Adapters are
' identified everywhere by the MAC as uppercase hex with no separators, the same form GetNICNames
' and GetMAC produce. Module-level fields carry shared state between calls: adapter values from
' MyLanSetting, the drive split, the last ping result and the last file read.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Reflection
Imports System.Collections
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Imports System
Imports IWshRuntimeLibrary

Namespace IPSwitcher
Module IPSwitch
    ''' <summary>
    ''' Single shared profile holder; SetIP and AdditionalSettings read its fields (NicName,
    ''' IPAddress, Dns, Wins, ProxiServer and so on) only after SetIP has called ReadXmlSettings on
    ''' it.
    ''' </summary>
    Private XmlTool As New XmlTool
    ''' <summary>
    ''' Passed unchanged to ReadXmlSettings in SetIP, so whatever it holds at that moment selects
    ''' the profile that is applied.
    ''' </summary>
    Public LanID As String
    ''' <summary>
    ''' Written only by MyLanSetting, from the first adapter that is up and not loopback; if that
    ''' method fails part way, the fields already assigned keep their new values and the rest keep
    ''' their old ones.
    ''' </summary>
    Public MyNic, MyIpaddress, MySubnetmask, MyGateway, MyDNS, MyDNS2 As String
    'Set IP Sub
    Public Networkpath(1) As String

    ''' <summary>
    ''' Holds the text of the last successful GetFileContents call and keeps it when a later read
    ''' fails.
    ''' </summary>
    Public strContents As String

    Public Function App_Path() As String
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function '//AppPath
    ''' <summary>
    ''' Returns False for digits, "." and backspace (ControlChars.Back), which belong in an IP box,
    ''' and True for any other keystroke.
    ''' </summary>
    Public Function Check_IPtext(ByVal Varip As String) As Boolean
        ' Or does not short-circuit, so Asc runs on every call even after IsNumeric succeeds; an
        ' empty string makes Asc raise an ArgumentException instead of returning a result.
        If IsNumeric(Varip) = True Or Varip = "." Or Varip = ControlChars.Back & ControlChars.Back Or Asc(Varip) = Asc(ControlChars.Back) Then
            Return False
        Else
            Return True
        End If
    End Function '//Check_IPtext

#Region "IP Validations"
    Public Function IsValidDns(ByVal addr As String) As Boolean ' Rgs
        Dim Strexpr As String
        Dim passed As Boolean
        Strexpr = "^([1-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])(\.([0-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])){3}$"
        Dim myRegEx As RegEx = New RegEx(Strexpr)
        If addr = "" Then
            passed = True
        Else
            passed = myRegEx.IsMatch(addr, 0)
        End If
        Return passed
    End Function
    ''' <summary>
    ''' Same pattern as IsValidDns, but an empty string is rejected. IPv6 text such as "fe80::1"
    ''' never matches, which MyLanSetting relies on to skip IPv6 entries.
    ''' </summary>
    Public Function IsValidIP(ByVal addr As String) As Boolean ' Rgs
        Dim Strexpr As String
        Dim passed As Boolean
        Strexpr = "^([1-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])(\.([0-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])){3}$"
        Dim myRegEx As RegEx = New RegEx(Strexpr)
        If addr = "" Then
            passed = False
        Else
            passed = myRegEx.IsMatch(addr, 0)
        End If
        Return passed
    End Function
#End Region

#Region "SetIP"
    ''' <summary>
    ''' iMode 1 applies the stored static settings, 2 switches to DHCP; any other value still runs
    ''' the profile load, AdditionalSettings and the SetTcpipNetbios call but changes nothing else.
    ''' </summary>
    Public Sub SetIP(ByVal iMode As Integer)
        Dim objMC As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim objMOC As ManagementObjectCollection = objMC.GetInstances()
        Dim objMO As ManagementObject
        Dim Nic_enabled As Byte
        Dim aryDns() As String = {}

        ' The load must come first, because AdditionalSettings and every branch below read XmlTool
        ' fields. AdditionalSettings sits outside the Try, so a printer or drive error reaches the
        ' caller before any adapter is touched.
        XmlTool.ReadXmlSettings(1, IPSwitch.LanID)
        AdditionalSettings()

        For Each objMO In objMOC

            Try

                ' WMI reports the MAC as "00:1A:2B:3C:4D:5E"; removing the colons gives
                ' "001A2B3C4D5E", the same form PhysicalAddress.ToString yields in GetNICNames,
                ' which lets the stored NicName match.
                If Replace(objMO("MacAddress"), ":", "") = XmlTool.NicName Then
                    ' Nic_enabled becomes 1 only for a matching adapter with IP enabled; if no
                    ' adapter matches, or the match has IP disabled, it stays 0 and the "disabled"
                    ' message follows the loop.
                    If objMO("IPEnabled") = True Then
                        Nic_enabled = 1
                        objMO.InvokeMethod("SetTcpipNetbios", Nothing)
                        Select Case iMode
                            Case 1
                                ' Set IP Address
                                SetIP(XmlTool.NicName, XmlTool.IPAddress, XmlTool.SubNetMask)
                                ' Set Gateway
                                setGateway(XmlTool.NicName, XmlTool.Gateway)
                                'Set DNS address
                                If Len(Trim(XmlTool.Dns2)) = 0 Then
                                    ReDim Preserve aryDns(0)
                                    aryDns(0) = XmlTool.Dns
                                Else
                                    ReDim Preserve aryDns(1)
                                    aryDns(0) = XmlTool.Dns
                                    aryDns(1) = XmlTool.Dns2
                                End If
                                setDNS(XmlTool.NicName, aryDns)
                                'Set Wins address
                                If Len(Trim(XmlTool.Wins)) > 0 Then
                                    setWINS(XmlTool.NicName, XmlTool.Wins, XmlTool.Wins2)
                                End If
                                'Set Proxi
                                If Len(Trim(XmlTool.ProxiServer)) > 0 Then
                                    EnableProxy(XmlTool.ProxiServer, XmlTool.ProxiPort, True)
                                Else
                                    DisableProxy()
                                End If
                                'Set Netbios to Disable
                                If Len(Trim(XmlTool.Netbios)) > 0 Then
                                    ' The three accepted texts map to the WMI TcpipNetbiosOptions
                                    ' values 0 (setting from DHCP), 1 (enabled) and 2 (disabled);
                                    ' any other non-blank text leaves NetBIOS as it is.
                                    Select Case XmlTool.Netbios
                                        Case "Netbios via DHCP"
                                            IPSwitch.setNetBios(XmlTool.NicName, 0)
                                        Case "Enable Netbios"
                                            IPSwitch.setNetBios(XmlTool.NicName, 1)
                                        Case "Disable Netbios"
                                            IPSwitch.setNetBios(XmlTool.NicName, 2)
                                    End Select
                                End If
                                'Set suffix
                                If Len(Trim(XmlTool.DnsSuffix)) > 0 Then
                                    suffix(XmlTool.DnsSuffix)
                                End If
                                ' Reached only when every step above finished without an
                                ' exception, since the helpers rethrow into the Catch below.
                                MessageBox.Show("Your settings are correctly configured", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Case 2
                                ' Set DHCP
                                objMO.InvokeMethod("EnableDHCP", Nothing)
                                ' Invoking SetDNSServerSearchOrder without parameters clears the
                                ' static DNS list, so the adapter takes its DNS servers from DHCP.
                                objMO.InvokeMethod("SetDNSServerSearchOrder", Nothing)
                                'Set Wins address
                                If Len(Trim(XmlTool.Wins)) > 0 Then
                                    setWINS(XmlTool.NicName, XmlTool.Wins, XmlTool.Wins2)
                                End If
                                'Set Proxi
                                If Len(Trim(XmlTool.ProxiServer)) > 0 Then
                                    EnableProxy(XmlTool.ProxiServer, XmlTool.ProxiPort, True)
                                Else
                                    DisableProxy()
                                End If
                                'Set Netbios to Disable
                                If Len(Trim(XmlTool.Netbios)) > 0 Then
                                    Select Case XmlTool.Netbios
                                        Case "Netbios via DHCP"
                                            IPSwitch.setNetBios(XmlTool.NicName, 0)
                                        Case "Enable Netbios"
                                            IPSwitch.setNetBios(XmlTool.NicName, 1)
                                        Case "Disable Netbios"
                                            IPSwitch.setNetBios(XmlTool.NicName, 2)
                                    End Select
                                End If
                                'Set suffix
                                If Len(Trim(XmlTool.DnsSuffix)) > 0 Then
                                    suffix(XmlTool.DnsSuffix)
                                End If
                                MessageBox.Show("Your settings are correctly configured", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End Select
                    End If
                End If
            Catch ex As Exception
                ' The catch is per adapter: the error is shown and the loop moves on to the
                ' remaining adapter configurations.
                MessageBox.Show(ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next objMO

        If Nic_enabled = 0 Then
            MessageBox.Show("Your NIC is disabled", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Runs for both modes, before any adapter change. Each NetworkDrive value is expected as
    ''' "letter|path"; a value without "|" makes Networkpath(1) out of range and the exception
    ''' propagates.
    ''' </summary>
    Public Sub AdditionalSettings()

        ' Set Prnter
        If Len(Trim(XmlTool.CBPrinter)) > 0 Then
            SetDefaultPrinter(XmlTool.CBPrinter)
        End If
        'Map Drive
        If Len(Trim(XmlTool.NetworkDrive)) > 0 Then
            ' Example: "Z|\\server\share" splits into {"Z", "\\server\share"}, and MapDrive turns
            ' the letter into "Z:".
            Networkpath = Split(XmlTool.NetworkDrive, "|")
            MapDrive(Networkpath(0), Networkpath(1), True)
        End If
        If Len(Trim(XmlTool.NetworkDrive2)) > 0 Then
            Networkpath = Split(XmlTool.NetworkDrive2, "|")
            MapDrive(Networkpath(0), Networkpath(1), True)
        End If
    End Sub
    ''' <summary>
    ''' Like every setter below, this re-enumerates all adapter configurations and acts on each one
    ''' whose colon-free MAC equals Nic. Failures are rethrown, so the caller's Catch reports them.
    ''' </summary>
    Public Sub SetIP(ByVal Nic As String, ByVal ip_address As String, ByVal subnet_mask As String)
        Dim objNic As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim objMoc As ManagementObjectCollection = objNic.GetInstances()
        Dim objMo As ManagementObject

        For Each objMo In objMoc
            If Replace(objMo("MacAddress"), ":", "") = Nic Then
                Dim objNewIP As ManagementBaseObject
                Try
                    objNewIP = objMo.GetMethodParameters("EnableStatic")
                    ' EnableStatic takes parallel arrays; one address paired with one mask
                    ' replaces any addresses the adapter had.
                    objNewIP("IPAddress") = New String() {ip_address}
                    objNewIP("SubnetMask") = New String() {subnet_mask}
                    objMo.InvokeMethod("EnableStatic", objNewIP, Nothing)
                Catch ex As Exception
                    Throw
                End Try
            End If
        Next
    End Sub
    Public Sub setGateway(ByVal NIC As String, ByVal gateway As String)
        Dim objNic As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim objMoc As ManagementObjectCollection = objNic.GetInstances()
        Dim objMo As ManagementObject

        For Each objMo In objMoc
            If Replace(objMo("MacAddress"), ":", "") = NIC Then
                Dim objNewGateway As ManagementBaseObject
                Try
                    objNewGateway = objMo.GetMethodParameters("SetGateways")
                    objNewGateway("DefaultIPGateway") = New String() {gateway}
                    ' SetGateways pairs each gateway with one metric, so a single gateway gets a
                    ' one-element metric array, here metric 1.
                    objNewGateway("GatewayCostMetric") = New Integer() {1}
                    objMo.InvokeMethod("SetGateways", objNewGateway, Nothing)
                Catch ex As Exception
                    Throw
                End Try
            End If
        Next
    End Sub
    Public Sub setDNS(ByVal NIC As String, ByVal DNS As Array)
        Dim objNic As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim objMoc As ManagementObjectCollection = objNic.GetInstances()
        Dim objMo As ManagementObject

        For Each objMo In objMoc
            If Replace(objMo("MacAddress"), ":", "") = NIC Then
                Dim objNewDns As ManagementBaseObject
                Try
                    objNewDns = objMo.GetMethodParameters("SetDNSServerSearchOrder")
                    ' The array is passed as built by SetIP, one or two entries, and becomes the
                    ' full server search order.
                    objNewDns("DNSServerSearchOrder") = DNS
                    objMo.InvokeMethod("SetDNSServerSearchOrder", objNewDns, Nothing)
                Catch ex As Exception
                    Throw
                End Try
            End If
        Next
    End Sub
    Public Sub setWINS(ByVal NIC As String, ByVal priWINS As String, ByVal secWINS As String)
        Dim objNic As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim objMoc As ManagementObjectCollection = objNic.GetInstances()
        Dim objMo As ManagementObject

        For Each objMo In objMoc
            If Replace(objMo("MacAddress"), ":", "") = NIC Then
                Dim objNewWinsServer As ManagementBaseObject
                Try
                    objNewWinsServer = objMo.GetMethodParameters("SetWINSServer")
                    ' Both servers are sent together, so a blank secondary replaces whatever
                    ' secondary was configured before.
                    objNewWinsServer.SetPropertyValue("WINSPrimaryServer", priWINS)
                    objNewWinsServer.SetPropertyValue("WINSSecondaryServer", secWINS)
                    objMo.InvokeMethod("SetWINSServer", objNewWinsServer, Nothing)
                Catch ex As Exception
                    Throw
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' NBActive is the TcpipNetbiosOptions value chosen in SetIP: 0, 1 or 2.
    ''' </summary>
    Public Sub setNetBios(ByVal NIC As String, ByVal NBActive As UInt32)
        Dim objNic As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim objMoc As ManagementObjectCollection = objNic.GetInstances()
        Dim objMo As ManagementObject

        For Each objMo In objMoc
            If Replace(objMo("MacAddress"), ":", "") = NIC Then
                Dim objNewNetBios As ManagementBaseObject
                Try
                    objNewNetBios = objMo.GetMethodParameters("SetTcpipNetbios")
                    objNewNetBios("TcpipNetbiosOptions") = NBActive
                    objMo.InvokeMethod("SetTcpipNetbios", objNewNetBios, Nothing)
                Catch ex As Exception
                    Throw
                End Try
            End If
        Next
    End Sub
#End Region

#Region "NIC INFO"
    ''' <summary>
    ''' Builds entries of the form "MAC-Description", e.g. "001A2B3C4D5E-Adapter". TipoOp 1 lists
    ''' every wireless and Ethernet adapter; any other value lists only the adapter whose MAC equals
    ''' LanMacadd.
    ''' </summary>
    Public Function GetNICNames(ByVal TipoOp As Byte, Optional ByVal LanMacadd As String = "") As ArrayList
        ' 0 Single NIC
        ' 1 Multi NIC 
        Dim NICNames As New ArrayList()
        Dim interfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        ' With no adapters the message appears and the loop adds nothing, so an empty list is
        ' returned.
        If interfaces Is Nothing OrElse interfaces.Length < 1 Then
            MessageBox.Show("NIC not Found", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        For Each nic As NetworkInterface In interfaces
            If TipoOp = 1 Then ' only Wifi or Lan 
                Select Case nic.NetworkInterfaceType.ToString
                    Case "Wireless80211"
                        NICNames.Add(nic.GetPhysicalAddress.ToString & "-" & nic.Description)
                    Case "Ethernet"
                        NICNames.Add(nic.GetPhysicalAddress.ToString & "-" & nic.Description)
                End Select
            Else
                ' Exact, case-sensitive text comparison, so LanMacadd must be in the same
                ' colon-free uppercase form.
                Select Case nic.GetPhysicalAddress.ToString
                    Case LanMacadd
                        NICNames.Add(nic.GetPhysicalAddress.ToString & "-" & nic.Description)
                End Select

            End If
        Next
        Return NICNames
    End Function
    ''' <summary>
    ''' Returns 0 for empty or whitespace-only text and 1 otherwise; the result is untyped, so
    ''' callers get an Object holding the Integer.
    ''' </summary>
    Public Function RequireField(ByVal Value As String)
        If Len(Trim(Value)) = 0 Then
            Return 0
        Else
            Return 1
        End If
    End Function
    ' On formload split nic name
    Public Function GetMAC(ByVal NIC As String)
        Dim strNic() As String
        ' Takes the text before the first "-": "001A2B3C4D5E-Adapter" gives "001A2B3C4D5E". This
        ' works because the MAC part of a GetNICNames entry never holds a dash.
        strNic = Split(NIC, "-")
        Return strNic(0)
    End Function

#End Region

#Region "Proxy"

    ''' <summary>
    ''' Writes the per-user Internet Settings key. If that key is missing, OpenSubKey returns
    ''' Nothing and the first SetValue throws.
    ''' </summary>
    Public Sub EnableProxy(ByVal ProxiServer As String, ByVal ProxiPort As String, ByVal BypassLocal As Boolean)
        Dim Proxiregistry As Microsoft.Win32.RegistryKey
        Proxiregistry = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        ' With DWord kind the Boolean is converted to an integer, so True is stored as 1.
        Proxiregistry.SetValue("ProxyEnable", True, RegistryValueKind.DWord)
        ' Server and port are joined with a colon, e.g. "proxy.local" and "8080" give
        ' "proxy.local:8080".
        Proxiregistry.SetValue("ProxyServer", ProxiServer & ":" & ProxiPort, RegistryValueKind.String)
        If BypassLocal = True Then
            ' "<local>" tells the proxy settings to bypass local addresses; with BypassLocal False
            ' the override is deleted, and a missing value raises no error because of the False
            ' argument.
            Proxiregistry.SetValue("ProxyOverride", "<local>", RegistryValueKind.String)
        Else
            Proxiregistry.DeleteValue("ProxyOverride", False)
        End If
        Proxiregistry.Close()
    End Sub
    ''' <summary>
    ''' Only ProxyEnable is set to 0; ProxyServer and ProxyOverride stay in the registry unchanged.
    ''' </summary>
    Public Sub DisableProxy()
        Dim Proxiregistry As Microsoft.Win32.RegistryKey
        Proxiregistry = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        Proxiregistry.SetValue("ProxyEnable", False, RegistryValueKind.DWord)

        Proxiregistry.Close()
    End Sub
#End Region

#Region "Get Network Information"

    ''' <summary>
    ''' Fills the My* fields from the first adapter that is neither Down nor loopback and then
    ''' stops. Any exception, such as a missing address or DNS entry, is shown in a message box and
    ''' leaves the remaining fields unassigned.
    ''' </summary>
    Public Sub MyLanSetting()
        Dim interfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        Try
            If interfaces Is Nothing OrElse interfaces.Length < 1 Then
                MessageBox.Show("NIC not Found", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            For Each nic As NetworkInterface In interfaces
                ' Status is compared as text, so only the exact "Down" state is skipped; other
                ' non-Up states are still read.
                If nic.OperationalStatus.ToString = "Down" Or nic.NetworkInterfaceType = NetworkInterfaceType.Loopback Then
                    Continue For
                Else
                    MyNic = nic.GetPhysicalAddress.ToString & "-" & nic.Description
                    ' Entry 0 is used when it is IPv4. An IPv6 entry like "fe80::1%4" fails
                    ' IsValidIP, so entry 1 is taken instead, which assumes the adapter has a
                    ' second address.
                    If IPSwitch.IsValidIP(nic.GetIPProperties.UnicastAddresses(0).Address.ToString) = True Then
                        MyIpaddress = nic.GetIPProperties.UnicastAddresses(0).Address.ToString
                    Else
                        MyIpaddress = nic.GetIPProperties.UnicastAddresses(1).Address.ToString
                    End If
                    If IPSwitch.IsValidIP(nic.GetIPProperties.UnicastAddresses(0).IPv4Mask.ToString) = True Then
                        MySubnetmask = nic.GetIPProperties.UnicastAddresses(0).IPv4Mask.ToString
                    Else
                        MySubnetmask = nic.GetIPProperties.UnicastAddresses(1).IPv4Mask.ToString
                    End If

                    ' An adapter without a gateway throws here, and the catch below reports it.
                    ' Only the first adapter that is neither Down nor loopback is read, because of
                    ' the Exit Sub.
                    MyGateway = nic.GetIPProperties.GatewayAddresses(0).Address.ToString
                    ' One DNS server leaves MyDNS2 empty; with two or more, the first two are
                    ' kept. With none, index 0 throws and the catch reports it.
                    If nic.GetIPProperties.DnsAddresses.Count = 1 Then
                        MyDNS = nic.GetIPProperties.DnsAddresses(0).ToString
                        MyDNS2 = ""
                    Else
                        MyDNS = nic.GetIPProperties.DnsAddresses(0).ToString
                        MyDNS2 = nic.GetIPProperties.DnsAddresses(1).ToString
                    End If
                    ' Leaving here skips every later adapter, so only one adapter's values are
                    ' ever stored.
                    Exit Sub
                End If ' End if Down
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PeldeVia Switcher12", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Get printers"
    ''' <summary>
    ''' Returns the installed printer names in the order the printing API lists them; an empty list
    ''' means no printers are installed.
    ''' </summary>
    Public Function Get_Printers() As ArrayList
        'Declare variables
        Dim strPrinter As String
        Dim strPrinters As New ArrayList()
        '// Loop through the printers and add them To a list
        For Each strPrinter In PrinterSettings.InstalledPrinters ' <- PrinterSettings is a class of the Printing namespace 
            'Add current printer to the list
            strPrinters.Add(strPrinter)
        Next
        Get_Printers = strPrinters
    End Function


    ''' <summary>
    ''' Sets the system default printer by name through the WScript.Network COM object and mirrors
    ''' it into a local PrintDocument.
    ''' </summary>
    Public Sub SetDefaultPrinter(ByVal strPrinterName As String)
        Dim prtLetter As Printing.PrintDocument = New Printing.PrintDocument()
        Dim prtOLD As String
        Dim Net As Object
        Try
            ' The current default is captured before any change so that the Catch can try to
            ' restore it.
            prtOLD = prtLetter.PrinterSettings.PrinterName
            Net = CreateObject("WScript.Network")
            Net.SetDefaultPrinter(strPrinterName)
            prtLetter.PrinterSettings.PrinterName = strPrinterName
        Catch exc As Exception
            ' On any failure the previous default is set again before the error is shown; if this
            ' call also fails, that exception leaves the method.
            Net.SetDefaultPrinter(prtOLD)
            MessageBox.Show(exc.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Net = Nothing
            prtLetter = Nothing
        End Try
    End Sub
#End Region

#Region "Map Network Drive"
    ''' <summary>
    ''' Takes the bare letter, e.g. "Z", and frees that letter before mapping so an existing mapping
    ''' is replaced.
    ''' </summary>
    Public Sub MapDrive(ByVal driveLetter As String, ByVal networkPath As String, ByVal isPersistent As Boolean)
        Dim net As New WshNetwork()
        Try
            ' The drive letter gains its colon here, e.g. "Z" becomes "Z:", which is the form both
            ' DisconnectDrive and MapNetworkDrive expect.
            driveLetter += ":"
            DisconnectDrive(driveLetter, True, True)
            ' isPersistent keeps the mapping in the user profile. Errors are swallowed; a COM
            ' object is released on both paths.
            net.MapNetworkDrive(driveLetter, networkPath, isPersistent)
            If Not net Is Nothing AndAlso Marshal.IsComObject(net) Then
                'If is still active then release the COM object.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(net)
                'Dispose the object.
                net = Nothing
            End If
        Catch ex As Exception
            If Not net Is Nothing AndAlso Marshal.IsComObject(net) Then
                'If is still active then release the COM object.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(net)
                'Dispose the object.
                net = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Both callers pass the letter with its colon, e.g. "Z:".
    ''' </summary>
    Public Sub DisconnectDrive(ByVal driveLetter As String, ByVal willForce As Boolean, ByVal isPersistent As Boolean)
        Dim net As New WshNetwork()
        ' "Z:" exists only while the letter resolves; otherwise nothing is removed. A failed
        ' removal propagates after a COM object is released.
        If Directory.Exists(driveLetter) Then
            Try
                net.RemoveNetworkDrive(driveLetter, willForce, isPersistent)
            Finally
                If Not net Is Nothing AndAlso Marshal.IsComObject(net) Then
                    'If is still active then release the COM object.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(net)
                    'Dispose the object.
                    net = Nothing
                End If
            End Try
        End If
    End Sub
#End Region

#Region "Goping"
    ''' <summary>
    ''' Result of one ping: IsAvailable and ErrorMsg describe the outcome, while Pbytes and PTTl are
    ''' filled only on success and Ex only when Send throws.
    ''' </summary>
    Public Structure PingResult
        Public IsAvailable As Boolean
        Public ErrorMsg As String
        Public Pbytes As String
        Public PTime As String
        Public PTTl As String
        Public Ex As Exception
    End Structure
    ''' <summary>
    ''' A single module-level instance is returned by every Goping call, so fields not assigned in a
    ''' call keep their earlier values; for example, after a success then a timeout, Pbytes still
    ''' reads 32.
    ''' </summary>
    Public result As New PingResult
    ''' <summary>
    ''' Rejects the address with the same pattern as IsValidIP before sending, so host names and
    ''' IPv6 addresses return "Invalid IP Address" without a ping.
    ''' </summary>
    Public Function Goping(ByVal IPAddress As String) As PingResult
        If Not IPSwitch.IsValidIP(IPAddress) Then
            result.IsAvailable = False
            result.ErrorMsg = "Invalid IP Address"
            Return result
        End If
        Dim oPing As New Ping
        Dim oPingOpt As New PingOptions
        oPingOpt.DontFragment = True
        ' Thirty-two ASCII letters give a 32-byte payload, which is what Pbytes reports on
        ' success.
        Dim data As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
        Dim buffer As Byte() = Encoding.ASCII.GetBytes(data)
        Dim oPingRep As PingReply
        ' Timeout is in milliseconds; replies slower than 150 ms count as failures with a TimedOut
        ' status.
        Dim timeout As Integer = 150
        Try
            oPingRep = oPing.Send(IPAddress, timeout, buffer, oPingOpt)
            If oPingRep.Status = IPStatus.Success Then
                result.IsAvailable = True
                result.ErrorMsg = ""
                result.Ex = Nothing
                ' Buffer length and TTL are numbers converted implicitly to String, e.g. 32
                ' becomes "32".
                result.Pbytes = oPingRep.Buffer.Length
                result.PTTl = oPingRep.Options.Ttl
            Else
                result.IsAvailable = False
                ' The status name, e.g. "TimedOut" or "DestinationHostUnreachable", becomes the
                ' error text.
                result.ErrorMsg = oPingRep.Status.ToString
            End If
            Return result
        Catch ex As Exception
            ' Exceptions from Send are stored in Ex with an empty message, so callers must check
            ' Ex to tell this case apart from a failed reply.
            result.IsAvailable = False
            result.ErrorMsg = ""
            result.Ex = ex
            Return result
        End Try
    End Function
#End Region


#Region "Additional"

    Function SolveIP(ByVal url As String)
        ' Initialize the list of IP addresses to be an empty string.
        Dim IPStr As String = ""
        Try
            ' Get host entry and IPAddress List.
            Dim hostInformation As IPHostEntry = Dns.Resolve(url)
            Dim address As IPAddress
            For Each address In hostInformation.AddressList
                IPStr = address.ToString
                ' Returning inside the loop means only the first entry of AddressList is ever
                ' used.
                Return IPStr  '//Return first IP
            Next
        Catch e As Exception
            ' On a resolution error, or when the address list is empty, nothing is returned and
            ' the untyped function yields Nothing.
            Console.WriteLine("Error: " + e.ToString)
        End Try
    End Function
    'Routine to determine if Mono framework is in use.
    'With earlier versions of Mono, NetworkInterface.Speed
    'is not supported (throws NotImplementedException)
    'See https://bugzilla.novell.com/show_bug.cgi?id=571832  
    Public Function DetectMono() As Boolean
        ' The result gates the Speed and IPv6 output in PrintInterfaceInformation.
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Unix, CType(128, PlatformID)
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Writes a report of every adapter to the console and changes no setting.
    ''' </summary>
    Function PrintInterfaceInformation()
        ' Read once up front, so every adapter in the report uses the same decision for the Speed
        ' line and the IPv6 block.
        Dim bMono As Boolean = DetectMono()
        ' Get information about the current machine's network settings.
        Dim computerProperties As IPGlobalProperties
        computerProperties = IPGlobalProperties.GetIPGlobalProperties()
        Console.WriteLine("Interface information for {0}.{1}", _
                 computerProperties.HostName, computerProperties.DomainName)
        Console.WriteLine("NetBIOS node type: {0}", computerProperties.NodeType)
        'Get Information about current network interfaces
        Dim adapters() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        Dim adapter As NetworkInterface
        For Each adapter In adapters
            Console.WriteLine("------------------------------------------------------")
            Console.WriteLine("Name: {0}", adapter.Name)
            Console.WriteLine("Description: {0}", adapter.Description)
            Console.WriteLine("Network Interface Type: {0}", adapter.NetworkInterfaceType)
            Console.WriteLine("Physical Address: {0}", adapter.GetPhysicalAddress)
            Console.WriteLine("Adapter ID: {0}", adapter.Id)
            Console.WriteLine("Receive only: {0}", adapter.IsReceiveOnly)
            Console.WriteLine("Status: {0}", adapter.OperationalStatus)
            If Not bMono Then Console.WriteLine("Speed: {0}", adapter.Speed)
            Dim properties As IPInterfaceProperties = adapter.GetIPProperties()
            Console.WriteLine("Properties: ")
            Console.Write("|DNS Addresses: ")
            Dim address As IPAddress
            For Each address In properties.DnsAddresses
                Console.Write("{0} ", address)
            Next
            'All networking interface components will display
            'as being "implemented and operational" on both Mono and Shared
            Console.WriteLine()
            Console.WriteLine("|DNS SuffiX: {0}", properties.DnsSuffix)
            Console.WriteLine("|DNS Enabled: {0}", properties.IsDnsEnabled)
            Console.WriteLine("|Dynamic DNS Enabled: {0}", properties.IsDynamicDnsEnabled)
            'display collection of IP addresses
            Console.Write("|DHPC Server Addresses: ")
            For Each address In properties.DhcpServerAddresses
                Console.Write("{0} ", address)
            Next
            'Mono generates an incorrect value for DnsAddresses and will
            'display WINS server address values only (Novell bugzilla #464757)
            Console.WriteLine()
            Console.Write("|UniCast Addresses: ")
            Dim UniCast As UnicastIPAddressInformation
            For Each UniCast In properties.UnicastAddresses
                Console.Write("{0} ", UniCast.Address)
            Next

            Console.WriteLine()
            Console.Write("|AnyCast Addresses: ")
            Dim AnyCast As IPAddressInformation
            For Each AnyCast In properties.AnycastAddresses
                Console.Write("{0} ", AnyCast.Address)
            Next

            Console.WriteLine()
            Console.WriteLine("|Supports multi-cast: {0}", adapter.SupportsMulticast)
            Console.Write("|Multicast Addresses: ")
            Dim MultiCast As MulticastIPAddressInformation
            For Each MultiCast In properties.MulticastAddresses
                Console.Write("{0} ", MultiCast.Address)
            Next

            Console.WriteLine()
            Console.Write("|Gateway Addresses: ")
            Dim Gateway As GatewayIPAddressInformation
            For Each Gateway In properties.GatewayAddresses
                Console.Write("{0} ", Gateway.Address)
            Next
            Console.WriteLine()
            'IPv4 interface
            If adapter.Supports(NetworkInterfaceComponent.IPv4) Then
                Dim ipv4 As IPv4InterfaceProperties
                ipv4 = properties.GetIPv4Properties()
                Console.WriteLine("+IPV4 Properties: ")

                ' GetIPv4Properties can return Nothing even when the adapter claims IPv4 support,
                ' hence this separate check.
                If Not ipv4 Is Nothing Then
                    Console.WriteLine(" |Interface Index: {0}", ipv4.Index)
                    Console.WriteLine(" |Automatic Private Addressing Active: {0}", ipv4.IsAutomaticPrivateAddressingActive)
                    Console.WriteLine(" |Automatic Private Addressing Enabled: {0}", ipv4.IsAutomaticPrivateAddressingEnabled)
                    Console.WriteLine(" |DHCP Enabled: {0}", ipv4.IsDhcpEnabled)
                    Console.WriteLine(" |Forwarding Enabled: {0}", ipv4.IsForwardingEnabled)
                    Console.WriteLine(" |MTU Size: {0}", ipv4.Mtu)
                    Console.WriteLine(" \\Uses Wins: {0}", ipv4.UsesWins)
                Else
                    Console.WriteLine(" |Device has no IPv4 properties")
                End If
            Else
                Console.WriteLine("+IPV4 is not implemented")
            End If
            'Mono sometimes reports incorrectly that IPv6 is implemented and operational 
            '(Novell bugzilla #465734)
            If Not bMono AndAlso adapter.Supports(NetworkInterfaceComponent.IPv6) Then
                Dim ipv6 As IPv6InterfaceProperties
                ipv6 = properties.GetIPv6Properties()
                Console.WriteLine("+IPV6 Properties: ")
                If Not ipv6 Is Nothing Then
                    Console.WriteLine("+IPV6 Properties: ")
                    Console.WriteLine(" |Interface Index: {0}", ipv6.Index)
                    Console.WriteLine(" \\MTU Size: {0}", ipv6.Mtu)
                Else
                    Console.WriteLine(" |Device has no IPv6 properties")
                End If
            Else
                Console.WriteLine("+IPV6 is not implemented")
            End If
        Next adapter
    End Function


    ''' <summary>
    ''' Merges the given comma-separated DNS suffixes with the machine-wide search list in the
    ''' registry: the new ones come first and old ones follow unless already present, compared
    ''' without regard to case.
    ''' </summary>
    Public Sub suffix(ByVal STR_NEW_SUFFIXES As String)
        Dim StrOldSuffixes
        Dim strTemp As String
        Dim arrSuffixes, arrItem
        Dim bFlag As Boolean
        Dim oReg, strKeyPath
        Dim strItem

        strTemp = STR_NEW_SUFFIXES
        'set registry access objects
        oReg = CreateObject("WScript.Shell")
        ' The path is in the form the WScript.Shell RegRead and RegWrite methods take, with the
        ' value name SearchList at the end.
        strKeyPath = "HKLM\System\CurrentControlSet\Services\TCPIP\Parameters\SearchList"

        'read the search list that is in place at the moment
        StrOldSuffixes = oReg.RegRead(strKeyPath)


        'Check and see if one of the new Sufixes are already in the list
        arrSuffixes = Split(StrOldSuffixes, ",")

        ' Example: new "a.local" with current "b.local,A.LOCAL" gives "a.local,b.local", since
        ' A.LOCAL matches a.local ignoring case. Because strTemp grows as items are added, a
        ' repeated old item is added only once.
        For Each itm In arrSuffixes
            bFlag = False
            ' The trailing comma adds an empty item to the list being compared, so an empty old
            ' entry, as Split gives for an empty search list, always matches and is never
            ' appended.
            strItem = strTemp & ","
            arrItem = Split(strItem, ",")

            For Each subitm In arrItem
                If LCase(itm) = LCase(subitm) Then bFlag = True
            Next

            If Not bFlag Then strTemp = strTemp & "," & itm '// They are different place into the new suffix and stop after all.

        Next

        ' The merged list replaces the whole SearchList value in one write.
        oReg.RegWrite(strKeyPath, strTemp)
    End Sub

    ''' <summary>
    ''' Reads a File an returns the content of it as String
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        ' Reads the whole file as text and also stores it in strContents. On failure ErrInfo
        ' receives the exception message and the function returns Nothing.
        Dim objReader As StreamReader

        Try
            objReader = New StreamReader(FullPath)

            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Writes strData to FullPath and returns True only after the writer has written and closed;
    ''' otherwise it returns False and ErrInfo holds the message.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Dim objWriter As StreamWriter
        Try
            ' This StreamWriter constructor creates the file or overwrites an existing one rather
            ' than appending.
            objWriter = New StreamWriter(FullPath)
            objWriter.Write(strData)
            objWriter.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function
#End Region

End Module
End Namespace
