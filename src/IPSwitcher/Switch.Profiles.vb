' Builds the main form's profile screen: on load it checks a fixed expiry date, sets tooltips and
' the starting tab, fills the network adapter combo and lists the saved LAN profiles in both the
' list view and the tray context menu. Profiles come from XmlTool, which a read call fills either
' with the list of names or with one profile's fields, and the edit handler copies those fields
' into the controls. The shared IPSwitch.LanID holds the profile being worked on: the new, edit
' and delete handlers each reset it first, and edit and delete then set it from the list view
' selection. Tabs are shown and hidden by removing and re-adding pages, and the form is moved by
' dragging with its own mouse events.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Globalization


Namespace IPSwitcher
Partial Public Class Switch
    Inherits System.Windows.Forms.Form

#Region "menu bar"
#Region "TaskBar NotifyIcon"
    Private Sub NotifyIcon1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
		'shows the context menu when right click on NotifyIcon1
		If e.Button = Windows.Forms.MouseButtons.Right Then
			NotifyIcon1.ContextMenuStrip.Show()
		End If
    End Sub
#End Region
    ''' <summary>
    ''' Rebuilds the tray menu from the stored profile names, then adds the fixed items at the end.
    ''' It clears the tray menu but not the list view, so a caller that rebuilds must clear
    ''' LVIpswitcher first, as the delete handler does, or every name would appear twice.
    ''' </summary>
    Sub Add_Lan()
        'Add icon context menu
        TaskBarMenu.Items.Clear()


        'Prepare ToolbarMenu
        XmlTool.ReadXmlSettings(0, "")
        ' ReadXmlSettings with mode 0 is the call that leaves the profile names in XmlTool.Names,
        ' so it must run before this loop.
        For i As Integer = 0 To UBound(XmlTool.Names)
            'Exclude empty Lans
            If XmlTool.Names(i) <> Nothing Then
                AddItemToListView(XmlTool.Names(i))
                Load_Menu(0, XmlTool.Names(i))
            End If
        Next
        'Load standard menu option
        Load_Menu(1, "")


    End Sub
    ''' <summary>
    ''' Compares today's date with a fixed cutoff. Once the cutoff has passed, it shows an error box
    ''' and opens the project site in the default browser; before that it does nothing.
    ''' </summary>
    Private Sub CheckVersion()
        Dim today As DateTime = Nothing
        Dim outdate As DateTime = Nothing


        today = Date.Parse(DateTime.Today)
        ' The cutoff is parsed with an explicit day/month/year pattern and the invariant culture,
        ' so the result does not depend on the machine's regional settings.
        outdate = Date.ParseExact("31/08/2014", "dd/MM/yyyy", CultureInfo.InvariantCulture)

        If today > outdate Then
            MessageBox.Show("Your version of PeldeVia Switcher is outdate. Please visit www.ipswitch-tools.example", "IPSwitcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Process.Start("http://www.ipswitch-tools.example")
        End If
    End Sub

#End Region

#Region "tooltips"

    ''' <summary>
    ''' Adds the profile as a list view row using image index 0, with the same name repeated as its
    ''' first subitem.
    ''' </summary>
    Private Sub AddItemToListView(ByVal Name As String)
        Dim Listviewitem As ListViewItem

        Listviewitem = LVIpswitcher.Items.Add(Name, 0)
        Listviewitem.SubItems.Add(Name)
    End Sub

    ''' <summary>
    ''' When the form is not minimized, it shows the tray icon with a balloon tip, using a 500 ms
    ''' timeout, and hides the window. The tray icon then becomes the way back to the form.
    ''' </summary>
    Private Sub Minimize_Me()

        NotifyIcon1.BalloonTipTitle = "PeldeVia Switcher"
        NotifyIcon1.BalloonTipText = "PeldeVia Switcher has been minimized to the task bar"

        If Me.WindowState <> FormWindowState.Minimized Then
            NotifyIcon1.Visible = True
            NotifyIcon1.ShowBalloonTip(500)

            Me.Hide()
        ElseIf Me.WindowState = FormWindowState.Normal Then
            NotifyIcon1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Order matters: Draw_Panel leaves only the first tab visible, and loadNICs fills CBNic before
    ''' any profile can be edited, because the edit handler selects the profile's adapter in that
    ''' combo.
    ''' </summary>
    Private Sub Switch_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        CheckVersion()
        Draw_Panel()
        loadNICs()
        Add_Lan()
        LoadPrinters()

    End Sub

    ''' <summary>
    ''' TipoOp 0 adds one profile entry under the given name. Any other value ignores the name and
    ''' adds a separator followed by the three fixed open, close and about items.
    ''' </summary>
    Private Sub Load_Menu(TipoOp As Byte, Name As String)

        If TipoOp = 0 Then
            TaskBarMenu.Items.Add(Name, My.Resources.flat_bigpin)
        Else
            TaskBarMenu.Items.Add(New ToolStripSeparator)
            TaskBarMenu.Items.Add("Open PeldeVia Switcher", My.Resources.flat_bigj)
            TaskBarMenu.Items.Add("Close PeldeVia Switcher", My.Resources.flat_bigx)
            TaskBarMenu.Items.Add("About PeldeVia Switcher", My.Resources.flat_bigq)


        End If


    End Sub


#End Region

    ''' <summary>
    ''' Fills the adapter combo from the list returned by GetNICNames(1, "") and preselects the
    ''' first adapter. An empty list leaves the combo with no selection.
    ''' </summary>
    Private Sub loadNICs()
        Dim NicArrayList As ArrayList
        Dim item As String
        NicArrayList = IPSwitch.GetNICNames(1, "")
        'Clean NIC combo
        CBNic.Items.Clear()
        For Each item In NicArrayList
            CBNic.Items.Add(item)
        Next

        If CBNic.Items.Count > 0 Then
            CBNic.SelectedIndex = 0
        End If
    End Sub

#Region "Browse Tabs"
    ''' <summary>
    ''' Starts a blank profile: it clears LanID and the fields, disables edit and delete while the
    ''' editor is open, and swaps the list tab for the editor tab.
    ''' </summary>
    Private Sub BTNew_Click(sender As Object, e As System.EventArgs) Handles BTNew.Click
        'Clean Lan name
        IPSwitch.LanID = ""
        'Clean all fields
        Pulisci_Campi()

        BTEdit.Enabled = False
        BTDelete.Enabled = False

        HideTabPage(TabPage1)
        ShowTabPage(TabPage2)
        Lanname.Focus()
    End Sub

    Private Sub BTClose_Click(sender As Object, e As System.EventArgs) Handles BTClose.Click
        'Call Sub
        Minimize_Me()
    End Sub

    Private Sub BTInfo_Click(sender As Object, e As System.EventArgs) Handles BTInfo.Click
        System.Diagnostics.Process.Start("http://www.ipswitch-tools.example")
    End Sub

#End Region

#Region "Move form"

    Private Sub Switch_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The negative of the grab point, so the grab point stays under the cursor while dragging.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Example: a press at client point (30, 10) stores (-30, -10). If the cursor is later
            ' at screen point (500, 300), the form moves to (470, 290), which keeps the grabbed
            ' pixel under the cursor.
            mouseOffset = New Point(-e.X, -e.Y)
            isMouseDown = True
        End If
    End Sub

    Private Sub Switch_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The flag is set only by a left-button press, so moving the mouse without pressing does
        ' not move the form.
        If isMouseDown Then
            Dim mousePos As Point = Control.MousePosition

            mousePos.Offset(mouseOffset.X, mouseOffset.Y)

            Location = mousePos
        End If
    End Sub

    Private Sub Switch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isMouseDown = False
        End If
    End Sub


#End Region
    ''' <summary>
    ''' Loads the selected profile into the editor. It reads that profile's fields into XmlTool and
    ''' then moves each stored value into its control. An optional section such as DNS, proxy,
    ''' drives, printer, WINS, NetBIOS or suffix is enabled and filled only when its stored text is
    ''' not blank. Any exception is swallowed by the outer Try.
    ''' </summary>
    Private Sub BTEdit_Click(sender As Object, e As System.EventArgs) Handles BTEdit.Click

        Try
            Dim i As Integer
            Dim NicNames As ArrayList

            'Clean Lan name
            IPSwitch.LanID = ""
            'Clean all fields
            Pulisci_Campi()

            'Select a network
            For i = 0 To LVIpswitcher.SelectedItems.Count - 1
                ' With several rows selected, the loop keeps only the last one's text.
                IPSwitch.LanID = LVIpswitcher.SelectedItems(i).Text
            Next
            If Len(IPSwitch.LanID) > 0 Then
                If Len(Trim(IPSwitch.LanID)) > 0 Then
                    XmlTool.ReadXmlSettings(1, IPSwitch.LanID)

                    ' The literal "DHCP" stored as the address marks an automatic profile: RB1 is
                    ' selected and the static settings panel is disabled.
                    If XmlTool.IPAddress = "DHCP" Then
                        PNLSettings.Enabled = False
                        RB1.Checked = True
                    Else
                        RB2.Checked = True
                        PNLSettings.Enabled = True
                    End If


                    Try
                        'Verify NIC avaibility
                        NicNames = IPSwitch.GetNICNames(0, XmlTool.NicName)
                        ' If the lookup returns an empty list, indexing (0) throws, and the empty
                        ' Catch leaves the combo on its current adapter.
                        CBNic.SelectedItem = NicNames(0)

                    Catch ex As Exception
                    End Try

                    Lanname.Text = IPSwitch.LanID
                    IPAddress.Text = XmlTool.IPAddress
                    SubNetMask.Text = XmlTool.SubNetMask
                    Gateway.Text = XmlTool.Gateway
                    If Len(Trim(XmlTool.Dns)) > 0 Then
                        DNS.Enabled = True
                        DNS2.Enabled = True
                        DNS.Text = XmlTool.Dns
                        DNS2.Text = XmlTool.Dns2
                    End If

                    If Len(Trim(XmlTool.ProxiServer)) > 0 Then
                        CBProxi.Checked = True
                        Proxiserver.Enabled = True
                        Proxiport.Enabled = True
                        Proxiserver.Text = XmlTool.ProxiServer
                        Proxiport.Text = XmlTool.ProxiPort
                    End If

                    If Len(Trim(XmlTool.NetworkDrive)) > 0 Then
                        'Network drive
                        IPSwitch.Networkpath = Split(XmlTool.NetworkDrive, "|")
                        CBNetworkpath.Enabled = True
                        CBNetworkpath.Checked = True
                        Networkdriver.Enabled = True
                        CBDrive.Enabled = True
                        CBDrive.SelectedItem = IPSwitch.Networkpath(0)
                        Networkdriver.Text = IPSwitch.Networkpath(1)

                    End If
                    If Len(Trim(XmlTool.NetworkDrive2)) > 0 Then
                        'Network drive
                        IPSwitch.Networkpath = Split(XmlTool.NetworkDrive2, "|")
                        CBNetworkpath2.Enabled = True
                        CBNetworkpath2.Checked = True
                        Networkdriver2.Enabled = True
                        CBDrive2.Enabled = True
                        CBDrive2.SelectedItem = IPSwitch.Networkpath(0)
                        Networkdriver2.Text = IPSwitch.Networkpath(1)

                    End If
                    If Len(Trim(XmlTool.CBPrinter)) > 0 Then
                        CBDefaultPrinter.Enabled = True
                        CBDefaultPrinter.Checked = True
                        CBPrinter.SelectedItem = XmlTool.CBPrinter
                        'end default printer

                    End If
                    ' WINS and WINS2 share one checkbox, so a non-blank value in either one checks
                    ' it.
                    If Len(Trim(XmlTool.Wins)) > 0 Then
                        'Wins
                        CBWins.Enabled = True
                        CBWins.Checked = True
                        Wins.Text = XmlTool.Wins
                    End If
                    If Len(Trim(XmlTool.Wins2)) > 0 Then
                        'Wins
                        CBWins.Enabled = True
                        CBWins.Checked = True
                        Wins2.Text = XmlTool.Wins2
                    End If


                    If Len(Trim(XmlTool.Netbios)) > 0 Then
                        CBNetBios.Checked = True
                        'Netbios

                        Select Case XmlTool.Netbios
                            Case "Netbios via DHCP"
                                RadioButton1.Checked = True
                            Case "Enable Netbios"
                                RadioButton2.Checked = True
                            Case "Disable Netbios"
                                RadioButton3.Checked = True
                        End Select

                    End If
                    If Len(Trim(XmlTool.DnsSuffix)) > 0 Then
                        'DNS Suffix
                        CBSuff.Checked = True
                        Txtsuffix.Text = XmlTool.DnsSuffix

                    End If
                End If

                ' This tab swap sits outside the blank-name check, so a name made only of spaces
                ' still opens the editor, with the fields cleared.
                HideTabPage(TabPage1)
                ShowTabPage(TabPage2)

                PNLanname.Visible = True
                PNLSettings.Visible = True

                BTEdit.Enabled = False
                BTDelete.Enabled = False

            Else
            MessageBox.Show("Select a network", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation and then deletes the stored profile. In both branches of a Yes answer,
    ''' the list view is cleared before Add_Lan rebuilds the list and the tray menu, which keeps
    ''' rows from being duplicated.
    ''' </summary>
    Private Sub BTDelete_Click(sender As Object, e As System.EventArgs) Handles BTDelete.Click
        Dim Risp As DialogResult
        Dim i As Integer

        'Clean Lan name
        IPSwitch.LanID = ""

        'Select a network
        For i = 0 To LVIpswitcher.SelectedItems.Count - 1
            IPSwitch.LanID = LVIpswitcher.SelectedItems(i).Text
        Next

        Risp = MessageBox.Show(Me, "Do you want to delete profile: " & IPSwitch.LanID & "?", "PeldeVia Switcher", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If Risp = Windows.Forms.DialogResult.Yes Then
            If Len(IPSwitch.LanID) > 0 Then
                XmlTool.DeleteLanSetting(True)

            Else
                MessageBox.Show("Select a network", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            LVIpswitcher.Items.Clear()
            Add_Lan()


        End If

    End Sub

    Private Sub Draw_Panel()

#Region "System Tray"
        ' The tray icon stays hidden until Minimize_Me shows it.
        NotifyIcon1.Visible = False
#End Region

#Region "Various Tooltips"

        ToolTip.SetToolTip(BTDelete, "Delete lan configuration")
        ToolTip.SetToolTip(BTNew, "Add Lan configuration")
        ToolTip.SetToolTip(BTEdit, "Lan configuration info")
        ToolTip.SetToolTip(BTSave, "Save Lan configuration")
        ToolTip.SetToolTip(BTUndo, "My Lan")
        ToolTip.SetToolTip(Lanname, "Insert your lan name")
        ToolTip.SetToolTip(IPAddress, "Insert your IP Address")
        ToolTip.SetToolTip(SubNetMask, "Insert your Subnetmask")
        ToolTip.SetToolTip(Gateway, "Insert your Gateway")
        ToolTip.SetToolTip(DNS, "Insert your primary DNS")
        ToolTip.SetToolTip(DNS2, "Insert your secondary DNS")
        ToolTip.SetToolTip(Networkdriver, "Map your lan disk")
        ToolTip.SetToolTip(Networkdriver2, "Map your lan disk")
        ToolTip.SetToolTip(CBPrinter, "Choose your default printer")
        ToolTip.SetToolTip(CBNic, "Choose your default NIC")
        ToolTip.SetToolTip(Wins, "Insert your WINS")
        ToolTip.SetToolTip(Wins2, "Insert your WINS")
        ToolTip.SetToolTip(CBNic, "Choose your default NIC")
        ToolTip.SetToolTip(BTClose, "Minimize")
        ToolTip.SetToolTip(BTExit, "Close")
        ToolTip.SetToolTip(BTInfo, "About")
        ToolTip.SetToolTip(BTMySett, "Get my nic configuration")
        ToolTip.SetToolTip(BTForward, "Additional settings")
        ToolTip.SetToolTip(BTUtility, "PeldeVia Switcher tools")
        ToolTip.SetToolTip(BTExport, "Export PeldeVia Switcher settings")
        ToolTip.SetToolTip(BTImport, "Import PeldeVia Switcher settings")
        ToolTip.SetToolTip(BTUndo2, "Go back")
        ToolTip.Active = True

#End Region

        ' After this call, only the profile list tab is visible. The other pages are detached and
        ' shown again later by ShowTabPage.
        ShowTabPage(TabPage1)
        HideTabPage(TabPage2)
        HideTabPage(TabPageAdditional)
        HideTabPage(TabPage3)

    End Sub

#Region "IP Address TextBox numbers only"
    Private Sub IPAddress_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles IPAddress.KeyPress

        ' Check_IPtext returning True marks the character as rejected: setting Handled to True
        ' stops the TextBox from receiving the key. The same filter is used for the other address
        ' boxes below.
        If IPSwitch.Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If


    End Sub

    Private Sub Gateway_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Gateway.KeyPress

        If IPSwitch.Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub SubNetMask_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles SubNetMask.KeyPress

        If IPSwitch.Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If

    End Sub

    Private Sub DNS_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DNS.KeyPress
        If IPSwitch.Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub


    Private Sub DNS2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DNS2.KeyPress
        If IPSwitch.Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

#End Region

#Region "IP Leave verification"

    Private Sub IPAddress_Leave(sender As Object, e As System.EventArgs) Handles IPAddress.Leave
        ' Clear removes the error icons from every control, not only this one. The TxtError flags
        ' keep their values, so the icon for an earlier bad field disappears while its flag stays
        ' set.
        ErrorProvider1.Clear()
        If Not IPSwitch.IsValidIP(IPAddress.Text) Then

            ErrorProvider1.SetError(IPAddress, "*")
            ' TxtError slots: 0 address, 1 mask, 2 gateway, 3 DNS, 6 DNS2.
            TxtError(0) = "*"
        Else
            TxtError(0) = ""
        End If


    End Sub

    Private Sub SubNetMask_Leave(sender As Object, e As System.EventArgs) Handles SubNetMask.Leave

        ErrorProvider1.Clear()

        If Not IPSwitch.IsValidIP(SubNetMask.Text) Then
            ErrorProvider1.SetError(SubNetMask, "*")
            TxtError(1) = "*"
        Else
            TxtError(1) = ""
        End If


    End Sub

    Private Sub Gateway_Leave(sender As Object, e As System.EventArgs) Handles Gateway.Leave

        ErrorProvider1.Clear()

        ' The gateway and both DNS boxes are checked with IsValidDns, while the address and mask
        ' boxes use IsValidIP.
        If Not IPSwitch.IsValidDns(Gateway.Text) Then
            ErrorProvider1.SetError(Gateway, "*")
            TxtError(2) = "*"
        Else
            TxtError(2) = ""
        End If
    End Sub


    Private Sub DNS_Leave(sender As Object, e As System.EventArgs) Handles DNS.Leave
        ErrorProvider1.Clear()
        If Not IPSwitch.IsValidDns(DNS.Text) Then
            ErrorProvider1.SetError(DNS, "*")
            TxtError(3) = "*"
        Else
            TxtError(3) = ""
        End If
    End Sub


    Private Sub DNS2_Leave(sender As Object, e As System.EventArgs) Handles DNS2.Leave
        ErrorProvider1.Clear()
        If Not IPSwitch.IsValidDns(DNS2.Text) Then
            ErrorProvider1.SetError(DNS2, "*")
            ' DNS2 records its error in TxtError slot 6.
            TxtError(6) = "*"
        Else
            TxtError(6) = ""
        End If
    End Sub

    Private Sub Proxiserver_Leave(sender As Object, e As System.EventArgs) Handles Proxiserver.Leave

    End Sub

    Private Sub Proxiserver_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Proxiserver.KeyPress

    End Sub

    Private Sub Proxiport_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Proxiport.KeyPress
        ' The port box uses the same character filter as the address boxes.
        If IPSwitch.Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

#End Region

#Region "Participation"

    ''' <summary>
    ''' Selecting the automatic option disables the static settings panel, and RB2 below enables it
    ''' again.
    ''' </summary>
    Private Sub RB1_CheckedChanged(sender As Object, e As System.EventArgs)
        PNLSettings.Enabled = False
    End Sub
    Public Sub RB2_CheckedChanged(sender As Object, e As System.EventArgs)
        PNLSettings.Enabled = True
    End Sub

#End Region

#Region "TabPage Visibility"

    ''' <summary>
    ''' Removing a page only detaches it from TabControlIP; the TabPage object and its controls
    ''' remain and can be added back. The Contains check makes hiding a page that is already hidden
    ''' do nothing.
    ''' </summary>
    Private Sub HideTabPage(ByVal tp As TabPage)
        If TabControlIP.TabPages.Contains(tp) Then
            TabControlIP.TabPages.Remove(tp)
        End If
    End Sub

    Private Sub ShowTabPage(ByVal tp As TabPage)
        ' The current page count is passed as the position, which is one past the last index, so
        ' the page is placed after the pages already shown.
        ShowTabPage(tp, TabControlIP.TabPages.Count)
    End Sub

#End Region
End Class

End Namespace
