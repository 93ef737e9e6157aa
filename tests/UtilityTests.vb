Imports System.Text.RegularExpressions

''' <summary>The Utility tab's ping, trace and scan, on loopback addresses only.</summary>
Public Class UtilityTests

    ''' <summary>
    ''' BTUtility must switch the tab control to TabPage3 before any Utility control is used.
    ''' </summary>
    Private Shared Function OpenUtility(ByVal ui As Ui) As IPSwitcher.Switch
        Dim form = ui.Open()
        form.BTUtility.PerformClick()
        Assert.Same(form.TabPage3, form.TabControlIP.SelectedTab)
        Return form
    End Function

    ''' <summary>Scans 127.0.0.1-127.0.0.3 and waits until the scan has ended.</summary>
    Private Shared Sub ScanLoopback(ByVal ui As Ui, ByVal form As IPSwitcher.Switch)
        ' The scan is finished only when the button text is back to "&Scan" and the completion
        ' message has appeared. The pause and DoEvents that follow give a second completion a
        ' chance to show, so that Assert.Single catches it.
        form.FromIP.Text = "127.0.0.1"
        form.ToIP.Text = "127.0.0.3"
        form.BTscan.PerformClick()
        Assert.True(Ui.Until(Function() form.BTscan.Text = "&Scan" AndAlso ui.Messages.Contains("Network scan completed")))
        ' One scan runs, so it ends once.
        Threading.Thread.Sleep(500)
        Application.DoEvents()
        Assert.Single(ui.Messages, "Network scan completed")
    End Sub

    ''' <summary>
    ''' Interval sets how many pings are sent, three here. Each reply line has no space after
    ''' "from". Loss is derived from the counts: 3 sent and 3 received gives 0%, and 3 sent with 0
    ''' received gives 100%.
    ''' </summary>
    <Fact>
    Public Sub PingCountsRepliesAndLoss()
        Using ui As New Ui
            Dim form = OpenUtility(ui)
            form.IPPing.Text = "127.0.0.1"
            form.Interval.Value = 3
            form.BTping.PerformClick()
            Assert.Equal("Ping run correctly ", ui.Messages.Last())
            Assert.Equal(3, Regex.Matches(form.txtSyntaxHelp.Text, "Reply from127\.0\.0\.1:  bytes=32 ").Count)
            Assert.EndsWith("Packets: Sent = 3, Received = 3." & vbCrLf & "Loss rate: 0%", form.txtSyntaxHelp.Text)

            ' A leading 0 makes the address invalid, so nothing is sent and every attempt is lost.
            form.IPPing.Text = "0.0.0.1"
            form.BTping.PerformClick()
            Assert.Equal(3, Regex.Matches(form.txtSyntaxHelp.Text, "Request timed out").Count)
            Assert.EndsWith("Packets: Sent = 3, Received = 0." & vbCrLf & "Loss rate: 100%", form.txtSyntaxHelp.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Trace adds to the text box rather than replacing it, and Interval sets the hop limit, so 2
    ''' produces "2 hops max".
    ''' </summary>
    <Fact>
    Public Sub TraceAppendsTheRoute()
        Using ui As New Ui
            Dim form = OpenUtility(ui)
            form.IPPing.Text = "127.0.0.1"
            form.Interval.Value = 2
            form.txtSyntaxHelp.Text = "earlier" & vbCrLf
            form.BTTrace.PerformClick()
            Assert.Equal("Trace run correctly ", ui.Messages.Last())
            Assert.StartsWith("earlier" & vbCrLf & "traceroute to 127.0.0.1 (127.0.0.1), 2 hops max", form.txtSyntaxHelp.Text)
        End Using
    End Sub

    ''' <summary>
    ''' An empty From box and a three-octet one are both refused with the same message. A valid
    ''' range yields one row per address in order, with a time column ending in " ms".
    ''' </summary>
    <Fact>
    Public Sub ScanFillsOneRowPerAddress()
        Using ui As New Ui
            Dim form = OpenUtility(ui)
            form.BTscan.PerformClick()
            Assert.Equal("Insert from IP address", ui.Messages.Last())
            form.FromIP.Text = "127.0.0"
            form.ToIP.Text = "127.0.0.3"
            form.BTscan.PerformClick()
            Assert.Equal("Insert from IP address", ui.Messages.Last())

            ScanLoopback(ui, form)
            Dim rows = form.ResultsListbox.Rows.Cast(Of DataGridViewRow)()
            Assert.Equal({"127.0.0.1", "127.0.0.2", "127.0.0.3"}, rows.Select(Function(r) r.Cells(0).Value))
            Assert.All(rows, Sub(r) Assert.EndsWith(" ms", CStr(r.Cells(1).Value)))
            Assert.Equal("IP Address", form.Column1.HeaderText)
        End Using
    End Sub

    <Fact>
    Public Sub MyLanFillsTheRangeOfTheAdapterThatIsUp()
        Using ui As New Ui
            Dim form = OpenUtility(ui)
            Dim shown = ui.Messages.Count
            form.BTInfo2.PerformClick()
            Dim network = String.Join(".", UpAddress().Address.GetAddressBytes().Take(3))
            Assert.Equal({network & ".1", network & ".255"}, {form.FromIP.Text, form.ToIP.Text})
            Assert.Equal(shown, ui.Messages.Count)
        End Using
    End Sub

    ''' <summary>
    ''' A scan hides the trace panel. BTUndo4 shows both panels again, moves pnlscan back to
    ''' (10,106), and leaves ping usable.
    ''' </summary>
    <Fact>
    Public Sub BackAfterAScanBringsPingAndTraceBack()
        Using ui As New Ui
            Dim form = OpenUtility(ui)
            ScanLoopback(ui, form)
            Assert.False(form.pnltrace.Visible)

            form.BTUndo4.PerformClick()
            Assert.True(form.pnlscan.Visible AndAlso form.pnltrace.Visible)
            Assert.Equal(New Drawing.Point(10, 106), form.pnlscan.Location)
            form.IPPing.Text = "127.0.0.1"
            form.Interval.Value = 1
            form.BTping.PerformClick()
            Assert.StartsWith("Reply from127.0.0.1:", form.txtSyntaxHelp.Text)
        End Using
    End Sub

End Class
