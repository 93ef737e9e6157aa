' Stand-in for WMI (System.Management), which this machine lacks: the class
' Win32_NetworkAdapterConfiguration only, one object per adapter of
' NetworkInterface.GetAllNetworkInterfaces(). The methods the program invokes are kept per MAC in
' one shared table and printed, one line a call; the machine's real network is never changed.
Imports System.Net.NetworkInformation

Namespace System.Management

    ''' <summary>Options of a method call; the program passes none.</summary>
    Public Class InvokeMethodOptions
    End Class

    ''' <summary>Named values of one object, or the parameters of one method call.</summary>
    Public Class ManagementBaseObject
        Friend ReadOnly Values As New Dictionary(Of String, Object)

        Default Public Property Item(ByVal name As String) As Object
            Get
                Dim value As Object = Nothing
                Values.TryGetValue(name, value)
                Return value
            End Get
            Set(ByVal value As Object)
                Values(name) = value
            End Set
        End Property

        Public Sub SetPropertyValue(ByVal name As String, ByVal value As Object)
            Values(name) = value
        End Sub
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject

        ''' <summary>What the calls have set on each adapter, by MAC (AA:BB:CC:DD:EE:FF).</summary>
        Public Shared ReadOnly Applied As New Dictionary(Of String, Dictionary(Of String, Object))

        Friend Sub New(ByVal nic As NetworkInterface)
            Me("MacAddress") = String.Join(":", nic.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
            Me("IPEnabled") = nic.OperationalStatus = OperationalStatus.Up
        End Sub

        Public Function GetMethodParameters(ByVal methodName As String) As ManagementBaseObject
            Return New ManagementBaseObject
        End Function

        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            Return InvokeMethod(methodName, New ManagementBaseObject, Nothing)
        End Function

        Public Function InvokeMethod(ByVal methodName As String, ByVal inParameters As ManagementBaseObject, ByVal options As InvokeMethodOptions) As ManagementBaseObject
            Dim mac As String = Me("MacAddress")
            Dim settings As Dictionary(Of String, Object) = Nothing
            SyncLock Applied
                If Not Applied.TryGetValue(mac, settings) Then
                    settings = New Dictionary(Of String, Object)
                    Applied(mac) = settings
                End If
                Select Case methodName
                    Case "EnableDHCP"
                        settings("DHCPEnabled") = True
                        settings.Remove("IPAddress")
                        settings.Remove("SubnetMask")
                        settings.Remove("DefaultIPGateway")
                    Case "EnableStatic"
                        settings("DHCPEnabled") = False
                    Case "SetDNSServerSearchOrder"
                        ' With no list the adapter keeps no static DNS servers.
                        settings.Remove("DNSServerSearchOrder")
                End Select
                For Each value In inParameters.Values
                    settings(value.Key) = value.Value
                Next
            End SyncLock
            Console.WriteLine("WMI {0} on {1}: {2}", methodName, mac,
                String.Join(" ", inParameters.Values.Select(Function(v) v.Key & "=" & Shown(v.Value))))
            Dim result As New ManagementBaseObject
            result("ReturnValue") = 0UI
            Return result
        End Function

        Private Shared Function Shown(ByVal value As Object) As String
            If TypeOf value Is Array Then Return String.Join(",", CType(value, Array).Cast(Of Object)())
            Return Convert.ToString(value)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementClass
        ''' <summary>Only Win32_NetworkAdapterConfiguration is asked for.</summary>
        Public Sub New(ByVal path As String)
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim instances As New ManagementObjectCollection
            For Each nic In NetworkInterface.GetAllNetworkInterfaces()
                instances.Add(New ManagementObject(nic))
            Next
            Return instances
        End Function
    End Class

End Namespace
