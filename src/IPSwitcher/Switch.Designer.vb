Namespace IPSwitcher
Partial Class Switch
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BTtitle = New System.Windows.Forms.Button()
        Me.BTInfo = New System.Windows.Forms.Button()
        Me.BTClose = New System.Windows.Forms.Button()
        Me.BTExit = New System.Windows.Forms.Button()
        Me.PNLactivatelan = New System.Windows.Forms.Panel()
        Me.BTNew = New System.Windows.Forms.Button()
        Me.BTEdit = New System.Windows.Forms.Button()
        Me.BTDelete = New System.Windows.Forms.Button()
        Me.BTUtility = New System.Windows.Forms.Button()
        Me.BTExport = New System.Windows.Forms.Button()
        Me.BTImport = New System.Windows.Forms.Button()
        Me.TabControlIP = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LVIpswitcher = New System.Windows.Forms.ListView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PNLanname = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lanname = New System.Windows.Forms.MaskedTextBox()
        Me.RB1 = New System.Windows.Forms.RadioButton()
        Me.RB2 = New System.Windows.Forms.RadioButton()
        Me.CBNic = New System.Windows.Forms.ComboBox()
        Me.PNLSettings = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IPAddress = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SubNetMask = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Gateway = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DNS = New System.Windows.Forms.MaskedTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DNS2 = New System.Windows.Forms.MaskedTextBox()
        Me.CBProxi = New System.Windows.Forms.CheckBox()
        Me.Proxiserver = New System.Windows.Forms.MaskedTextBox()
        Me.Proxiport = New System.Windows.Forms.MaskedTextBox()
        Me.BTMySett = New System.Windows.Forms.Button()
        Me.BTForward = New System.Windows.Forms.Button()
        Me.BTUndo = New System.Windows.Forms.Button()
        Me.BTSave = New System.Windows.Forms.Button()
        Me.TabPageAdditional = New System.Windows.Forms.TabPage()
        Me.CBNetworkpath = New System.Windows.Forms.CheckBox()
        Me.CBDrive = New System.Windows.Forms.ComboBox()
        Me.Networkdriver = New System.Windows.Forms.MaskedTextBox()
        Me.BTF1 = New System.Windows.Forms.Button()
        Me.CBNetworkpath2 = New System.Windows.Forms.CheckBox()
        Me.CBDrive2 = New System.Windows.Forms.ComboBox()
        Me.Networkdriver2 = New System.Windows.Forms.MaskedTextBox()
        Me.BTF2 = New System.Windows.Forms.Button()
        Me.CBDefaultPrinter = New System.Windows.Forms.CheckBox()
        Me.CBPrinter = New System.Windows.Forms.ComboBox()
        Me.CBWins = New System.Windows.Forms.CheckBox()
        Me.Wins = New System.Windows.Forms.MaskedTextBox()
        Me.Wins2 = New System.Windows.Forms.MaskedTextBox()
        Me.CBNetBios = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.CBSuff = New System.Windows.Forms.CheckBox()
        Me.Txtsuffix = New System.Windows.Forms.MaskedTextBox()
        Me.BTUndo2 = New System.Windows.Forms.Button()
        Me.BTsave2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pnltrace = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PBBarra = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IPPing = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Interval = New System.Windows.Forms.NumericUpDown()
        Me.BTping = New System.Windows.Forms.Button()
        Me.BTTrace = New System.Windows.Forms.Button()
        Me.txtSyntaxHelp = New System.Windows.Forms.TextBox()
        Me.pnlscan = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FromIP = New System.Windows.Forms.MaskedTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToIP = New System.Windows.Forms.MaskedTextBox()
        Me.BTscan = New System.Windows.Forms.Button()
        Me.BTInfo2 = New System.Windows.Forms.Button()
        Me.BTUndo4 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ResultsListbox = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.pin = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TaskBarMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PNLactivatelan.SuspendLayout()
        Me.TabControlIP.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.PNLanname.SuspendLayout()
        Me.PNLSettings.SuspendLayout()
        Me.TabPageAdditional.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pnltrace.SuspendLayout()
        Me.pnlscan.SuspendLayout()
        CType(Me.Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultsListbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTtitle
        '
        Me.BTtitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTtitle.Image = Global.My.Resources.flat_title
        Me.BTtitle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTtitle.Location = New System.Drawing.Point(0, 0)
        Me.BTtitle.Name = "BTtitle"
        Me.BTtitle.Size = New System.Drawing.Size(220, 36)
        Me.BTtitle.TabIndex = 0
        Me.BTtitle.Text = "PeldeVia Switcher"
        '
        'BTInfo
        '
        Me.BTInfo.Image = Global.My.Resources.help1
        Me.BTInfo.Location = New System.Drawing.Point(578, 4)
        Me.BTInfo.Name = "BTInfo"
        Me.BTInfo.Size = New System.Drawing.Size(30, 30)
        Me.BTInfo.TabIndex = 1
        Me.BTInfo.Text = "?"
        '
        'BTClose
        '
        Me.BTClose.Image = Global.My.Resources.flat_esci_g
        Me.BTClose.Location = New System.Drawing.Point(612, 4)
        Me.BTClose.Name = "BTClose"
        Me.BTClose.Size = New System.Drawing.Size(30, 30)
        Me.BTClose.TabIndex = 2
        Me.BTClose.Text = "_"
        '
        'BTExit
        '
        Me.BTExit.Image = Global.My.Resources.flat_esci
        Me.BTExit.Location = New System.Drawing.Point(646, 4)
        Me.BTExit.Name = "BTExit"
        Me.BTExit.Size = New System.Drawing.Size(30, 30)
        Me.BTExit.TabIndex = 3
        Me.BTExit.Text = "X"
        Me.PNLactivatelan.Controls.AddRange(New System.Windows.Forms.Control() {Me.BTNew, Me.BTEdit, Me.BTDelete, Me.BTUtility, Me.BTExport, Me.BTImport})
        '
        'PNLactivatelan
        '
        Me.PNLactivatelan.Location = New System.Drawing.Point(5, 40)
        Me.PNLactivatelan.Name = "PNLactivatelan"
        Me.PNLactivatelan.Size = New System.Drawing.Size(670, 40)
        Me.PNLactivatelan.TabIndex = 4
        '
        'BTNew
        '
        Me.BTNew.Image = Global.My.Resources.flat_newlan
        Me.BTNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTNew.Location = New System.Drawing.Point(0, 4)
        Me.BTNew.Name = "BTNew"
        Me.BTNew.Size = New System.Drawing.Size(105, 32)
        Me.BTNew.TabIndex = 5
        Me.BTNew.Text = "New"
        '
        'BTEdit
        '
        Me.BTEdit.Image = Global.My.Resources.flat_edit
        Me.BTEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTEdit.Location = New System.Drawing.Point(110, 4)
        Me.BTEdit.Name = "BTEdit"
        Me.BTEdit.Size = New System.Drawing.Size(105, 32)
        Me.BTEdit.TabIndex = 6
        Me.BTEdit.Text = "Edit"
        '
        'BTDelete
        '
        Me.BTDelete.Image = Global.My.Resources.flat_trash
        Me.BTDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTDelete.Location = New System.Drawing.Point(220, 4)
        Me.BTDelete.Name = "BTDelete"
        Me.BTDelete.Size = New System.Drawing.Size(105, 32)
        Me.BTDelete.TabIndex = 7
        Me.BTDelete.Text = "Delete"
        '
        'BTUtility
        '
        Me.BTUtility.Image = Global.My.Resources.flat_tool
        Me.BTUtility.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTUtility.Location = New System.Drawing.Point(330, 4)
        Me.BTUtility.Name = "BTUtility"
        Me.BTUtility.Size = New System.Drawing.Size(105, 32)
        Me.BTUtility.TabIndex = 8
        Me.BTUtility.Text = "Utility"
        '
        'BTExport
        '
        Me.BTExport.Image = Global.My.Resources.flat_export
        Me.BTExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTExport.Location = New System.Drawing.Point(460, 4)
        Me.BTExport.Name = "BTExport"
        Me.BTExport.Size = New System.Drawing.Size(105, 32)
        Me.BTExport.TabIndex = 9
        Me.BTExport.Text = "Export"
        '
        'BTImport
        '
        Me.BTImport.Image = Global.My.Resources.flat_import
        Me.BTImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTImport.Location = New System.Drawing.Point(570, 4)
        Me.BTImport.Name = "BTImport"
        Me.BTImport.Size = New System.Drawing.Size(105, 32)
        Me.BTImport.TabIndex = 10
        Me.BTImport.Text = "Import"
        Me.TabControlIP.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPageAdditional, Me.TabPage3})
        '
        'TabControlIP
        '
        Me.TabControlIP.Location = New System.Drawing.Point(5, 85)
        Me.TabControlIP.Name = "TabControlIP"
        Me.TabControlIP.Size = New System.Drawing.Size(670, 360)
        Me.TabControlIP.TabIndex = 11
        Me.TabControlIP.SelectedIndex = 0
        Me.TabPage1.Controls.Add(Me.LVIpswitcher)
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(662, 334)
        Me.TabPage1.TabIndex = 12
        Me.TabPage1.Text = "Lan"
        Me.LVIpswitcher.Columns.Add("", 22)
        Me.LVIpswitcher.Columns.Add("Lan", 600)
        '
        'LVIpswitcher
        '
        Me.LVIpswitcher.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVIpswitcher.FullRowSelect = True
        Me.LVIpswitcher.MultiSelect = False
        Me.LVIpswitcher.SmallImageList = Me.pin
        Me.LVIpswitcher.View = System.Windows.Forms.View.Details
        Me.LVIpswitcher.Location = New System.Drawing.Point(0, 0)
        Me.LVIpswitcher.Name = "LVIpswitcher"
        Me.LVIpswitcher.Size = New System.Drawing.Size(662, 334)
        Me.LVIpswitcher.TabIndex = 13
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.PNLanname, Me.PNLSettings, Me.CBProxi, Me.Proxiserver, Me.Proxiport, Me.BTMySett, Me.BTForward, Me.BTUndo, Me.BTSave})
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(662, 334)
        Me.TabPage2.TabIndex = 14
        Me.TabPage2.Text = "Lan settings"
        Me.PNLanname.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.Lanname, Me.RB1, Me.RB2, Me.CBNic})
        '
        'PNLanname
        '
        Me.PNLanname.Location = New System.Drawing.Point(6, 6)
        Me.PNLanname.Name = "PNLanname"
        Me.PNLanname.Size = New System.Drawing.Size(645, 70)
        Me.PNLanname.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Lan name"
        '
        'Lanname
        '
        Me.Lanname.Location = New System.Drawing.Point(100, 8)
        Me.Lanname.Name = "Lanname"
        Me.Lanname.Size = New System.Drawing.Size(200, 20)
        Me.Lanname.TabIndex = 17
        '
        'RB1
        '
        Me.RB1.Checked = True
        Me.RB1.Location = New System.Drawing.Point(320, 8)
        Me.RB1.Name = "RB1"
        Me.RB1.Size = New System.Drawing.Size(80, 22)
        Me.RB1.TabIndex = 18
        Me.RB1.Text = "DHCP"
        '
        'RB2
        '
        Me.RB2.Location = New System.Drawing.Point(410, 8)
        Me.RB2.Name = "RB2"
        Me.RB2.Size = New System.Drawing.Size(100, 22)
        Me.RB2.TabIndex = 19
        Me.RB2.Text = "Manual"
        '
        'CBNic
        '
        Me.CBNic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBNic.Location = New System.Drawing.Point(100, 38)
        Me.CBNic.Name = "CBNic"
        Me.CBNic.Size = New System.Drawing.Size(400, 21)
        Me.CBNic.TabIndex = 20
        Me.PNLSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.IPAddress, Me.Label2, Me.SubNetMask, Me.Label3, Me.Gateway, Me.Label4, Me.DNS, Me.Label8, Me.DNS2})
        '
        'PNLSettings
        '
        Me.PNLSettings.Enabled = False
        Me.PNLSettings.Location = New System.Drawing.Point(6, 80)
        Me.PNLSettings.Name = "PNLSettings"
        Me.PNLSettings.Size = New System.Drawing.Size(645, 160)
        Me.PNLSettings.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "IP address"
        '
        'IPAddress
        '
        Me.IPAddress.Location = New System.Drawing.Point(100, 8)
        Me.IPAddress.Name = "IPAddress"
        Me.IPAddress.Size = New System.Drawing.Size(150, 20)
        Me.IPAddress.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Subnet mask"
        '
        'SubNetMask
        '
        Me.SubNetMask.Location = New System.Drawing.Point(100, 36)
        Me.SubNetMask.Name = "SubNetMask"
        Me.SubNetMask.Size = New System.Drawing.Size(150, 20)
        Me.SubNetMask.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Gateway"
        '
        'Gateway
        '
        Me.Gateway.Location = New System.Drawing.Point(100, 64)
        Me.Gateway.Name = "Gateway"
        Me.Gateway.Size = New System.Drawing.Size(150, 20)
        Me.Gateway.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 20)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "DNS"
        '
        'DNS
        '
        Me.DNS.Location = New System.Drawing.Point(100, 92)
        Me.DNS.Name = "DNS"
        Me.DNS.Size = New System.Drawing.Size(150, 20)
        Me.DNS.TabIndex = 29
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 122)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 20)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "DNS 2"
        '
        'DNS2
        '
        Me.DNS2.Location = New System.Drawing.Point(100, 120)
        Me.DNS2.Name = "DNS2"
        Me.DNS2.Size = New System.Drawing.Size(150, 20)
        Me.DNS2.TabIndex = 31
        '
        'CBProxi
        '
        Me.CBProxi.Location = New System.Drawing.Point(12, 250)
        Me.CBProxi.Name = "CBProxi"
        Me.CBProxi.Size = New System.Drawing.Size(110, 22)
        Me.CBProxi.TabIndex = 32
        Me.CBProxi.Text = "Proxy server"
        '
        'Proxiserver
        '
        Me.Proxiserver.Enabled = False
        Me.Proxiserver.Location = New System.Drawing.Point(130, 248)
        Me.Proxiserver.Name = "Proxiserver"
        Me.Proxiserver.Size = New System.Drawing.Size(200, 20)
        Me.Proxiserver.TabIndex = 33
        '
        'Proxiport
        '
        Me.Proxiport.Enabled = False
        Me.Proxiport.Location = New System.Drawing.Point(340, 248)
        Me.Proxiport.Name = "Proxiport"
        Me.Proxiport.Size = New System.Drawing.Size(60, 20)
        Me.Proxiport.TabIndex = 34
        '
        'BTMySett
        '
        Me.BTMySett.Image = Global.My.Resources.flat_mylan
        Me.BTMySett.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTMySett.Location = New System.Drawing.Point(12, 282)
        Me.BTMySett.Name = "BTMySett"
        Me.BTMySett.Size = New System.Drawing.Size(120, 32)
        Me.BTMySett.TabIndex = 35
        Me.BTMySett.Text = "My settings"
        '
        'BTForward
        '
        Me.BTForward.Image = Global.My.Resources.flat_next
        Me.BTForward.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTForward.Location = New System.Drawing.Point(140, 282)
        Me.BTForward.Name = "BTForward"
        Me.BTForward.Size = New System.Drawing.Size(120, 32)
        Me.BTForward.TabIndex = 36
        Me.BTForward.Text = "Additional"
        '
        'BTUndo
        '
        Me.BTUndo.Image = Global.My.Resources.flat_back
        Me.BTUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTUndo.Location = New System.Drawing.Point(420, 282)
        Me.BTUndo.Name = "BTUndo"
        Me.BTUndo.Size = New System.Drawing.Size(100, 32)
        Me.BTUndo.TabIndex = 37
        Me.BTUndo.Text = "Undo"
        '
        'BTSave
        '
        Me.BTSave.Image = Global.My.Resources.flat_conferma
        Me.BTSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTSave.Location = New System.Drawing.Point(530, 282)
        Me.BTSave.Name = "BTSave"
        Me.BTSave.Size = New System.Drawing.Size(100, 32)
        Me.BTSave.TabIndex = 38
        Me.BTSave.Text = "Save"
        Me.TabPageAdditional.Controls.AddRange(New System.Windows.Forms.Control() {Me.CBNetworkpath, Me.CBDrive, Me.Networkdriver, Me.BTF1, Me.CBNetworkpath2, Me.CBDrive2, Me.Networkdriver2, Me.BTF2, Me.CBDefaultPrinter, Me.CBPrinter, Me.CBWins, Me.Wins, Me.Wins2, Me.CBNetBios, Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.CBSuff, Me.Txtsuffix, Me.BTUndo2, Me.BTsave2})
        '
        'TabPageAdditional
        '
        Me.TabPageAdditional.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAdditional.Name = "TabPageAdditional"
        Me.TabPageAdditional.Size = New System.Drawing.Size(662, 334)
        Me.TabPageAdditional.TabIndex = 39
        Me.TabPageAdditional.Text = "Additional settings"
        '
        'CBNetworkpath
        '
        Me.CBNetworkpath.Location = New System.Drawing.Point(12, 12)
        Me.CBNetworkpath.Name = "CBNetworkpath"
        Me.CBNetworkpath.Size = New System.Drawing.Size(130, 22)
        Me.CBNetworkpath.TabIndex = 40
        Me.CBNetworkpath.Text = "Network drive"
        Me.CBDrive.Items.AddRange(New Object() {"D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        '
        'CBDrive
        '
        Me.CBDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDrive.Enabled = False
        Me.CBDrive.Location = New System.Drawing.Point(150, 10)
        Me.CBDrive.Name = "CBDrive"
        Me.CBDrive.Size = New System.Drawing.Size(50, 21)
        Me.CBDrive.TabIndex = 41
        '
        'Networkdriver
        '
        Me.Networkdriver.Enabled = False
        Me.Networkdriver.Location = New System.Drawing.Point(210, 10)
        Me.Networkdriver.Name = "Networkdriver"
        Me.Networkdriver.Size = New System.Drawing.Size(330, 20)
        Me.Networkdriver.TabIndex = 42
        '
        'BTF1
        '
        Me.BTF1.Enabled = False
        Me.BTF1.Image = Global.My.Resources.flat_folder
        Me.BTF1.Location = New System.Drawing.Point(550, 8)
        Me.BTF1.Name = "BTF1"
        Me.BTF1.Size = New System.Drawing.Size(40, 24)
        Me.BTF1.TabIndex = 43
        Me.BTF1.Text = "..."
        '
        'CBNetworkpath2
        '
        Me.CBNetworkpath2.Location = New System.Drawing.Point(12, 44)
        Me.CBNetworkpath2.Name = "CBNetworkpath2"
        Me.CBNetworkpath2.Size = New System.Drawing.Size(130, 22)
        Me.CBNetworkpath2.TabIndex = 44
        Me.CBNetworkpath2.Text = "Network drive 2"
        Me.CBDrive2.Items.AddRange(New Object() {"D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        '
        'CBDrive2
        '
        Me.CBDrive2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDrive2.Enabled = False
        Me.CBDrive2.Location = New System.Drawing.Point(150, 42)
        Me.CBDrive2.Name = "CBDrive2"
        Me.CBDrive2.Size = New System.Drawing.Size(50, 21)
        Me.CBDrive2.TabIndex = 45
        '
        'Networkdriver2
        '
        Me.Networkdriver2.Enabled = False
        Me.Networkdriver2.Location = New System.Drawing.Point(210, 42)
        Me.Networkdriver2.Name = "Networkdriver2"
        Me.Networkdriver2.Size = New System.Drawing.Size(330, 20)
        Me.Networkdriver2.TabIndex = 46
        '
        'BTF2
        '
        Me.BTF2.Enabled = False
        Me.BTF2.Image = Global.My.Resources.flat_folder
        Me.BTF2.Location = New System.Drawing.Point(550, 40)
        Me.BTF2.Name = "BTF2"
        Me.BTF2.Size = New System.Drawing.Size(40, 24)
        Me.BTF2.TabIndex = 47
        Me.BTF2.Text = "..."
        '
        'CBDefaultPrinter
        '
        Me.CBDefaultPrinter.Location = New System.Drawing.Point(12, 76)
        Me.CBDefaultPrinter.Name = "CBDefaultPrinter"
        Me.CBDefaultPrinter.Size = New System.Drawing.Size(130, 22)
        Me.CBDefaultPrinter.TabIndex = 48
        Me.CBDefaultPrinter.Text = "Default printer"
        '
        'CBPrinter
        '
        Me.CBPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPrinter.Enabled = False
        Me.CBPrinter.Location = New System.Drawing.Point(150, 74)
        Me.CBPrinter.Name = "CBPrinter"
        Me.CBPrinter.Size = New System.Drawing.Size(330, 21)
        Me.CBPrinter.TabIndex = 49
        '
        'CBWins
        '
        Me.CBWins.Location = New System.Drawing.Point(12, 108)
        Me.CBWins.Name = "CBWins"
        Me.CBWins.Size = New System.Drawing.Size(130, 22)
        Me.CBWins.TabIndex = 50
        Me.CBWins.Text = "WINS"
        '
        'Wins
        '
        Me.Wins.Enabled = False
        Me.Wins.Location = New System.Drawing.Point(150, 106)
        Me.Wins.Name = "Wins"
        Me.Wins.Size = New System.Drawing.Size(150, 20)
        Me.Wins.TabIndex = 51
        '
        'Wins2
        '
        Me.Wins2.Enabled = False
        Me.Wins2.Location = New System.Drawing.Point(310, 106)
        Me.Wins2.Name = "Wins2"
        Me.Wins2.Size = New System.Drawing.Size(150, 20)
        Me.Wins2.TabIndex = 52
        '
        'CBNetBios
        '
        Me.CBNetBios.Location = New System.Drawing.Point(12, 140)
        Me.CBNetBios.Name = "CBNetBios"
        Me.CBNetBios.Size = New System.Drawing.Size(130, 22)
        Me.CBNetBios.TabIndex = 53
        Me.CBNetBios.Text = "NetBIOS"
        '
        'RadioButton1
        '
        Me.RadioButton1.Enabled = False
        Me.RadioButton1.Location = New System.Drawing.Point(150, 140)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(145, 22)
        Me.RadioButton1.TabIndex = 54
        Me.RadioButton1.Text = "Netbios via DHCP"
        '
        'RadioButton2
        '
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(300, 140)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(145, 22)
        Me.RadioButton2.TabIndex = 55
        Me.RadioButton2.Text = "Enable Netbios"
        '
        'RadioButton3
        '
        Me.RadioButton3.Enabled = False
        Me.RadioButton3.Location = New System.Drawing.Point(450, 140)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(145, 22)
        Me.RadioButton3.TabIndex = 56
        Me.RadioButton3.Text = "Disable Netbios"
        '
        'CBSuff
        '
        Me.CBSuff.Location = New System.Drawing.Point(12, 172)
        Me.CBSuff.Name = "CBSuff"
        Me.CBSuff.Size = New System.Drawing.Size(130, 22)
        Me.CBSuff.TabIndex = 57
        Me.CBSuff.Text = "DNS suffix"
        '
        'Txtsuffix
        '
        Me.Txtsuffix.Enabled = False
        Me.Txtsuffix.Location = New System.Drawing.Point(150, 170)
        Me.Txtsuffix.Name = "Txtsuffix"
        Me.Txtsuffix.Size = New System.Drawing.Size(330, 20)
        Me.Txtsuffix.TabIndex = 58
        '
        'BTUndo2
        '
        Me.BTUndo2.Image = Global.My.Resources.flat_back
        Me.BTUndo2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTUndo2.Location = New System.Drawing.Point(420, 282)
        Me.BTUndo2.Name = "BTUndo2"
        Me.BTUndo2.Size = New System.Drawing.Size(100, 32)
        Me.BTUndo2.TabIndex = 59
        Me.BTUndo2.Text = "Back"
        '
        'BTsave2
        '
        Me.BTsave2.Image = Global.My.Resources.flat_conferma
        Me.BTsave2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTsave2.Location = New System.Drawing.Point(530, 282)
        Me.BTsave2.Name = "BTsave2"
        Me.BTsave2.Size = New System.Drawing.Size(100, 32)
        Me.BTsave2.TabIndex = 60
        Me.BTsave2.Text = "OK"
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlscan, Me.pnltrace})
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(662, 334)
        Me.TabPage3.TabIndex = 61
        Me.TabPage3.Text = "Utility"
        Me.pnltrace.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label12, Me.PBBarra, Me.Label6, Me.IPPing, Me.Label9, Me.Interval, Me.BTping, Me.BTTrace, Me.txtSyntaxHelp})
        '
        'pnltrace
        '
        Me.pnltrace.Location = New System.Drawing.Point(8, 3)
        Me.pnltrace.Name = "pnltrace"
        Me.pnltrace.Size = New System.Drawing.Size(645, 100)
        Me.pnltrace.TabIndex = 62
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(300, 18)
        Me.Label12.TabIndex = 63
        Me.Label12.Text = "Ping and trace route"
        '
        'PBBarra
        '
        Me.PBBarra.Image = Global.My.Resources.flat_progress
        Me.PBBarra.Location = New System.Drawing.Point(4, 24)
        Me.PBBarra.Name = "PBBarra"
        Me.PBBarra.Size = New System.Drawing.Size(637, 4)
        Me.PBBarra.TabIndex = 64
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 20)
        Me.Label6.TabIndex = 65
        Me.Label6.Text = "Address"
        '
        'IPPing
        '
        Me.IPPing.Location = New System.Drawing.Point(70, 40)
        Me.IPPing.Name = "IPPing"
        Me.IPPing.Size = New System.Drawing.Size(150, 20)
        Me.IPPing.TabIndex = 66
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(230, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 20)
        Me.Label9.TabIndex = 67
        Me.Label9.Text = "Count / hops"
        '
        'Interval
        '
        Me.Interval.Location = New System.Drawing.Point(320, 40)
        Me.Interval.Name = "Interval"
        Me.Interval.Size = New System.Drawing.Size(60, 20)
        Me.Interval.TabIndex = 68
        '
        'BTping
        '
        Me.BTping.Image = Global.My.Resources.flat_ping
        Me.BTping.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTping.Location = New System.Drawing.Point(400, 36)
        Me.BTping.Name = "BTping"
        Me.BTping.Size = New System.Drawing.Size(100, 30)
        Me.BTping.TabIndex = 69
        Me.BTping.Text = "Ping"
        '
        'BTTrace
        '
        Me.BTTrace.Image = Global.My.Resources.flat_trace
        Me.BTTrace.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTTrace.Location = New System.Drawing.Point(510, 36)
        Me.BTTrace.Name = "BTTrace"
        Me.BTTrace.Size = New System.Drawing.Size(100, 30)
        Me.BTTrace.TabIndex = 70
        Me.BTTrace.Text = "Trace"
        '
        'txtSyntaxHelp
        '
        Me.txtSyntaxHelp.Multiline = True
        Me.txtSyntaxHelp.ReadOnly = True
        Me.txtSyntaxHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSyntaxHelp.Visible = False
        Me.txtSyntaxHelp.Location = New System.Drawing.Point(2, 74)
        Me.txtSyntaxHelp.Name = "txtSyntaxHelp"
        Me.txtSyntaxHelp.Size = New System.Drawing.Size(630, 130)
        Me.txtSyntaxHelp.TabIndex = 71
        Me.pnlscan.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label13, Me.PictureBox1, Me.Label10, Me.FromIP, Me.Label11, Me.ToIP, Me.BTscan, Me.BTInfo2, Me.BTUndo4, Me.PictureBox2, Me.Label14, Me.PictureBox3, Me.Label15, Me.ResultsListbox})
        '
        'pnlscan
        '
        Me.pnlscan.Location = New System.Drawing.Point(10, 106)
        Me.pnlscan.Name = "pnlscan"
        Me.pnlscan.Size = New System.Drawing.Size(645, 100)
        Me.pnlscan.TabIndex = 72
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(4, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 18)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "IP scan"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.flat_search
        Me.PictureBox1.Location = New System.Drawing.Point(110, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 74
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 20)
        Me.Label10.TabIndex = 75
        Me.Label10.Text = "From"
        '
        'FromIP
        '
        Me.FromIP.Location = New System.Drawing.Point(50, 40)
        Me.FromIP.Name = "FromIP"
        Me.FromIP.Size = New System.Drawing.Size(120, 20)
        Me.FromIP.TabIndex = 76
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(180, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 20)
        Me.Label11.TabIndex = 77
        Me.Label11.Text = "To"
        '
        'ToIP
        '
        Me.ToIP.Location = New System.Drawing.Point(210, 40)
        Me.ToIP.Name = "ToIP"
        Me.ToIP.Size = New System.Drawing.Size(120, 20)
        Me.ToIP.TabIndex = 78
        '
        'BTscan
        '
        Me.BTscan.Image = Global.My.Resources.flat_scan
        Me.BTscan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTscan.Location = New System.Drawing.Point(340, 36)
        Me.BTscan.Name = "BTscan"
        Me.BTscan.Size = New System.Drawing.Size(90, 30)
        Me.BTscan.TabIndex = 79
        Me.BTscan.Text = "&Scan"
        '
        'BTInfo2
        '
        Me.BTInfo2.Image = Global.My.Resources.flat_mylan
        Me.BTInfo2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTInfo2.Location = New System.Drawing.Point(440, 36)
        Me.BTInfo2.Name = "BTInfo2"
        Me.BTInfo2.Size = New System.Drawing.Size(90, 30)
        Me.BTInfo2.TabIndex = 80
        Me.BTInfo2.Text = "My Lan"
        '
        'BTUndo4
        '
        Me.BTUndo4.Image = Global.My.Resources.flat_back
        Me.BTUndo4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTUndo4.Location = New System.Drawing.Point(540, 2)
        Me.BTUndo4.Name = "BTUndo4"
        Me.BTUndo4.Size = New System.Drawing.Size(100, 30)
        Me.BTUndo4.TabIndex = 86
        Me.BTUndo4.Text = "Back"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.My.Resources.accept16
        Me.PictureBox2.Location = New System.Drawing.Point(540, 36)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 81
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(560, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 82
        Me.Label14.Text = "Reply"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.My.Resources.delete16
        Me.PictureBox3.Location = New System.Drawing.Point(540, 54)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 83
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(560, 54)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "No reply"
        Me.ResultsListbox.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        '
        'ResultsListbox
        '
        Me.ResultsListbox.AllowUserToAddRows = False
        Me.ResultsListbox.ReadOnly = True
        Me.ResultsListbox.RowHeadersVisible = False
        Me.ResultsListbox.Visible = False
        Me.ResultsListbox.Location = New System.Drawing.Point(2, 74)
        Me.ResultsListbox.Name = "ResultsListbox"
        Me.ResultsListbox.Size = New System.Drawing.Size(637, 130)
        Me.ResultsListbox.TabIndex = 85
        Me.Column1.Name = "Column1"
        Me.Column2.Name = "Column2"
        Me.Column3.Name = "Column3"
        Me.Column4.Name = "Column4"
        Me.Column5.Name = "Column5"
        Me.Column6.Name = "Column6"
        '
        'pin
        '
        Me.pin.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.pin.ImageSize = New System.Drawing.Size(16, 16)
        Me.pin.Images.Add(Global.My.Resources.flat_pin)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.TaskBarMenu
        Me.NotifyIcon1.Icon = Global.My.Resources.FensariaIP_Switcher
        Me.NotifyIcon1.Text = "PeldeVia Switcher"
        '
        'TaskBarMenu
        '
        Me.TaskBarMenu.Name = "TaskBarMenu"
        '
        'Switch
        '
        Me.ClientSize = New System.Drawing.Size(680, 450)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BTtitle, Me.BTInfo, Me.BTClose, Me.BTExit, Me.PNLactivatelan, Me.TabControlIP})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Global.My.Resources.FensariaIP_Switcher
        Me.Name = "Switch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PeldeVia Switcher"
        CType(Me.Interval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultsListbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNLactivatelan.ResumeLayout(False)
        Me.PNLactivatelan.PerformLayout()
        Me.TabControlIP.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.PNLanname.ResumeLayout(False)
        Me.PNLanname.PerformLayout()
        Me.PNLSettings.ResumeLayout(False)
        Me.PNLSettings.PerformLayout()
        Me.TabPageAdditional.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.pnltrace.ResumeLayout(False)
        Me.pnltrace.PerformLayout()
        Me.pnlscan.ResumeLayout(False)
        Me.pnlscan.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BTEdit As System.Windows.Forms.Button
    Friend WithEvents BTNew As System.Windows.Forms.Button
    Friend WithEvents BTDelete As System.Windows.Forms.Button
    Friend WithEvents BTClose As System.Windows.Forms.Button
    Friend WithEvents BTInfo As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pin As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents TaskBarMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BTUtility As System.Windows.Forms.Button
    Friend WithEvents BTExit As System.Windows.Forms.Button
    Friend WithEvents BTtitle As System.Windows.Forms.Button
    Friend WithEvents TabControlIP As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents BTImport As System.Windows.Forms.Button
    Friend WithEvents PNLactivatelan As System.Windows.Forms.Panel
    Friend WithEvents BTExport As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents BTUndo As System.Windows.Forms.Button
    Friend WithEvents BTForward As System.Windows.Forms.Button
    Friend WithEvents BTSave As System.Windows.Forms.Button
    Friend WithEvents BTMySett As System.Windows.Forms.Button
    Friend WithEvents CBProxi As System.Windows.Forms.CheckBox
    Friend WithEvents Proxiport As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Proxiserver As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CBNic As System.Windows.Forms.ComboBox
    Friend WithEvents PNLanname As System.Windows.Forms.Panel
    Friend WithEvents RB2 As System.Windows.Forms.RadioButton
    Friend WithEvents Lanname As System.Windows.Forms.MaskedTextBox
    Friend WithEvents RB1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PNLSettings As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DNS2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DNS As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gateway As System.Windows.Forms.MaskedTextBox
    Friend WithEvents SubNetMask As System.Windows.Forms.MaskedTextBox
    Friend WithEvents IPAddress As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPageAdditional As System.Windows.Forms.TabPage
    Friend WithEvents Txtsuffix As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CBSuff As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CBNetBios As System.Windows.Forms.CheckBox
    Friend WithEvents BTF2 As System.Windows.Forms.Button
    Friend WithEvents BTF1 As System.Windows.Forms.Button
    Friend WithEvents CBDrive2 As System.Windows.Forms.ComboBox
    Friend WithEvents Networkdriver2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CBDrive As System.Windows.Forms.ComboBox
    Friend WithEvents Networkdriver As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CBPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents BTUndo2 As System.Windows.Forms.Button
    Friend WithEvents BTsave2 As System.Windows.Forms.Button
    Friend WithEvents Wins2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CBWins As System.Windows.Forms.CheckBox
    Friend WithEvents Wins As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CBDefaultPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents CBNetworkpath2 As System.Windows.Forms.CheckBox
    Friend WithEvents CBNetworkpath As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
End Class
End Namespace
