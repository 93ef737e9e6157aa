' XmlTool keeps one LAN profile in public string fields and syncs it with LanSettings.xml in the
' application path. The file has a Table root holding Lan elements, and each Lan has Name as its
' first child, followed by the setting elements. ReadXmlSettings makes sure the file exists, then
' ImportXML sorts every profile name into Names and loads the fields from the Lan whose Name
' equals LanID. AddLanSetting, EditLanSetting, UpdateXml and DeleteLanSetting each load the whole
' file, change it, and save it back. The IWshRuntimeLibrary namespace also declares a COM
' interface for mapping and removing network drives.
Imports System.Xml
Namespace IPSwitcher
''' <summary>
''' One instance carries a single profile at a time: ImportXML fills the fields, and AddLanSetting
''' and EditLanSetting write them back out.
''' </summary>
Public Class XmlTool
    ''' <summary>
    ''' Each field matches one child element of a Lan, with the same name except NetworkDrive and
    ''' NetworkDrive2, whose elements are spelled Networkdrive and Networkdrive2.
    ''' </summary>
    Public IPAddress As String
    Public SubNetMask As String
    Public Gateway As String
    Public Dns As String
    Public Dns2 As String
    Public ProxiServer As String
    Public ProxiPort As String
    Public LanName As String
    Public NicName As String
    Public NetworkDrive As String
    Public NetworkDrive2 As String
    Public CBPrinter As String
    Public DnsDomain As String
    Public Wins As String
    Public Wins2 As String
    Public Netbios As String
    Public DnsSuffix As String

#Region "WRITE XML"

    ''' <summary>
    ''' Returns True when the file already exists. Otherwise it creates a file holding only an XML
    ''' declaration and an empty Table root, and returns False so callers know there is nothing to
    ''' read. The root matters because AddLanSetting appends to DocumentElement, which needs it.
    ''' </summary>
    Private Function CheckXmlSettings() As Boolean
        Dim strPath = App_Path() & "LanSettings.xml"
        If System.IO.File.Exists(strPath) Then
            Return True
        Else
            Dim writer As New XmlTextWriter(strPath, System.Text.Encoding.UTF8)
            ' ... Write XML declaration.
            writer.WriteStartDocument(True)
            ' ... Use indentation.
            writer.Formatting = Formatting.Indented
            writer.Indentation = 2
            ' A start tag closed at once with nothing written in between gives an empty Table
            ' element.
            writer.WriteStartElement("Table")
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds a new Lan from the current fields and appends it as the last child of Table. It does
    ''' not look for an existing Lan with the same Name, so two calls give two entries, and Edit and
    ''' Delete then act on both. The file must already exist with a root, or Load throws and only
    ''' the message is shown.
    ''' </summary>
    Public Sub AddLanSetting()
        Try
            Dim strPath = App_Path() & "LanSettings.xml"
            Dim DnsSuffixElement As XmlNode
            Dim ElementIPAddress As XmlNode
            Dim ElementSubNetMask As XmlNode
            Dim ElementGateway As XmlNode
            Dim ElementDns As XmlNode
            Dim ElementDns2 As XmlNode
            Dim ElementCBPrinter As XmlNode
            Dim ElementName As XmlNode
            Dim ElementNicName As XmlNode
            Dim ElementNetworkdrive As XmlNode
            Dim ElementNetworkdrive2 As XmlNode
            Dim ElementProxi As XmlNode
            Dim ElementProxiPort As XmlNode
            Dim LANSetting As XmlNode
            Dim ElementDnsDomain As XmlNode
            Dim ElementWins As XmlNode
            Dim ElementWins2 As XmlNode
            Dim ElementNetbios As XmlNode
            Dim myXmlDocument As New XmlDocument()
            ' With no resolver, Load fetches no external DTD or entity that the file refers to.
            myXmlDocument.XmlResolver = Nothing
            myXmlDocument.Load(strPath)

            'CREATE NODE LanSetting
            LANSetting = myXmlDocument.CreateNode(XmlNodeType.Element, "Lan", Nothing)

            'CREATE ELEMENTS
            ElementName = myXmlDocument.CreateElement("Name")
            ' Name takes LanID, not a field of this class; Edit, Update, Delete and ImportXML all
            ' match on this text.
            ElementName.InnerText = LanID

            ElementNicName = myXmlDocument.CreateElement("NicName")
            ElementNicName.InnerText = NicName

            ElementIPAddress = myXmlDocument.CreateElement("IPAddress")
            ElementIPAddress.InnerText = IPAddress

            ElementSubNetMask = myXmlDocument.CreateElement("SubNetMask")
            ElementSubNetMask.InnerText = SubNetMask

            ElementGateway = myXmlDocument.CreateElement("Gateway")
            ElementGateway.InnerText = Gateway

            ElementDns = myXmlDocument.CreateElement("Dns")
            ElementDns.InnerText = Dns

            ElementDns2 = myXmlDocument.CreateElement("Dns2")
            ElementDns2.InnerText = Dns2

            ElementProxi = myXmlDocument.CreateElement("ProxiServer")
            ElementProxi.InnerText = ProxiServer

            ElementProxiPort = myXmlDocument.CreateElement("ProxiPort")
            ElementProxiPort.InnerText = ProxiPort

            ' Element names are case-sensitive and must match the Case labels in EditLanSetting
            ' and the XPath names in ImportXML exactly.
            ElementNetworkdrive = myXmlDocument.CreateElement("Networkdrive")
            ElementNetworkdrive.InnerText = NetworkDrive

            ElementNetworkdrive2 = myXmlDocument.CreateElement("Networkdrive2")
            ElementNetworkdrive2.InnerText = NetworkDrive2

            ElementCBPrinter = myXmlDocument.CreateElement("CBPrinter")
            ElementCBPrinter.InnerText = CBPrinter

            ElementDnsDomain = myXmlDocument.CreateElement("DnsDomain")
            ElementDnsDomain.InnerText = DnsDomain

            ElementWins = myXmlDocument.CreateElement("Wins")
            ElementWins.InnerText = Wins

            ElementWins2 = myXmlDocument.CreateElement("Wins2")
            ElementWins2.InnerText = Wins2

            ElementNetbios = myXmlDocument.CreateElement("Netbios")
            ElementNetbios.InnerText = Netbios

            DnsSuffixElement = myXmlDocument.CreateElement("DnsSuffix")
            DnsSuffixElement.InnerText = DnsSuffix

            'APPEND ELEMENTS IN NODE
            LANSetting.AppendChild(ElementName)
            ' Name is appended before every other child because EditLanSetting and UpdateXml read
            ' FirstChild, and DeleteLanSetting reads FirstChild.FirstChild, to find it.
            LANSetting.AppendChild(ElementNicName)

            LANSetting.AppendChild(ElementIPAddress)
            LANSetting.AppendChild(ElementSubNetMask)
            LANSetting.AppendChild(ElementGateway)
            LANSetting.AppendChild(ElementDns)
            LANSetting.AppendChild(ElementDns2)
            LANSetting.AppendChild(ElementProxi)
            LANSetting.AppendChild(ElementProxiPort)
            LANSetting.AppendChild(ElementNetworkdrive)
            LANSetting.AppendChild(ElementNetworkdrive2)
            LANSetting.AppendChild(ElementCBPrinter)
            LANSetting.AppendChild(ElementDnsDomain)
            LANSetting.AppendChild(ElementWins)
            LANSetting.AppendChild(ElementWins2)
            LANSetting.AppendChild(ElementNetbios)
            LANSetting.AppendChild(DnsSuffixElement)
            ' SET Node
            myXmlDocument.DocumentElement.AppendChild(LANSetting)
            ' Save rewrites the whole file from the in-memory document, so entries that were not
            ' touched are written back unchanged.
            myXmlDocument.Save(strPath)
            MessageBox.Show("Your settings are correctly saved", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch e As System.Exception
            MessageBox.Show("An error occured: " + e.Message)
        End Try

    End Sub
#End Region

#Region "UPDATE XML"
    ''' <summary>
    ''' Rewrites the matching child elements of every Lan whose Name equals LanID. Children missing
    ''' from the file stay missing, and Name itself is never changed. Any exception is shown, then
    ''' falls through to UpdateXml.
    ''' </summary>
    Public Sub EditLanSetting()

        Dim NodeIterator As XmlNode
        Dim NodeIterator2 As XmlNode
        Try
            ' Crea una nuovo oggetto di tipo XmlDocument e 
            ' carica il documento XML LanSettings.xml
            Dim XmlDoc As XmlDocument
            XmlDoc = New XmlDocument()
            XmlDoc.XmlResolver = Nothing
            XmlDoc.Load(App_Path() & "LanSettings.xml")

            ' Trova il nodo principale come oggetto XmlNode
            NodeIterator = XmlDoc.DocumentElement

            ' Effettua un'iterazione automatica dei nodi XML
            For Each NodeIterator In NodeIterator.ChildNodes
                ' The outer loop reuses the variable that held the root, which works because
                ' ChildNodes was read once when the loop began. A Lan with no children makes
                ' FirstChild Nothing, and InnerText then throws. A root child that is not an
                ' element fails the cast. Either way control goes to the Catch.
                If LanID = DirectCast(DirectCast(NodeIterator, XmlElement).FirstChild, XmlElement).InnerText Then
                    ' Effettua un'iterazione automatica dei nodi figlio del nodo principale
                    For Each NodeIterator2 In NodeIterator.ChildNodes
                        ' Scansiona il nome del sottonodo con la coppia chiave/valore
                        ' impostata dall'utente attuale

                        Select Case NodeIterator2.Name
                            ' Se si è trovato, aggiorna il valore della chiave

                            Case "NicName"
                                NodeIterator2.InnerText = NicName

                            Case "IPAddress"
                                NodeIterator2.InnerText = IPAddress

                            Case "SubNetMask"
                                NodeIterator2.InnerText = SubNetMask


                            Case "Gateway"
                                NodeIterator2.InnerText = Gateway

                            Case "Dns"

                                NodeIterator2.InnerText = Dns

                            Case "Dns2"
                                NodeIterator2.InnerText = Dns2

                            Case "ProxiServer"
                                NodeIterator2.InnerText = ProxiServer

                            Case "ProxiPort"

                                NodeIterator2.InnerText = ProxiPort

                            Case "Networkdrive"
                                NodeIterator2.InnerText = NetworkDrive

                            Case "Networkdrive2"
                                NodeIterator2.InnerText = NetworkDrive2

                            Case "CBPrinter"
                                NodeIterator2.InnerText = CBPrinter

                            Case "DnsDomain"
                                NodeIterator2.InnerText = DnsDomain

                            Case "Wins"
                                NodeIterator2.InnerText = Wins

                            Case "Wins2"
                                NodeIterator2.InnerText = Wins2

                            Case "Netbios"
                                NodeIterator2.InnerText = Netbios

                            Case "DnsSuffix"
                                NodeIterator2.InnerText = DnsSuffix

                        End Select
                    Next
                End If
            Next

            ' Salva il documento XmlDocument
            XmlDoc.Save(App_Path() & "LanSettings.xml")
            MessageBox.Show("Your settings are correctly saved", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Gestisci l'errore qui...
            MessageBox.Show("An error occured: " + ex.Message)

            ' Called after the error message has been shown, so both the message and UpdateXml's
            ' own work or error follow from one failure.
            UpdateXml()
        End Try

    End Sub
    ''' <summary>
    ''' For each Lan whose Name equals LanID, it appends an empty DnsSuffix element, moves that Lan
    ''' to the end of Table, and saves. For example, with entries A, B, C and LanID = A, the order
    ''' becomes B, C, A, and A ends with an empty DnsSuffix.
    ''' </summary>
    Public Sub UpdateXml()
        Try
            Dim XmlDoc As XmlDocument
            XmlDoc = New XmlDocument()
            XmlDoc.XmlResolver = Nothing
            XmlDoc.Load(App_Path() & "LanSettings.xml")
            Dim NodeIterator As XmlNode
            NodeIterator = XmlDoc.DocumentElement
            ' A copy of the list, because moving a node ends a walk of the live one.
            For Each NodeIterator In NodeIterator.ChildNodes.Cast(Of XmlNode)().ToList()

                ' Uses the same Name lookup as EditLanSetting, so the same empty-Lan and cast
                ' cases throw here and reach the Catch.
                If LanID = DirectCast(DirectCast(NodeIterator, XmlElement).FirstChild, XmlElement).InnerText Then


                    Dim ElementNetbios As XmlNode
                    Dim DnsSuffixElement As XmlNode
                    ElementNetbios = XmlDoc.CreateElement("Netbios")
                    ElementNetbios.InnerText = Netbios

                    DnsSuffixElement = XmlDoc.CreateElement("DnsSuffix")

                    NodeIterator.AppendChild(DnsSuffixElement)
                    ' Appending a node that is already in the tree first detaches it from its old
                    ' place, so this moves the Lan instead of copying it.
                    XmlDoc.DocumentElement.AppendChild(NodeIterator)

                    ' The file is saved once per matching Lan, not once after the loop.
                    XmlDoc.Save(App_Path() & "LanSettings.xml")

                End If

            Next
        Catch e As System.Exception
            MessageBox.Show("An error occured: " + e.Message)
        End Try
    End Sub
#End Region

#Region "DELETE XML"
    ''' <summary>
    ''' Removes every Lan whose Name text equals LanID and saves even when none matched. TipoOp only
    ''' decides whether the confirmation box appears, so callers can pass False to delete without a
    ''' message.
    ''' </summary>
    Public Sub DeleteLanSetting(ByVal TipoOp As Boolean)
        Try
            Dim NodeIterator As XmlNode
            Dim XmlDoc As XmlDocument
            XmlDoc = New XmlDocument()
            XmlDoc.XmlResolver = Nothing
            XmlDoc.Load(App_Path() & "LanSettings.xml")
            NodeIterator = XmlDoc.DocumentElement
            ' A copy of the list, because removing a node ends a walk of the live one.
            For Each NodeIterator In NodeIterator.ChildNodes.Cast(Of XmlNode)().ToList()
                ' The first child of a Lan is Name, and its first child is the text node. An empty
                ' Name element has no text node, which throws; the Catch then shows the error and
                ' the file is not saved.
                If NodeIterator.FirstChild.FirstChild.InnerText = LanID Then
                    NodeIterator.ParentNode.RemoveChild(NodeIterator)
                End If
            Next
            XmlDoc.Save(App_Path() & "LanSettings.xml")
            If TipoOp = True Then
                MessageBox.Show("Your settings are correctly deleted", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch e As System.Exception
            MessageBox.Show("An error occured: " + e.Message)
        End Try
    End Sub
#End Region

#Region "READ XML"
    ''' <summary>
    ''' Reads the file through an XPathDocument and fills Names with the Name of every Lan at any
    ''' depth, then sorts them. For example, Lans named Office and Home give Names = {Home, Office}.
    ''' The fields are loaded from each Lan whose Name equals LanID. Errors are swallowed, and the
    ''' streams are closed in either path.
    ''' </summary>
    Public Sub ImportXML(ByVal FileName As String, ByRef Names() As String)
        Dim FStream As IO.FileStream
        Dim XmlRead As XmlTextReader
        Dim XmlDoc As XPath.XPathDocument
        Dim XmlNav As XPath.XPathNavigator
        Dim XmlIter As XPath.XPathNodeIterator
        Dim IntCounter As Integer
        Dim StrTmp As String
        Try
            IntCounter = 0
            FStream = New IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
            XmlRead = New XmlTextReader(FStream)
            ' With no resolver, the reader fetches no external DTD or entity that the file refers
            ' to.
            XmlRead.XmlResolver = Nothing
            XmlDoc = New XPath.XPathDocument(XmlRead)

            XmlNav = XmlDoc.CreateNavigator
            XmlNav.MoveToRoot()
            XmlIter = XmlNav.Select("descendant::" & "Lan")
            ' Resetting to one slot drops earlier names. A file with no Lan leaves Names as a
            ' single Nothing entry.
            ReDim Names(0)

            Do While XmlIter.MoveNext
                ' The array grows by one per Lan; on the first pass IntCounter is 0, so the size
                ' stays 1.
                ReDim Preserve Names(IntCounter)

                ' If a Lan has no Name element, SelectSingleNode returns Nothing and Value throws.
                ' The Catch then leaves Names partly filled and unsorted.
                StrTmp = XmlIter.Current.SelectSingleNode("descendant::" & "Name").Value
                Names(IntCounter) = StrTmp
                ' When several Lan entries share a Name, each one overwrites the fields in turn,
                ' so the last in file order wins.
                If StrTmp = LanID Then
                    ' Every listed element must be present under the matching Lan. One missing
                    ' element throws partway, leaving the earlier fields updated and the later
                    ' ones unchanged.
                    NicName = XmlIter.Current.SelectSingleNode("descendant::" & "NicName").Value
                    IPAddress = XmlIter.Current.SelectSingleNode("descendant::" & "IPAddress").Value
                    SubNetMask = XmlIter.Current.SelectSingleNode("descendant::" & "SubNetMask").Value
                    Gateway = XmlIter.Current.SelectSingleNode("descendant::" & "Gateway").Value
                    Dns = XmlIter.Current.SelectSingleNode("descendant::" & "Dns").Value
                    Dns2 = XmlIter.Current.SelectSingleNode("descendant::" & "Dns2").Value
                    ProxiServer = XmlIter.Current.SelectSingleNode("descendant::" & "ProxiServer").Value
                    ProxiPort = XmlIter.Current.SelectSingleNode("descendant::" & "ProxiPort").Value
                    NetworkDrive = XmlIter.Current.SelectSingleNode("descendant::" & "Networkdrive").Value
                    NetworkDrive2 = XmlIter.Current.SelectSingleNode("descendant::" & "Networkdrive2").Value
                    CBPrinter = XmlIter.Current.SelectSingleNode("descendant::" & "CBPrinter").Value
                    DnsDomain = XmlIter.Current.SelectSingleNode("descendant::" & "DnsDomain").Value
                    Wins = XmlIter.Current.SelectSingleNode("descendant::" & "Wins").Value
                    Wins2 = XmlIter.Current.SelectSingleNode("descendant::" & "Wins2").Value
                    Netbios = XmlIter.Current.SelectSingleNode("descendant::" & "Netbios").Value
                    DnsSuffix = XmlIter.Current.SelectSingleNode("descendant::" & "DnsSuffix").Value
                End If
                IntCounter = IntCounter + 1
            Loop
            'sort list
            Array.Sort(Names)

            XmlRead.Close()
            FStream.Close()
        Catch ex As Exception
            ' A failure in the FileStream constructor leaves both variables Nothing, which is why
            ' each one is checked before Close.
            If XmlRead IsNot Nothing Then XmlRead.Close()
            If FStream IsNot Nothing Then FStream.Close()

        End Try

    End Sub
    ''' <summary>
    ''' ImportXML runs only when the file already existed. On the first run CheckXmlSettings creates
    ''' an empty Table and returns False, so Names and the fields keep their current values. Both
    ''' branches make the same call.
    ''' </summary>
    Sub ReadXmlSettings(ByVal Opt As Integer, ByVal LanID As String)
        If CheckXmlSettings() = True Then
            If Opt = 0 Then

                ImportXML(App_Path() & "LanSettings.xml", Names)

            Else
                ImportXML(App_Path() & "LanSettings.xml", Names)
            End If

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Starts with one empty slot; ImportXML replaces it through its ByRef parameter.
    ''' </summary>
    Public Names(0) As String

End Class
End Namespace
Namespace IWshRuntimeLibrary
#Region "SHORTCUT"
''' <summary>
''' ComImport with TypeIdentifier declares a local, type-equivalent definition of a COM interface,
''' matched by the Guid. Calls go through the dispatch IDs given on each member.
''' </summary>
<System.Runtime.InteropServices.ComImport(),
  System.Runtime.InteropServices.Guid("24BE5A31-EDFE-11D2-B933-00104B365C9F"),
  System.Runtime.InteropServices.TypeIdentifier()>
Public Interface IWshNetwork2
    Inherits IWshNetwork
    ''' <summary>
    ''' The path strings are marshaled as BSTR. The three optional ByRef Object arguments go as
    ''' VARIANTs, so callers may leave them out.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1000)>
    Overloads Sub MapNetworkDrive(
          <System.Runtime.InteropServices.[In](),
           System.Runtime.InteropServices.MarshalAs(
            System.Runtime.InteropServices.UnmanagedType.BStr)>
  ByVal LocalName As String,
          <System.Runtime.InteropServices.[In](),
           System.Runtime.InteropServices.MarshalAs(
            System.Runtime.InteropServices.UnmanagedType.BStr)>
  ByVal RemoteName As String,
          <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.[Optional](),
           System.Runtime.InteropServices.MarshalAs(
            System.Runtime.InteropServices.UnmanagedType.[Struct])>
  ByRef UpdateProfile As Object,
          <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.[Optional](),
           System.Runtime.InteropServices.MarshalAs(
            System.Runtime.InteropServices.UnmanagedType.[Struct])>
  ByRef UserName As Object,
          <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.[Optional](),
           System.Runtime.InteropServices.MarshalAs(
            System.Runtime.InteropServices.UnmanagedType.[Struct])>
  ByRef Password As Object)
    ''' <summary>
    ''' Name is passed as a BSTR, while Force and UpdateProfile are optional VARIANTs, in the same
    ''' way as MapNetworkDrive.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1001)>
    Overloads Sub RemoveNetworkDrive(
      <System.Runtime.InteropServices.[In](),
       System.Runtime.InteropServices.MarshalAs(
        System.Runtime.InteropServices.UnmanagedType.BStr)>
  ByVal Name As String,
      <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.[Optional](),
       System.Runtime.InteropServices.MarshalAs(
        System.Runtime.InteropServices.UnmanagedType.[Struct])>
  ByRef Force As Object,
      <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.[Optional](),
       System.Runtime.InteropServices.MarshalAs(
        System.Runtime.InteropServices.UnmanagedType.[Struct])>
  ByRef UpdateProfile As Object)
End Interface
#End Region
End Namespace
