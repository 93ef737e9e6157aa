Namespace IPSwitcher
Partial Public Class Switch
    Inherits System.Windows.Forms.Form

#Region "Data Export"
    ''' <summary>
    ''' Exports the profile file to a path the user picks. The dialog opens on the desktop and asks
    ''' before overwriting an existing file.
    ''' </summary>
    Private Sub BTExport_Click(sender As System.Object, e As System.EventArgs) Handles BTExport.Click
        Dim saveFileDialog As New SaveFileDialog
        Try
            Dim myPath = App_Path() & "LanSettings.xml"
            ' Read File in a string 
            GetFileContents(myPath)
            ' Configure save file dialog box 
            saveFileDialog.Title = "Save PeldeVia Switcher Lan Settings"
            saveFileDialog.DefaultExt = "xml"
            saveFileDialog.Filter = "XML|*.xml"
            saveFileDialog.FileName = "Lansettings"
            saveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            saveFileDialog.OverwritePrompt = True

            ' Show save file dialog box 
            Dim result As DialogResult = saveFileDialog.ShowDialog()

            ' Process save file dialog box results 
            If result = Windows.Forms.DialogResult.OK Then
                ' Save Text To File 
                SaveTextToFile(strContents, saveFileDialog.FileName, "")
                saveFileDialog.Dispose()
                MessageBox.Show("Your settings are correctly saved", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Restores a chosen file over the profile file in the application folder. Nothing is reloaded
    ''' here, so the message asks for a restart.
    ''' </summary>
    Private Sub BTExp_Click(sender As Object, e As EventArgs) Handles BTImport.Click
        ' Load the chosen file contents into a string using the GetFileContents function
        ' then write the LanSettings.xml file in the application path using SaveTextToFile function
        'Set open file dialog box
        Dim openFileDlg As New OpenFileDialog()
        Try
            ' Configure open file dialog box 
            openFileDlg.Title = "Restore PeldeVia Switcher Lan Settings"
            openFileDlg.DefaultExt = "xml"
            openFileDlg.Filter = "XML|*.xml"
            openFileDlg.FileName = "Lansettings"
            openFileDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

            ' Show open file dialog box 
            Dim result As DialogResult = openFileDlg.ShowDialog()

            ' Process open file dialog box results 
            If result = Windows.Forms.DialogResult.OK Then
                ' Read File in a string 
                Dim myPath = openFileDlg.FileName
                GetFileContents(myPath)
                ' Save Text To File 
                SaveTextToFile(strContents, App_Path() & "LanSettings.xml", "")
                openFileDlg.Dispose()
                MessageBox.Show("Your settings are correctly restored. Please restart PeldeVia Switcher", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Ip Scan"

    Private Sub SetupListviewColumns()
        Column1.HeaderText = "IP Address"
        Column2.HeaderText = "Time"
        Column3.HeaderText = "TTL"
        Column4.HeaderText = "Size"
        Column5.HeaderText = "Host name"
        Column6.HeaderText = "Status"
    End Sub
    Private Sub ScanButton_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub SetTextboxText(text As String)
        If txtBox.InvokeRequired Then
            txtBox.Invoke(New SetTextCallback(AddressOf SetTextboxText), New Object() {text})
        Else
            txtBox.Text = text
        End If
    End Sub
    Public Delegate Sub SetResultsCallback(replyTime As String, ttl As String, bufferSize As String, hostName As String, item As Integer)
    ''' <summary>
    ''' Fills row item: columns 1-4 get time, TTL, buffer size and host name, and column 5 gets an
    ''' icon. The row must already exist, because rows are added in BTscan_Click before the scan
    ''' starts.
    ''' </summary>
    Private Sub SetResultsText(replyTime As String, ttl As String, bufferSize As String, hostName As String, Optional item As Integer = -1)
        ' Called from the scanning thread, so the update is marshalled to the grid's UI thread.
        If ResultsListbox.InvokeRequired Then
            Dim MyItem As New SetResultsCallback(AddressOf SetResultsText)
            Me.ResultsListbox.Invoke(MyItem, replyTime, ttl, bufferSize, hostName, item)
        Else
            ResultsListbox(1, item).Value = replyTime
            ResultsListbox(2, item).Value = ttl
            ResultsListbox(3, item).Value = bufferSize
            ResultsListbox(4, item).Value = hostName
            ' The literal "No Reply" picks the failure icon and must match the text passed by
            ' ScanIPAddresses.
            If replyTime = "No Reply" Then
                ResultsListbox.Rows(item).Cells(5).Value = My.Resources.delete16
            Else
                ResultsListbox.Rows(item).Cells(5).Value = My.Resources.accept16
            End If
        End If
    End Sub
    Public Delegate Sub SetTextCallback(ByVal text As String)
    Private Sub SetScanButtonText(ByVal text As String)
        ' Same marshalling as SetResultsText, because the scanning thread resets the button text.
        If Me.BTscan.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetScanButtonText)
            Me.BTscan.Invoke(d, New Object() {text})
        Else
            Me.BTscan.Text = text
        End If
    End Sub
    ''' <summary>
    ''' Pings each address in turn with a 1000 ms timeout, plus a reverse lookup on reply. A range
    ''' of 1 to 254 with no hosts answering therefore takes roughly 254 seconds.
    ''' </summary>
    Private Sub ScanIPAddresses(stateInfo As Object)
        Dim ping As System.Net.NetworkInformation.Ping = New System.Net.NetworkInformation.Ping()
        Dim reply As System.Net.NetworkInformation.PingReply = Nothing
        Dim rowIndex As Integer

        For x As Integer = VarFromIp To VartoIp
            ' Set the current IP Address value based on the X parameter
            Dim targetAddress As System.Net.IPAddress = System.Net.IPAddress.Parse(VarIpPrefix & "." & x)
            ' Cleared so a failed send is never judged by the previous address's reply.
            reply = Nothing
            Try
                reply = ping.Send(targetAddress, 1000)
            Catch ex As System.Net.NetworkInformation.PingException
            End Try

            If reply IsNot Nothing AndAlso reply.Status = Net.NetworkInformation.IPStatus.Success Then
                ' The host device was found, so gather available information from it.
                SetResultsText(reply.RoundtripTime & " ms", reply.Options.Ttl.ToString(), reply.Buffer.Length.ToString(), GetHostName(VarIpPrefix & "." & x, ""), rowIndex)
            Else
                ' The host device could not be found.
                SetResultsText("No Reply", "", "", "", rowIndex)
            End If
            ' Advances for every address, answered or not, so row n stays paired with VarFromIp +
            ' n.
            rowIndex += 1

            ' Check if cancel button was clicked
            If CancelScans = True Then
                ' Break out of the FOR loop
                Exit For
            End If
        Next

        ' Clear the textbox
        SetTextboxText("")
        ' Set the scan button to be enabled and the text value
        SetScanButtonText("&Scan")
        myThread = Nothing
        MessageBox.Show("Network scan completed", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Returns the host argument unchanged (empty from the scanner) when parsing or the reverse
    ''' lookup fails. With no As clause the result is typed Object.
    ''' </summary>
    Private Function GetHostName(ByVal Ip As String, ByVal host As String)
        Dim address As System.Net.IPAddress = Nothing
        Try
            address = System.Net.IPAddress.Parse(Ip)
            host = System.Net.Dns.GetHostByAddress(address).HostName.ToString
        Catch
        End Try
        Return host
    End Function

    Private Sub FromIP_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FromIP.KeyPress
        ' A True result from Check_IPtext swallows the keystroke.
        If Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If

    End Sub

    Private Sub FromIP_Leave(sender As Object, e As EventArgs) Handles FromIP.Leave
        ' Clear removes markers from every control, so leaving one box also hides the other box's
        ' marker.
        ErrorProvider1.Clear()
        If Not IsValidIP(FromIP.Text) Then
            ErrorProvider1.SetError(FromIP, "*")
            TxtError(0) = "*"
        Else
            TxtError(0) = ""
        End If
    End Sub
    Private Sub ToIP_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToIP.KeyPress
        If Check_IPtext(e.KeyChar) Then
            e.Handled = True
        Else
            e.Handled = False
        End If

    End Sub

    Private Sub ToIP_Leave(sender As Object, e As EventArgs) Handles ToIP.Leave
        ErrorProvider1.Clear()
        If Not IsValidIP(ToIP.Text) Then
            ErrorProvider1.SetError(ToIP, "*")
            TxtError(0) = "*"
        Else
            TxtError(0) = ""
        End If
    End Sub
    Private Sub BTInfo2_Click(sender As Object, e As EventArgs) Handles BTInfo2.Click
        Try
            ShowScanPanel()
            MyLanSetting()
            FromIP.Text = String.Join(".", Split(MyIpaddress, ".").Take(3)) & ".1"
            ToIP.Text = String.Join(".", Split(MyIpaddress, ".").Take(3)) & ".255"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        
    End Sub

    ''' <summary>
    ''' The button text doubles as the state: "&amp;Scan" starts a scan, anything else cancels. The
    ''' same literal is set again when the scan ends, so both places must match.
    ''' </summary>
    Private Sub BTscan_Click(sender As Object, e As EventArgs) Handles BTscan.Click
        ShowScanPanel()
        ' An empty or invalid address stops here, before any Split or octet parsing.
        If (RequireField(FromIP.Text) = 0) Or Not IsValidIP(FromIP.Text) Then
            MessageBox.Show("Insert from IP address", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        ElseIf (RequireField(ToIP.Text)) = 0 Or Not IsValidIP(ToIP.Text) Then
            MessageBox.Show("Insert Insert to IP address", "PeldeVia Switcher", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ResultsListbox.Visible = True
        If BTscan.Text = "&Scan" Then
            CancelScans = False
            ' Create a thread to ping all of the addresses
            myThread = New System.Threading.Thread(AddressOf ScanIPAddresses)

            ' Setup the listview columns
            SetupListviewColumns()
            Dim myArray As Array = Split(FromIP.Text, ".")
            VarIpPrefix = myArray(0) & "." & myArray(1) & "." & myArray(2)
            VarFromIp = myArray(3)
            ' Only the last octet of ToIP is used, so the range always stays inside FromIP's first
            ' three octets.
            myArray = Split(ToIP.Text, ".")
            VartoIp = myArray(3)
            ' Add the IP Address ranges to the listview
            ResultsListbox.Rows.Clear()
            ' If VarFromIp exceeds VartoIp, no rows are added and the scan loop runs zero times.
            For x As Integer = VarFromIp To VartoIp
                ResultsListbox.Rows.Add(VarIpPrefix & "." & x)
            Next x

            myThread.Start()

            ' Set the scan button to be enabled and the text value
            BTscan.Text = "&Cancel"
        Else
            ' Disable scan button and change its text value
            BTscan.Enabled = False
            BTscan.Text = "Wait.."
            ' Refresh the gui
            Refresh()

            ' Set the CancelScan flag to true
            CancelScans = True

            ' Wait for the thread to end, then clean up
            If myThread.IsAlive Then
                myThread.Abort()
                ' Blocks the UI thread until the scanning thread has ended.
                myThread.Join()
            End If

            ' Enable the scan button and set the text
            BTscan.Enabled = True
            BTscan.Text = "&Scan"
        End If
    End Sub
#End Region

    Private Sub BTUndo4_Click(sender As Object, e As EventArgs) Handles BTUndo4.Click
        ' Both conditions are evaluated. When both panels already show, the layout is redrawn and
        ' the profile buttons re-enabled; otherwise the scan panel is shown empty.
        If pnlscan.Visible = True And pnltrace.Visible = True Then
            Draw_Panel()
            BTInfo.Enabled = True
            BTEdit.Enabled = True
            BTDelete.Enabled = True
            BTNew.Enabled = True
        Else
            pnlscan.Visible = True
            pnlscan.Location = New Point(10, 106)
            'Set Entries to empty
            FromIP.Text = ""
            ToIP.Text = ""
            pnltrace.Visible = True
            txtSyntaxHelp.Visible = False
            ResultsListbox.Visible = False
        End If
    End Sub


    Private Sub BTExit_Click(sender As Object, e As EventArgs) Handles BTExit.Click
        Me.Close()

    End Sub

    Private Sub BTtitle_Click(sender As Object, e As EventArgs) Handles BTtitle.Click
        System.Diagnostics.Process.Start("http://www.vendor.example")
    End Sub
End Class

End Namespace
