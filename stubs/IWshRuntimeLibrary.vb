' Stand-in for the Windows Script Host objects (WScript.Network, WScript.Shell), which this
' machine lacks. WshNetwork keeps the drive mappings and the default printer it is given and
' prints what it did; WshShell reads and writes the registry through Microsoft.Win32.Registry.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace IWshRuntimeLibrary

    Public Interface IWshNetwork
        Sub SetDefaultPrinter(ByVal Printer As String)
    End Interface

    <ProgId("WScript.Network")>
    Public Class WshNetwork
        Implements IWshNetwork2

        ''' <summary>Mapped drives, letter ("Z:") to network path.</summary>
        Public Shared ReadOnly Drives As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Shared DefaultPrinter As String

        Public Sub MapNetworkDrive(ByVal LocalName As String, ByVal RemoteName As String, Optional ByRef UpdateProfile As Object = Nothing, Optional ByRef UserName As Object = Nothing, Optional ByRef Password As Object = Nothing)
            SyncLock Drives
                ' Only records the mapping; the real WScript.Network connects the drive in Windows
                ' and uses the credentials, which are ignored here.
                Drives(LocalName) = RemoteName
            End SyncLock
            Console.WriteLine("WScript.Network MapNetworkDrive {0} {1}", LocalName, RemoteName)
        End Sub

        ''' <summary>The interface's form of MapNetworkDrive, whose last three parameters Visual Basic callers cannot leave out.</summary>
        Private Sub IWshNetwork2_MapNetworkDrive(ByVal LocalName As String, ByVal RemoteName As String, ByRef UpdateProfile As Object, ByRef UserName As Object, ByRef Password As Object) Implements IWshNetwork2.MapNetworkDrive
            MapNetworkDrive(LocalName, RemoteName, UpdateProfile, UserName, Password)
        End Sub

        Public Sub RemoveNetworkDrive(ByVal Name As String, ByRef Force As Object, ByRef UpdateProfile As Object) Implements IWshNetwork2.RemoveNetworkDrive
            SyncLock Drives
                Drives.Remove(Name)
            End SyncLock
            Console.WriteLine("WScript.Network RemoveNetworkDrive {0}", Name)
        End Sub

        Public Sub SetDefaultPrinter(ByVal Printer As String) Implements IWshNetwork.SetDefaultPrinter
            ' Only stores the name; the real object makes that printer the Windows default.
            DefaultPrinter = Printer
            Console.WriteLine("WScript.Network SetDefaultPrinter {0}", Printer)
        End Sub
    End Class

    <ProgId("WScript.Shell")>
    Public Class WshShell

        ''' <summary>Splits "HKLM\Key\Path\Value" into the open root, the key path and the value name.</summary>
        Private Shared Function Locate(ByVal path As String, ByRef keyPath As String, ByRef valueName As String) As RegistryKey
            Dim rootEnd As Integer = path.IndexOf("\"c)
            Dim valueStart As Integer = path.LastIndexOf("\"c)
            keyPath = path.Substring(rootEnd + 1, valueStart - rootEnd - 1)
            valueName = path.Substring(valueStart + 1)
            ' Only HKLM and HKCU are known here; the real WScript.Shell also takes the long HKEY_
            ' names and the other roots.
            Select Case path.Substring(0, rootEnd).ToUpperInvariant()
                Case "HKLM"
                    Return Registry.LocalMachine
                Case "HKCU"
                    Return Registry.CurrentUser
            End Select
            Throw New ArgumentException("Invalid root in registry key """ & path & """.")
        End Function

        Public Function RegRead(ByVal Name As String) As Object
            Dim keyPath As String = Nothing, valueName As String = Nothing
            Dim value As Object = Nothing
            Using key = Locate(Name, keyPath, valueName).OpenSubKey(keyPath)
                If key IsNot Nothing Then value = key.GetValue(valueName)
            End Using
            If value Is Nothing Then Throw New COMException("Unable to open registry key """ & Name & """ for reading.")
            Return value
        End Function

        Public Sub RegWrite(ByVal Name As String, ByVal Value As Object)
            Dim keyPath As String = Nothing, valueName As String = Nothing
            Using key = Locate(Name, keyPath, valueName).CreateSubKey(keyPath)
                key.SetValue(valueName, Value)
            End Using
            Console.WriteLine("WScript.Shell RegWrite {0} = {1}", Name, Value)
        End Sub
    End Class

End Namespace
