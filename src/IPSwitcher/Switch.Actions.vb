Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text

Namespace IPSwitcher
Partial Public Class Switch
    Inherits System.Windows.Forms.Form

    '#####################################################################################################################################################################################################
    '###########################                                   Main peldeVia SWitcher Form Action                           ####################################################################################
    '#####################################################################################################################################################################################################


#Region "peldeVia Switcher Functions"

    '#####################################################################################################################################################################################################
    '###########################                Main Form Actions release tabs, tab items, clear fields load and unload Nic,on the close event, open the website . ####################################################################################
    '#####################################################################################################################################################################################################


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Release a tabpage
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

    Private Sub ShowTabPage(ByVal tp As TabPage, ByVal index As Integer)
        ' A page already shown is neither moved nor selected. BTNicName_Click hides TabPage2 first
        ' so that it gets reinserted and selected.
        If Me.TabControlIP.TabPages.Contains(tp) Then Exit Sub
        InsertTabPage(tp, index)
    End Sub

    Private Sub InsertTabPage(ByVal tabpage As TabPage, ByVal index As Integer)
        ' An index equal to TabCount is allowed and means append at the end.
        If index < 0 Or index > Me.TabControlIP.TabCount Then Throw New ArgumentException("Index out of Range.")
        Me.TabControlIP.TabPages.Add(tabpage)
        ' When index is the last position, the plain Add has already put the page there.
        If index < TabControlIP.TabCount - 1 Then
            ' The page was appended last, so it is swapped one step left until it reaches index.
            ' Inserting at 1 among 4 existing pages takes three swaps.
            While TabControlIP.TabPages.IndexOf(tabpage) <> index
                SwapTabPages(tabpage, TabControlIP.TabPages(TabControlIP.TabPages.IndexOf(tabpage) - 1))
            End While
        End If
        Me.TabControlIP.SelectedTab = tabpage
    End Sub

    Private Sub SwapTabPages(ByVal tp1 As TabPage, ByVal tp2 As TabPage)
        ' Both pages must already be in the collection, or this throws.
        If Not Me.TabControlIP.TabPages.Contains(tp1) Or Not Me.TabControlIP.TabPages.Contains(tp2) Then _
         Throw New ArgumentException("TabPages must be in the TabCotrols TabPageCollection.")

        ' Both indexes are read before either write, so the second assignment uses tp1's original
        ' position.
        Dim Index1 As Integer = Me.TabControlIP.TabPages.IndexOf(tp1)
        Dim Index2 As Integer = Me.TabControlIP.TabPages.IndexOf(tp2)
        Me.TabControlIP.TabPages(Index1) = tp2
        Me.TabControlIP.TabPages(Index2) = tp1

    End Sub

#Region "Start Dim Form"

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that refer as the nicname click the selected Nic is put on node
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

    Private Sub BTNicName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Select the node nic card
        XmlTool.NicName = CBNic.SelectedItem
        'Disabilito la tab
        Call HideTabPage(TabPage2)
        'Srotolo la tabtorage
        Call ShowTabPage(TabPage2)
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that save the setting that starts when you click Save Button
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTSave.Click

        ' The field checks apply only to manual mode. In DHCP mode only the profile name is
        ' required.
        If RB2.Checked Then
            'Controllo se i campi sono vuoti e lancio un messaggio 
            If RequireField(Lanname.Text) = 0 Then
                MessageBox.Show("Insert Lan name", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Each TxtError slot is checked with one field: 0 IP, 1 mask, 2 gateway, 3 DNS, 4
            ' proxy server, 5 proxy port, 6 DNS2. Only IP and mask must be non-empty. The others
            ' fail only when their slot holds "*".
            If RequireField(IPAddress.Text) = 0 Or TxtError(0) = "*" Then
                MessageBox.Show("Insert IP Address", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If RequireField(SubNetMask.Text) = 0 Or TxtError(1) = "*" Then
                MessageBox.Show("Insert Subnetmask", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If TxtError(2) = "*" Then
                MessageBox.Show("Insert Gateway", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If TxtError(3) = "*" Then
                MessageBox.Show("Insert DNS", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If TxtError(4) = "*" Then
                MessageBox.Show("Insert Proxi server address", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If TxtError(5) = "*" Then
                MessageBox.Show("Insert Proxi server port", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If TxtError(6) = "*" Then
                MessageBox.Show("Insert DNS2", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Else
            If RequireField(Lanname.Text) = 0 Then
                MessageBox.Show("Insert Lan name", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If
        'lancio comando modifica
        If Len(Trim(LanID)) > 0 Then
            If RB1.Checked Then
                ' Profiles store what GetMAC returns for the chosen adapter, not the displayed
                ' item.
                XmlTool.NicName = GetMAC(CBNic.SelectedItem)
                ' The literal "DHCP" in IPAddress marks an automatic profile, and the address
                ' fields are left empty. The list double-click and the tray menu compare against
                ' this exact string to choose SetIP(2) over SetIP(1).
                XmlTool.IPAddress = "DHCP"
                XmlTool.SubNetMask = ""
                XmlTool.Gateway = ""
                XmlTool.Dns = ""
                XmlTool.Dns2 = ""

                'setting proxi server
                If CBProxi.Checked = False Then
                    XmlTool.ProxiServer = ""
                    XmlTool.ProxiPort = ""
                Else
                    XmlTool.ProxiServer = Proxiserver.Text
                    XmlTool.ProxiPort = Proxiport.Text
                End If
                ' This runs before DeleteLanSetting and AddLanSetting, so XmlTool carries the
                ' current second-tab choices when they are called.
                SaveTmp_Addsettings()
                XmlTool.DeleteLanSetting(False)
                ' Keep this order. DeleteLanSetting runs while LanID still holds the name loaded
                ' for editing, and LanID takes the typed name only afterwards, before
                ' AddLanSetting.
                LanID = Lanname.Text
                XmlTool.AddLanSetting()

            Else
                XmlTool.NicName = GetMAC(CBNic.SelectedItem)
                XmlTool.IPAddress = Trim(IPAddress.Text)
                XmlTool.SubNetMask = Trim(SubNetMask.Text)
                XmlTool.Gateway = Trim(Gateway.Text)
                XmlTool.Dns = Trim(DNS.Text)
                XmlTool.Dns2 = Trim(DNS2.Text)

                'setting proxi server
                If CBProxi.Checked = False Then
                    XmlTool.ProxiServer = ""
                    XmlTool.ProxiPort = ""
                Else
                    XmlTool.ProxiServer = Proxiserver.Text
                    XmlTool.ProxiPort = Proxiport.Text
                End If
                SaveTmp_Addsettings()
                XmlTool.DeleteLanSetting(False)
                LanID = Lanname.Text
                XmlTool.AddLanSetting()

            End If

        Else

            If RB1.Checked Then
                'Agiungo Lan eth0 eth0 DHCP '' '' ''
                'Memorizzo Le Impostazoni della Lan
                LanID = Lanname.Text
                XmlTool.LanName = Trim(Lanname.Text)
                XmlTool.NicName = GetMAC(CBNic.SelectedItem)
                XmlTool.IPAddress = "DHCP"
                XmlTool.SubNetMask = ""
                XmlTool.Gateway = ""
                XmlTool.Dns = ""
                XmlTool.Dns2 = ""
                'setting proxi server
                If CBProxi.Checked = False Then
                    XmlTool.ProxiServer = ""
                    XmlTool.ProxiPort = ""
                Else
                    XmlTool.ProxiServer = Proxiserver.Text
                    XmlTool.ProxiPort = Proxiport.Text
                End If
                SaveTmp_Addsettings()
                XmlTool.AddLanSetting()
            Else
                LanID = Lanname.Text
                XmlTool.LanName = Trim(Lanname.Text)
                XmlTool.NicName = GetMAC(CBNic.SelectedItem)
                XmlTool.IPAddress = Trim(IPAddress.Text)
                XmlTool.SubNetMask = Trim(SubNetMask.Text)
                XmlTool.Gateway = Trim(Gateway.Text)
                XmlTool.Dns = Trim(DNS.Text)
                XmlTool.Dns2 = Trim(DNS2.Text)
                'setting proxi server
                If CBProxi.Checked = False Then
                    XmlTool.ProxiServer = ""
                    XmlTool.ProxiPort = ""
                Else
                    XmlTool.ProxiServer = Proxiserver.Text
                    XmlTool.ProxiPort = Proxiport.Text
                End If
                SaveTmp_Addsettings()
                XmlTool.AddLanSetting()

            End If

        End If

        'Visualizzo
        Call Draw_Panel()
        'refresh LVIpswitcher
        LVIpswitcher.Items.Clear()
        ' The list was cleared just above, so Add_Lan rebuilds it rather than appending
        ' duplicates.
        Call Add_Lan()
        BTEdit.Enabled = True
        BTDelete.Enabled = True
    End Sub
#End Region


#Region "Button Event"

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Jump to fensaria site
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

    Private Sub BTFensaria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.ipswitcher-home.example")
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Evento pannello che passa dalla configurazione automatica
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub RB1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB1.CheckedChanged
        PNLSettings.Enabled = False

    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Evento pannello che rende Editabie il pannello con configurazioni manuali
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub RB2_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB2.CheckedChanged
        PNLSettings.Enabled = True
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that Undo press button 
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTUndo.Click

        'Disabilito Panlles
        Call Draw_Panel()
        BTNew.Enabled = True
        BTEdit.Enabled = False
        BTDelete.Enabled = False

    End Sub
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that Change the set ip from LVIpswitcher
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub LVIpswitcher_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LVIpswitcher.DoubleClick
        Dim i As Integer

        ' Each selected profile is read and applied in turn.
        For i = 0 To (LVIpswitcher.SelectedItems.Count - 1)
            LanID = LVIpswitcher.SelectedItems(i).Text
            'lancio comando modifica
            XmlTool.ReadXmlSettings(1, LanID)
            ' This is the same "DHCP" marker that Save_Click writes. Any other value, including an
            ' empty one, is applied as a fixed address with SetIP(1).
            If XmlTool.IPAddress = "DHCP" Then
                SetIP(2)
            Else
                SetIP(1)
            End If
        Next
    End Sub


    Private Sub Pulisci_Campi()
        'Clear fields
        RB1.Checked = True
        Lanname.Text = ""
        IPAddress.Text = ""
        SubNetMask.Text = ""
        Gateway.Text = ""
        DNS.Text = ""
        DNS2.Text = ""
        CBProxi.Checked = False
        Proxiserver.Text = ""
        Proxiport.Text = ""
        Proxiserver.Enabled = False
        Proxiport.Enabled = False
        'Clear fields TAB2
        CBDrive.Enabled = False
        CBDrive2.Enabled = False
        CBNetworkpath.Checked = False
        CBNetworkpath2.Checked = False

        Networkdriver.Text = ""
        Networkdriver2.Text = ""
        Networkdriver.Enabled = False
        Networkdriver2.Enabled = False
        CBPrinter.Enabled = False
        CBDefaultPrinter.Checked = False
        CBWins.Checked = False
        Wins.Text = ""
        Wins2.Text = ""
        Wins.Enabled = False
        Wins.Enabled = False
        CBNetBios.Checked = False
        RadioButton1.Enabled = False
        RadioButton2.Enabled = False
        RadioButton3.Enabled = False
        CBSuff.Checked = False
        Txtsuffix.Text = ""
        Txtsuffix.Enabled = False

    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that throw to the next TabItem
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub Lanname_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lanname.LostFocus
        ' Focus always jumps to IPAddress when the name box is left, whichever control was
        ' clicked.
        IPAddress.Focus()
    End Sub
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that write 255..0 in ip address box
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub IPAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles IPAddress.LostFocus
        ' Every time the address box loses focus, the mask is reset to 255.255.255.0. A different
        ' mask has to be typed after the address, and leaving the address box again overwrites it.
        SubNetMask.Text = "255.255.255.0"
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that Enable settings on Proxi server pannel
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBProxi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBProxi.CheckedChanged
        'Abilito o disabilito il proxi Server
        If CBProxi.Checked = True Then
            Proxiport.Enabled = True
            Proxiserver.Enabled = True
            Proxiserver.Focus()
        Else
            Proxiport.Enabled = False
            Proxiserver.Enabled = False

        End If


    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event click button Retrieve User Setting by registro
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTMySett_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTMySett.Click
        Try
            Me.PNLSettings.Enabled = True
            ' This switches to manual mode so the values read below land in an editable panel.
            Me.RB2.Checked = True
            ' MyLanSetting must run first to fill the My* values copied below. If anything fails,
            ' the message is shown and the fields not yet set keep their previous text.
            MyLanSetting()
            Me.CBNic.Text = MyNic
            Me.IPAddress.Text = MyIpaddress
            Me.SubNetMask.Text = MySubnetmask
            Me.Gateway.Text = MyGateway
            Me.DNS.Text = MyDNS
            Me.DNS2.Text = MyDNS2
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Button that release next tab if press confirm
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTForward.Click
        'Disabilito la tab
        Call HideTabPage(TabPage2)
        'Srotolo la tabtorage
        Call ShowTabPage(TabPageAdditional)
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Function that refresh Printers combo box
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub LoadPrinters()
        Dim vPrinters As ArrayList = Get_Printers()
        Dim Printer As String
        CBPrinter.Items.Clear()
        For Each Printer In vPrinters
            CBPrinter.Items.Add(Printer)
        Next
        ' With no printers, nothing is selected.
        If CBPrinter.Items.Count > 0 Then
            CBPrinter.SelectedIndex = 0
        End If
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event press BGUndo btn from Second TabItem
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTUndo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTUndo2.Click
        'Disabilito
        Call HideTabPage(TabPageAdditional)
        'Srotolo la tabtorage
        Call ShowTabPage(TabPage2)

        BTInfo.Enabled = False
        BTDelete.Enabled = False
    End Sub
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that enables the first network drive boxes
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBNetworkpath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBNetworkpath.CheckedChanged
        If CBNetworkpath.Checked = True Then
            CBDrive.Enabled = True
            Networkdriver.Enabled = True
            BTF1.Enabled = True
            CBDrive.Focus()
        Else
            CBDrive.Enabled = False
            Networkdriver.Enabled = False
            BTF1.Enabled = False
        End If
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that enables the second network drive boxes
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBNetworkpath2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBNetworkpath2.CheckedChanged
        If CBNetworkpath2.Checked = True Then
            CBDrive2.Enabled = True
            Networkdriver2.Enabled = True
            BTF2.Enabled = True
            CBDrive2.Focus()

        Else
            CBDrive2.Enabled = False
            Networkdriver2.Enabled = False
            BTF2.Enabled = False

        End If
    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Evento che abilita il pull down delle stampanti habilitate
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBDefaultPrinter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDefaultPrinter.CheckedChanged
        If CBDefaultPrinter.Checked = True Then
            CBPrinter.Enabled = True
            CBPrinter.Focus()
        Else
            CBPrinter.Enabled = False
        End If

    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that Enable Wins text box 
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBWins_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBWins.CheckedChanged
        If CBWins.Checked = True Then
            Me.Wins.Enabled = True
            Me.Wins2.Enabled = True
        Else
            Me.Wins.Enabled = False
            Me.Wins2.Enabled = False
        End If
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that save some equals setting from the Second TabPage
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub SaveTmp_Addsettings()

        If CBNetworkpath.Checked = True Then
            ' The value is stored as drive item, "|", then path. For example, "Z" with
            ' "\\host\share" gives "Z|\\host\share". An empty string means no mapping.
            XmlTool.NetworkDrive = CBDrive.SelectedItem & "|" & Networkdriver.Text
        Else
            XmlTool.NetworkDrive = ""
        End If
        If CBNetworkpath2.Checked = True Then
            XmlTool.NetworkDrive2 = CBDrive2.SelectedItem & "|" & Networkdriver2.Text
        Else
            XmlTool.NetworkDrive2 = ""
        End If
        If CBDefaultPrinter.Checked = True Then
            XmlTool.CBPrinter = CBPrinter.SelectedItem
        Else
            XmlTool.CBPrinter = ""
        End If
        If CBWins.Checked = True Then
            XmlTool.Wins = Wins.Text
            XmlTool.Wins2 = Wins2.Text
        Else
            XmlTool.Wins = ""
            XmlTool.Wins2 = ""
        End If

        ' If none of the three options is checked, Netbios keeps whatever value XmlTool already
        ' held. The button captions themselves are what gets stored.
        If CBNetBios.Checked = True Then
            If RadioButton1.Checked = True Then XmlTool.Netbios = RadioButton1.Text
            If RadioButton2.Checked = True Then XmlTool.Netbios = RadioButton2.Text
            If RadioButton3.Checked = True Then XmlTool.Netbios = RadioButton3.Text
        Else
            XmlTool.Netbios = ""
        End If

        If CBSuff.Checked Then
            XmlTool.DnsSuffix = Txtsuffix.Text
        Else
            XmlTool.DnsSuffix = ""
        End If

    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Button that save setting if press on OK btn
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTsave2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTsave2.Click
        ' This only copies second-tab values into XmlTool. Nothing is written until Save_Click
        ' calls AddLanSetting.
        SaveTmp_Addsettings()
        'Disabilito
        Call HideTabPage(TabPageAdditional)
        'Srotolo la tabtorage
        Call ShowTabPage(TabPage2)

    End Sub
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that push move to next tab if press enter
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDrive.SelectedIndexChanged
        Me.Networkdriver.Focus()
    End Sub
    Private Sub CBDrive2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDrive2.SelectedIndexChanged
        Me.Networkdriver2.Focus()
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Button that release a Dialog to let set the disk path where it will be mapped from the First tab on the second tabItem
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTF1.Click
        'espongo la Dialog
        If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            'Visualizzo il path della cartella scelta
            Me.Networkdriver.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    Private Sub BTF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTF2.Click
        'espongo la Dialog
        If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            'Visualizzo il path della cartella scelta
            Me.Networkdriver2.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that strat a check while you put dot on Wins1 box
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub Wins_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Wins.KeyPress
        ' A True from Check_IPtext marks the key as handled, which drops the character from the
        ' box.
        If Check_IPtext(e.KeyChar) = True Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that controll the data in wins box when left the box
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub Wins_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wins.Leave
        'Controllo che non ci siano carattri
        ErrorProvider1.Clear()
        ' Wins and Wins2 share TxtError(7), so the box left last decides the flag.
        ' ErrorProvider1.Clear removes every error mark on the form, not only this box's.
        If IPSwitch.IsValidIP(Wins.Text) = False Then
            ErrorProvider1.SetError(Wins, "*")
            TxtError(7) = "*"
        Else
            TxtError(7) = ""
        End If
    End Sub


    Private Sub Wins_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles Wins.MaskInputRejected

    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that strat a check while you put dot on Wins2 box
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub Wins2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Wins2.KeyPress
        If Check_IPtext(e.KeyChar) = True Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that controll the selected the data in wins2 box when left the box
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub Wins2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wins2.Leave
        ErrorProvider1.Clear()
        ' This uses the same shared slot 7 as Wins_Leave, so it can clear a flag set for Wins.
        If IPSwitch.IsValidIP(Wins2.Text) = False Then
            ErrorProvider1.SetError(Wins2, "*")
            TxtError(7) = "*"
        Else
            TxtError(7) = ""
        End If
    End Sub



    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that set option while you switch the item on LVIpswitcher and waiting for an option allows you to modify or eliminate the node
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@

    Private Sub LVIpswitcher_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles LVIpswitcher.ItemSelectionChanged
        ' ItemSelectionChanged also fires when an item is deselected, so the buttons are enabled
        ' and the balloon shown then too.
        BTEdit.Enabled = True
        BTDelete.Enabled = True
        NotifyIcon1.BalloonTipTitle = "PeldeVia Switcher"
        NotifyIcon1.BalloonTipText = "Double click to activate it!"
        NotifyIcon1.Visible = True
        NotifyIcon1.ShowBalloonTip(500)
        LVindex = False
    End Sub

#End Region



#Region "Taskbar settings"


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that change the set ip from the taskbar menu and though it close and exit from the program.
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub TaskBarMenu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles TaskBarMenu.ItemClicked
        ' Tray items are matched by their text. A profile named exactly "Close PeldeVia Switcher",
        ' "About PeldeVia Switcher" or "Open PeldeVia Switcher" runs that command instead of being
        ' applied. Any other item text is taken as a profile name.
        Select Case e.ClickedItem.Text
            Case "Close PeldeVia Switcher"
                Close()
            Case "About PeldeVia Switcher"
                Process.Start("http://www.ipswitcher-home.example")
            Case "Open PeldeVia Switcher"
                Me.Show()
                Me.WindowState = FormWindowState.Normal
            Case Else
                LanID = e.ClickedItem.Text
                'lancio comando modifica
                XmlTool.ReadXmlSettings(1, LanID)
                If XmlTool.IPAddress = "DHCP" Then
                    SetIP(2)
                Else
                    SetIP(1)
                End If
        End Select
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event that give the possibility to read all that on txtsyntaxhelp
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub txtSyntaxHelp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSyntaxHelp.TextChanged
        ' Moving the caret to the end and scrolling keeps appended output in view.
        txtSyntaxHelp.SelectionStart = Len(txtSyntaxHelp.Text)
        txtSyntaxHelp.ScrollToCaret()
    End Sub

#End Region


#Region " Forth Tab Item "
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'NetBios Completed
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBNetBios_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBNetBios.CheckedChanged

        If CBNetBios.Checked = True Then
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
        Else
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False
        End If
    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Dns suffix completed
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub CBSuff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBSuff.CheckedChanged
        If CBSuff.Checked = True Then
            Txtsuffix.Enabled = True
        Else
            Txtsuffix.Enabled = False
        End If
    End Sub

#End Region


#Region "Utility"
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Event thaat release the scan go and trace
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BTUtility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTUtility.Click

        ' Both panels being visible means the utility view is open, so the button leaves it. After
        ' a trace or ping, ShowTracePanel has hidden pnlscan, so the next press restores both
        ' panels instead of leaving.
        If pnlscan.Visible = True And pnltrace.Visible = True Then

            Draw_Panel()
            BTInfo.Enabled = True
            BTEdit.Enabled = True
            BTDelete.Enabled = True
            BTNew.Enabled = True
        Else

            BTNew.Enabled = False
            BTEdit.Enabled = False
            BTDelete.Enabled = False
            Call HideTabPage(TabPage1)
            Call ShowTabPage(TabPage3)

            ' Interval is the echo count for ping and the -h maximum hop count for tracert.
            Interval.Value = 5
            IPPing.Focus()

            pnlscan.Visible = True
            pnltrace.Visible = True
            txtSyntaxHelp.Visible = False
            ResultsListbox.Visible = False

        End If
    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Function that undo the scan and the trace function in the common pnl
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub BT_Undo3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '@@@@@@@@@@@@@@@@@@
        'Undo Utility Btn 
        '@@@@@@@@@@@@@@@@@@
        If pnlscan.Visible = True And pnltrace.Visible = True Then

            Draw_Panel()
            BTInfo.Enabled = True
            BTEdit.Enabled = True
            BTDelete.Enabled = True
            BTNew.Enabled = True
        Else
            pnlscan.Visible = True
            pnltrace.Visible = True
            txtSyntaxHelp.Visible = False
            ResultsListbox.Visible = False
        End If
    End Sub


    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Function that start traceroute command prompt command in the Utility
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Trace
    Private Sub BTTrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTTrace.Click
        'Variables
        Dim myprocess As New System.Diagnostics.Process 'Define the process
        Dim psi As New System.Diagnostics.ProcessStartInfo  'Start the Process
        Dim s As System.Text.StringBuilder 'Create a new object to store the content of the message
        Dim sr As System.IO.StreamReader    'Create a reader
        Dim c As Integer
            ShowTracePanel()

            '@@@@@@@@
            'Start the trace on ipaddress
            '@@@@@@@@
            Try
                BTTrace.Cursor = Cursors.WaitCursor
                'Build the trace process
                psi.WindowStyle = ProcessWindowStyle.Hidden
                psi.CreateNoWindow = True
                ' Redirecting standard output requires UseShellExecute to be False.
                psi.UseShellExecute = False
                psi.RedirectStandardOutput = True
                psi.Arguments = " -h " & Interval.Value & " """ & Replace(SolveIP(IPPing.Text), """", "") & """"
                psi.WorkingDirectory = "C:\windows\system32"
                psi.FileName = "tracert"
                myprocess.StartInfo = psi
                myprocess.Start()
                sr = myprocess.StandardOutput
                s = New StringBuilder("")
                ' Read returns -1 only at end of stream, so this loop holds the UI thread until
                ' tracert exits.
                c = sr.Read
                While c <> -1
                    s.Append(ChrW(c))
                    c = sr.Read
                End While
                myprocess.Close()

                ' Trace output is appended to earlier text, while ping clears the box first.
                txtSyntaxHelp.Text &= s.ToString
                BTTrace.Cursor = Cursors.Hand
                MessageBox.Show("Trace run correctly ", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

    End Sub

    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Setup the traceroute pannel
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub ShowTracePanel()
        pnlscan.Visible = False
        pnltrace.Height = 280
        txtSyntaxHelp.Visible = True
        txtSyntaxHelp.Width = 630
        txtSyntaxHelp.Height = 130
        txtSyntaxHelp.Location = New Point(2, 74)
    End Sub
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Setup the scan pannel
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    Private Sub ShowScanPanel()
        pnltrace.Visible = False
        pnlscan.Height = 280
        ResultsListbox.Visible = True
        ResultsListbox.Width = 637
        ResultsListbox.Height = 130
        pnlscan.Location = New Point(8, 3)
        ResultsListbox.Location = New Point(2, 74)
    End Sub
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Function that start ping function on the Utility
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'Ping
    Private Sub BTping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTping.Click
        Dim IP As String
        Dim TrHost As Integer = 0
        Dim Percent As Integer = 0
        ' Ping output also goes to txtSyntaxHelp, because ShowTracePanel is the layout called here,
        ' not ShowScanPanel.
        txtSyntaxHelp.Text = ""
        IP = ""
        'Attiva il pannello giusto
        ShowTracePanel()

        BTping.Cursor = Cursors.WaitCursor
        '@@@@@@@@@@@@@
        'Start the Ping on ipaddress
        '@@@@@@@@@@@@@
        Try

            IP = SolveIP(IPPing.Text)
            ' One attempt is made per unit of Interval. PingHost only counts.
            For PingHost As Decimal = 1 To Interval.Value Step 1
                ' Goping fills result, which is read right after for this attempt.
                Goping(IP)

                If result.IsAvailable Then
                    txtSyntaxHelp.Text &= "Reply from" & IP & ":  bytes=" & result.Pbytes & " time= TTL=" & result.PTTl & vbCrLf
                    TrHost = TrHost + 1
                Else

                    txtSyntaxHelp.Text &= "Request timed out" & vbCrLf
                End If

            Next
            txtSyntaxHelp.Text &= "Packets: Sent = " & Interval.Value & ", Received = " & TrHost & "." & vbCrLf
            ' Loss is rounded to a whole percent. With 3 replies out of 7, this gives 100 - 300/7
            ' = 57.14..., shown as 57%. With 4 out of 5, it gives 20%. An Interval of 0 makes the
            ' Decimal division throw, and the Catch below shows the message.
            Percent = Convert.ToInt32(100 - (100 * TrHost) / Interval.Value)
            txtSyntaxHelp.Text &= "Loss rate: " & Percent & "%"

            BTping.Cursor = Cursors.Hand
            MessageBox.Show("Ping run correctly ", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
#End Region
End Class
End Namespace
