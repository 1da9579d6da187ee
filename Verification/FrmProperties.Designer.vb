<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tabs = New System.Windows.Forms.TabControl
        Me.TabScanning = New System.Windows.Forms.TabPage
        Me.FlowScanning = New System.Windows.Forms.FlowLayoutPanel
        Me.ChScSerial = New System.Windows.Forms.CheckBox
        Me.LblPort = New System.Windows.Forms.Label
        Me.CmbPort = New System.Windows.Forms.ComboBox
        Me.LblBaud = New System.Windows.Forms.Label
        Me.CmbBaud = New System.Windows.Forms.ComboBox
        Me.LblDatabits = New System.Windows.Forms.Label
        Me.NumDatabits = New System.Windows.Forms.NumericUpDown
        Me.LblParity = New System.Windows.Forms.Label
        Me.CmbParity = New System.Windows.Forms.ComboBox
        Me.LblStopBits = New System.Windows.Forms.Label
        Me.CmbStopBits = New System.Windows.Forms.ComboBox
        Me.ChFlow = New System.Windows.Forms.CheckBox
        Me.ChCRLF = New System.Windows.Forms.CheckBox
        Me.ChAck = New System.Windows.Forms.CheckBox
        Me.ChManualEntry = New System.Windows.Forms.CheckBox
        Me.ChMultiScan = New System.Windows.Forms.CheckBox
        Me.ChQtyBarcode = New System.Windows.Forms.CheckBox
        Me.LblQtyPrefix = New System.Windows.Forms.Label
        Me.TxtQtyPrefix = New System.Windows.Forms.TextBox
        Me.LblQtySuffix = New System.Windows.Forms.Label
        Me.TxtQtySuffix = New System.Windows.Forms.TextBox
        Me.ChBeepOff = New System.Windows.Forms.CheckBox
        Me.TabDisplay = New System.Windows.Forms.TabPage
        Me.FlowDisplay = New System.Windows.Forms.FlowLayoutPanel
        Me.ChColorSL = New System.Windows.Forms.CheckBox
        Me.ChNSOn = New System.Windows.Forms.CheckBox
        Me.BtNSBack = New System.Windows.Forms.Button
        Me.BtNSFore = New System.Windows.Forms.Button
        Me.BtCBack = New System.Windows.Forms.Button
        Me.BtCFore = New System.Windows.Forms.Button
        Me.BtOBack = New System.Windows.Forms.Button
        Me.BtOFore = New System.Windows.Forms.Button
        Me.LblListCols = New System.Windows.Forms.Label
        Me.GridListCols = New System.Windows.Forms.DataGridView
        Me.DGCListColsHeader = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListColsVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DGCListColsOrder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LblDetailCols = New System.Windows.Forms.Label
        Me.GridDetailCols = New System.Windows.Forms.DataGridView
        Me.DGCDetailColsHeader = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailColsVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DGCDetailColsOrder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabList = New System.Windows.Forms.TabPage
        Me.FlowList = New System.Windows.Forms.FlowLayoutPanel
        Me.ChShipVia = New System.Windows.Forms.CheckBox
        Me.ChTBPrint = New System.Windows.Forms.CheckBox
        Me.ChTBPrintDir = New System.Windows.Forms.CheckBox
        Me.ChShowFilterShipDate = New System.Windows.Forms.CheckBox
        Me.LblDefaultShipDate = New System.Windows.Forms.Label
        Me.NumDefaultShipDate = New System.Windows.Forms.NumericUpDown
        Me.ChUseLastFetch = New System.Windows.Forms.CheckBox
        Me.TabSites = New System.Windows.Forms.TabPage
        Me.FlowSites = New System.Windows.Forms.FlowLayoutPanel
        Me.ChSitesOn = New System.Windows.Forms.CheckBox
        Me.ChSiteUnk = New System.Windows.Forms.CheckBox
        Me.LblSites = New System.Windows.Forms.Label
        Me.LstSites = New System.Windows.Forms.CheckedListBox
        Me.TabItems = New System.Windows.Forms.TabPage
        Me.FlowItems = New System.Windows.Forms.FlowLayoutPanel
        Me.ChINV = New System.Windows.Forms.CheckBox
        Me.ChNINV = New System.Windows.Forms.CheckBox
        Me.ChSER = New System.Windows.Forms.CheckBox
        Me.ChOTHER = New System.Windows.Forms.CheckBox
        Me.ChASM = New System.Windows.Forms.CheckBox
        Me.ChFAS = New System.Windows.Forms.CheckBox
        Me.ChGROUP = New System.Windows.Forms.CheckBox
        Me.ChLidSerial = New System.Windows.Forms.CheckBox
        Me.ChLidLot = New System.Windows.Forms.CheckBox
        Me.ChLidAuto = New System.Windows.Forms.CheckBox
        Me.LblBarcode = New System.Windows.Forms.Label
        Me.TxtBarcode = New System.Windows.Forms.TextBox
        Me.LblLocation = New System.Windows.Forms.Label
        Me.TxtLocation = New System.Windows.Forms.TextBox
        Me.LblOther1 = New System.Windows.Forms.Label
        Me.TxtOther1 = New System.Windows.Forms.TextBox
        Me.LblOther2 = New System.Windows.Forms.Label
        Me.TxtOther2 = New System.Windows.Forms.TextBox
        Me.TabUpdates = New System.Windows.Forms.TabPage
        Me.FlowUpdates = New System.Windows.Forms.FlowLayoutPanel
        Me.ChUpdateOn = New System.Windows.Forms.CheckBox
        Me.ChAutoUpdate = New System.Windows.Forms.CheckBox
        Me.ChUpdateAbs = New System.Windows.Forms.CheckBox
        Me.ChSLOnToDo = New System.Windows.Forms.CheckBox
        Me.ChToDoOnError = New System.Windows.Forms.CheckBox
        Me.LblSerialPrefix = New System.Windows.Forms.Label
        Me.TxtSerialPrefix = New System.Windows.Forms.TextBox
        Me.LblLotPrefix = New System.Windows.Forms.Label
        Me.TxtLotPrefix = New System.Windows.Forms.TextBox
        Me.LblNonePrefix = New System.Windows.Forms.Label
        Me.TxtNonePrefix = New System.Windows.Forms.TextBox
        Me.LblTxnAccount = New System.Windows.Forms.Label
        Me.TxtTxnAccount = New System.Windows.Forms.TextBox
        Me.TabReports = New System.Windows.Forms.TabPage
        Me.FlowReports = New System.Windows.Forms.FlowLayoutPanel
        Me.ChAutoPack = New System.Windows.Forms.CheckBox
        Me.ChPrintNS = New System.Windows.Forms.CheckBox
        Me.ChPickListLoc = New System.Windows.Forms.CheckBox
        Me.LblShipDateSrc = New System.Windows.Forms.Label
        Me.CmbShipDateSrc = New System.Windows.Forms.ComboBox
        Me.LblSaveRep = New System.Windows.Forms.Label
        Me.NumSaveRep = New System.Windows.Forms.NumericUpDown
        Me.LblSaveFreq = New System.Windows.Forms.Label
        Me.CmbSaveFreq = New System.Windows.Forms.ComboBox
        Me.NumSavePeriod = New System.Windows.Forms.NumericUpDown
        Me.TabLogOn = New System.Windows.Forms.TabPage
        Me.FlowLogOn = New System.Windows.Forms.FlowLayoutPanel
        Me.ChLoginOn = New System.Windows.Forms.CheckBox
        Me.LblUserDspCnt = New System.Windows.Forms.Label
        Me.NumUserDspCnt = New System.Windows.Forms.NumericUpDown
        Me.PanButtons = New System.Windows.Forms.Panel
        Me.BtOK = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.DsPropertiesData = New Verification.DsPropertiesData
        CType(Me.DsPropertiesData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridListCols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDetailCols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.TabScanning)
        Me.Tabs.Controls.Add(Me.TabDisplay)
        Me.Tabs.Controls.Add(Me.TabList)
        Me.Tabs.Controls.Add(Me.TabSites)
        Me.Tabs.Controls.Add(Me.TabItems)
        Me.Tabs.Controls.Add(Me.TabUpdates)
        Me.Tabs.Controls.Add(Me.TabReports)
        Me.Tabs.Controls.Add(Me.TabLogOn)
        Me.Tabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        '
        'TabScanning
        '
        Me.TabScanning.Controls.Add(Me.FlowScanning)
        Me.TabScanning.Name = "TabScanning"
        Me.TabScanning.Text = "Scanning"
        Me.TabScanning.UseVisualStyleBackColor = True
        '
        'FlowScanning
        '
        Me.FlowScanning.Controls.Add(Me.ChScSerial)
        Me.FlowScanning.Controls.Add(Me.LblPort)
        Me.FlowScanning.Controls.Add(Me.CmbPort)
        Me.FlowScanning.Controls.Add(Me.LblBaud)
        Me.FlowScanning.Controls.Add(Me.CmbBaud)
        Me.FlowScanning.Controls.Add(Me.LblDatabits)
        Me.FlowScanning.Controls.Add(Me.NumDatabits)
        Me.FlowScanning.Controls.Add(Me.LblParity)
        Me.FlowScanning.Controls.Add(Me.CmbParity)
        Me.FlowScanning.Controls.Add(Me.LblStopBits)
        Me.FlowScanning.Controls.Add(Me.CmbStopBits)
        Me.FlowScanning.Controls.Add(Me.ChFlow)
        Me.FlowScanning.Controls.Add(Me.ChCRLF)
        Me.FlowScanning.Controls.Add(Me.ChAck)
        Me.FlowScanning.Controls.Add(Me.ChManualEntry)
        Me.FlowScanning.Controls.Add(Me.ChMultiScan)
        Me.FlowScanning.Controls.Add(Me.ChQtyBarcode)
        Me.FlowScanning.Controls.Add(Me.LblQtyPrefix)
        Me.FlowScanning.Controls.Add(Me.TxtQtyPrefix)
        Me.FlowScanning.Controls.Add(Me.LblQtySuffix)
        Me.FlowScanning.Controls.Add(Me.TxtQtySuffix)
        Me.FlowScanning.Controls.Add(Me.ChBeepOff)
        Me.FlowScanning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowScanning.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowScanning.Name = "FlowScanning"
        '
        'ChScSerial
        '
        Me.ChScSerial.Name = "ChScSerial"
        Me.ChScSerial.AutoSize = True
        Me.ChScSerial.Text = "Serial port scanner"
        Me.ChScSerial.Tag = "ScSerial"
        '
        'LblPort
        '
        Me.LblPort.AutoSize = True
        Me.LblPort.Name = "LblPort"
        Me.LblPort.Text = "Port:"
        '
        'CmbPort
        '
        Me.CmbPort.Name = "CmbPort"
        Me.CmbPort.Size = New System.Drawing.Size(150, 21)
        Me.CmbPort.Tag = "Port"
        '
        'LblBaud
        '
        Me.LblBaud.AutoSize = True
        Me.LblBaud.Name = "LblBaud"
        Me.LblBaud.Text = "Baud rate:"
        '
        'CmbBaud
        '
        Me.CmbBaud.Name = "CmbBaud"
        Me.CmbBaud.Size = New System.Drawing.Size(150, 21)
        Me.CmbBaud.Tag = "Baud"
        '
        'LblDatabits
        '
        Me.LblDatabits.AutoSize = True
        Me.LblDatabits.Name = "LblDatabits"
        Me.LblDatabits.Text = "Data bits:"
        '
        'NumDatabits
        '
        Me.NumDatabits.Name = "NumDatabits"
        Me.NumDatabits.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumDatabits.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumDatabits.Size = New System.Drawing.Size(60, 20)
        Me.NumDatabits.Tag = "Databits"
        '
        'LblParity
        '
        Me.LblParity.AutoSize = True
        Me.LblParity.Name = "LblParity"
        Me.LblParity.Text = "Parity:"
        '
        'CmbParity
        '
        Me.CmbParity.Name = "CmbParity"
        Me.CmbParity.Size = New System.Drawing.Size(150, 21)
        Me.CmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParity.Tag = "Parity"
        '
        'LblStopBits
        '
        Me.LblStopBits.AutoSize = True
        Me.LblStopBits.Name = "LblStopBits"
        Me.LblStopBits.Text = "Stop bits:"
        '
        'CmbStopBits
        '
        Me.CmbStopBits.Name = "CmbStopBits"
        Me.CmbStopBits.Size = New System.Drawing.Size(150, 21)
        Me.CmbStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStopBits.Tag = "StopBits"
        '
        'ChFlow
        '
        Me.ChFlow.Name = "ChFlow"
        Me.ChFlow.AutoSize = True
        Me.ChFlow.Text = "XOn/XOff flow control"
        Me.ChFlow.Tag = "Flow"
        '
        'ChCRLF
        '
        Me.ChCRLF.Name = "ChCRLF"
        Me.ChCRLF.AutoSize = True
        Me.ChCRLF.Text = "Scans end with CR LF"
        Me.ChCRLF.Tag = "CRLF"
        '
        'ChAck
        '
        Me.ChAck.Name = "ChAck"
        Me.ChAck.AutoSize = True
        Me.ChAck.Text = "Acknowledge each scan"
        Me.ChAck.Tag = "Ack"
        '
        'ChManualEntry
        '
        Me.ChManualEntry.Name = "ChManualEntry"
        Me.ChManualEntry.AutoSize = True
        Me.ChManualEntry.Text = "Allow manual entry"
        Me.ChManualEntry.Tag = "ManualEntry"
        '
        'ChMultiScan
        '
        Me.ChMultiScan.Name = "ChMultiScan"
        Me.ChMultiScan.AutoSize = True
        Me.ChMultiScan.Text = "Enter quantities"
        Me.ChMultiScan.Tag = "MultiScan"
        '
        'ChQtyBarcode
        '
        Me.ChQtyBarcode.Name = "ChQtyBarcode"
        Me.ChQtyBarcode.AutoSize = True
        Me.ChQtyBarcode.Text = "Quantity barcodes"
        Me.ChQtyBarcode.Tag = "QtyBarcode"
        '
        'LblQtyPrefix
        '
        Me.LblQtyPrefix.AutoSize = True
        Me.LblQtyPrefix.Name = "LblQtyPrefix"
        Me.LblQtyPrefix.Text = "Quantity prefix:"
        '
        'TxtQtyPrefix
        '
        Me.TxtQtyPrefix.Name = "TxtQtyPrefix"
        Me.TxtQtyPrefix.Size = New System.Drawing.Size(150, 21)
        Me.TxtQtyPrefix.Tag = "QtyPrefix"
        '
        'LblQtySuffix
        '
        Me.LblQtySuffix.AutoSize = True
        Me.LblQtySuffix.Name = "LblQtySuffix"
        Me.LblQtySuffix.Text = "Quantity suffix:"
        '
        'TxtQtySuffix
        '
        Me.TxtQtySuffix.Name = "TxtQtySuffix"
        Me.TxtQtySuffix.Size = New System.Drawing.Size(150, 21)
        Me.TxtQtySuffix.Tag = "QtySuffix"
        '
        'ChBeepOff
        '
        Me.ChBeepOff.Name = "ChBeepOff"
        Me.ChBeepOff.AutoSize = True
        Me.ChBeepOff.Text = "No beeps"
        Me.ChBeepOff.Tag = "BeepOff"
        '
        'TabDisplay
        '
        Me.TabDisplay.Controls.Add(Me.FlowDisplay)
        Me.TabDisplay.Name = "TabDisplay"
        Me.TabDisplay.Text = "Display"
        Me.TabDisplay.UseVisualStyleBackColor = True
        '
        'FlowDisplay
        '
        Me.FlowDisplay.Controls.Add(Me.ChColorSL)
        Me.FlowDisplay.Controls.Add(Me.ChNSOn)
        Me.FlowDisplay.Controls.Add(Me.BtNSBack)
        Me.FlowDisplay.Controls.Add(Me.BtNSFore)
        Me.FlowDisplay.Controls.Add(Me.BtCBack)
        Me.FlowDisplay.Controls.Add(Me.BtCFore)
        Me.FlowDisplay.Controls.Add(Me.BtOBack)
        Me.FlowDisplay.Controls.Add(Me.BtOFore)
        Me.FlowDisplay.Controls.Add(Me.LblListCols)
        Me.FlowDisplay.Controls.Add(Me.GridListCols)
        Me.FlowDisplay.Controls.Add(Me.LblDetailCols)
        Me.FlowDisplay.Controls.Add(Me.GridDetailCols)
        Me.FlowDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowDisplay.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowDisplay.Name = "FlowDisplay"
        '
        'ChColorSL
        '
        Me.ChColorSL.Name = "ChColorSL"
        Me.ChColorSL.AutoSize = True
        Me.ChColorSL.Text = "Colour the scan status"
        Me.ChColorSL.Tag = "ColorSL"
        '
        'ChNSOn
        '
        Me.ChNSOn.Name = "ChNSOn"
        Me.ChNSOn.AutoSize = True
        Me.ChNSOn.Text = "Show non-scannable lines"
        Me.ChNSOn.Tag = "NSOn"
        '
        'BtNSBack
        '
        Me.BtNSBack.Name = "BtNSBack"
        Me.BtNSBack.AutoSize = True
        Me.BtNSBack.Text = "Non-scannable"
        Me.BtNSBack.MinimumSize = New System.Drawing.Size(150, 23)
        Me.BtNSBack.Tag = "NSBack"
        '
        'BtNSFore
        '
        Me.BtNSFore.Name = "BtNSFore"
        Me.BtNSFore.AutoSize = True
        Me.BtNSFore.Text = "Non-scannable text"
        Me.BtNSFore.MinimumSize = New System.Drawing.Size(150, 23)
        Me.BtNSFore.ForeColor = System.Drawing.Color.Gray
        Me.BtNSFore.Tag = "NSFore"
        '
        'BtCBack
        '
        Me.BtCBack.Name = "BtCBack"
        Me.BtCBack.AutoSize = True
        Me.BtCBack.Text = "Complete"
        Me.BtCBack.MinimumSize = New System.Drawing.Size(150, 23)
        Me.BtCBack.Tag = "CBack"
        '
        'BtCFore
        '
        Me.BtCFore.Name = "BtCFore"
        Me.BtCFore.AutoSize = True
        Me.BtCFore.Text = "Complete text"
        Me.BtCFore.MinimumSize = New System.Drawing.Size(150, 23)
        Me.BtCFore.ForeColor = System.Drawing.Color.Gray
        Me.BtCFore.Tag = "CFore"
        '
        'BtOBack
        '
        Me.BtOBack.Name = "BtOBack"
        Me.BtOBack.AutoSize = True
        Me.BtOBack.Text = "Over"
        Me.BtOBack.MinimumSize = New System.Drawing.Size(150, 23)
        Me.BtOBack.Tag = "OBack"
        '
        'BtOFore
        '
        Me.BtOFore.Name = "BtOFore"
        Me.BtOFore.AutoSize = True
        Me.BtOFore.Text = "Over text"
        Me.BtOFore.MinimumSize = New System.Drawing.Size(150, 23)
        Me.BtOFore.ForeColor = System.Drawing.Color.Gray
        Me.BtOFore.Tag = "OFore"
        '
        'LblListCols
        '
        Me.LblListCols.AutoSize = True
        Me.LblListCols.Name = "LblListCols"
        Me.LblListCols.Text = "List columns:"
        '
        'GridListCols
        '
        Me.GridListCols.Name = "GridListCols"
        Me.GridListCols.Size = New System.Drawing.Size(250, 150)
        Me.GridListCols.AllowUserToDeleteRows = False
        Me.GridListCols.RowHeadersVisible = False
        Me.GridListCols.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GridListCols.AutoGenerateColumns = False
        Me.GridListCols.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCListColsHeader, Me.DGCListColsVisible, Me.DGCListColsOrder})
        Me.GridListCols.AllowUserToAddRows = False
        Me.GridListCols.DataMember = "ListGrid"
        Me.GridListCols.DataSource = Me.DsPropertiesData
        '
        'DGCListColsHeader
        '
        Me.DGCListColsHeader.DataPropertyName = "Header"
        Me.DGCListColsHeader.HeaderText = "Column"
        Me.DGCListColsHeader.Name = "DGCListColsHeader"
        Me.DGCListColsHeader.ReadOnly = True
        '
        'DGCListColsVisible
        '
        Me.DGCListColsVisible.DataPropertyName = "Visible"
        Me.DGCListColsVisible.HeaderText = "Visible"
        Me.DGCListColsVisible.Name = "DGCListColsVisible"
        '
        'DGCListColsOrder
        '
        Me.DGCListColsOrder.DataPropertyName = "DisplayIndex"
        Me.DGCListColsOrder.HeaderText = "Position"
        Me.DGCListColsOrder.Name = "DGCListColsOrder"
        '
        'LblDetailCols
        '
        Me.LblDetailCols.AutoSize = True
        Me.LblDetailCols.Name = "LblDetailCols"
        Me.LblDetailCols.Text = "Detail columns:"
        '
        'GridDetailCols
        '
        Me.GridDetailCols.Name = "GridDetailCols"
        Me.GridDetailCols.Size = New System.Drawing.Size(250, 150)
        Me.GridDetailCols.AllowUserToDeleteRows = False
        Me.GridDetailCols.RowHeadersVisible = False
        Me.GridDetailCols.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GridDetailCols.AutoGenerateColumns = False
        Me.GridDetailCols.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCDetailColsHeader, Me.DGCDetailColsVisible, Me.DGCDetailColsOrder})
        Me.GridDetailCols.AllowUserToAddRows = False
        Me.GridDetailCols.DataMember = "DetailGrid"
        Me.GridDetailCols.DataSource = Me.DsPropertiesData
        '
        'DGCDetailColsHeader
        '
        Me.DGCDetailColsHeader.DataPropertyName = "Header"
        Me.DGCDetailColsHeader.HeaderText = "Column"
        Me.DGCDetailColsHeader.Name = "DGCDetailColsHeader"
        Me.DGCDetailColsHeader.ReadOnly = True
        '
        'DGCDetailColsVisible
        '
        Me.DGCDetailColsVisible.DataPropertyName = "Visible"
        Me.DGCDetailColsVisible.HeaderText = "Visible"
        Me.DGCDetailColsVisible.Name = "DGCDetailColsVisible"
        '
        'DGCDetailColsOrder
        '
        Me.DGCDetailColsOrder.DataPropertyName = "DisplayIndex"
        Me.DGCDetailColsOrder.HeaderText = "Position"
        Me.DGCDetailColsOrder.Name = "DGCDetailColsOrder"
        '
        'TabList
        '
        Me.TabList.Controls.Add(Me.FlowList)
        Me.TabList.Name = "TabList"
        Me.TabList.Text = "List"
        Me.TabList.UseVisualStyleBackColor = True
        '
        'FlowList
        '
        Me.FlowList.Controls.Add(Me.ChShipVia)
        Me.FlowList.Controls.Add(Me.ChTBPrint)
        Me.FlowList.Controls.Add(Me.ChTBPrintDir)
        Me.FlowList.Controls.Add(Me.ChShowFilterShipDate)
        Me.FlowList.Controls.Add(Me.LblDefaultShipDate)
        Me.FlowList.Controls.Add(Me.NumDefaultShipDate)
        Me.FlowList.Controls.Add(Me.ChUseLastFetch)
        Me.FlowList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowList.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowList.Name = "FlowList"
        '
        'ChShipVia
        '
        Me.ChShipVia.Name = "ChShipVia"
        Me.ChShipVia.AutoSize = True
        Me.ChShipVia.Text = "Only with a ship method"
        Me.ChShipVia.Tag = "ShipVia"
        '
        'ChTBPrint
        '
        Me.ChTBPrint.Name = "ChTBPrint"
        Me.ChTBPrint.AutoSize = True
        Me.ChTBPrint.Text = "Filter on To Be Printed"
        Me.ChTBPrint.Tag = "TBPrint"
        '
        'ChTBPrintDir
        '
        Me.ChTBPrintDir.Name = "ChTBPrintDir"
        Me.ChTBPrintDir.AutoSize = True
        Me.ChTBPrintDir.Text = "To be printed (else printed)"
        Me.ChTBPrintDir.Tag = "TBPrintDir"
        '
        'ChShowFilterShipDate
        '
        Me.ChShowFilterShipDate.Name = "ChShowFilterShipDate"
        Me.ChShowFilterShipDate.AutoSize = True
        Me.ChShowFilterShipDate.Text = "Ship date filter"
        Me.ChShowFilterShipDate.Tag = "ShowFilterShipDate"
        '
        'LblDefaultShipDate
        '
        Me.LblDefaultShipDate.AutoSize = True
        Me.LblDefaultShipDate.Name = "LblDefaultShipDate"
        Me.LblDefaultShipDate.Text = "Default ship date (days from today):"
        '
        'NumDefaultShipDate
        '
        Me.NumDefaultShipDate.Name = "NumDefaultShipDate"
        Me.NumDefaultShipDate.Minimum = New Decimal(New Integer() {365, 0, 0, -2147483648})
        Me.NumDefaultShipDate.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumDefaultShipDate.Size = New System.Drawing.Size(60, 20)
        Me.NumDefaultShipDate.Tag = "DefaultShipDate"
        '
        'ChUseLastFetch
        '
        Me.ChUseLastFetch.Name = "ChUseLastFetch"
        Me.ChUseLastFetch.AutoSize = True
        Me.ChUseLastFetch.Text = "Offer the last range fetched"
        Me.ChUseLastFetch.Tag = "UseLastFetch"
        '
        'TabSites
        '
        Me.TabSites.Controls.Add(Me.FlowSites)
        Me.TabSites.Name = "TabSites"
        Me.TabSites.Text = "Sites"
        Me.TabSites.UseVisualStyleBackColor = True
        '
        'FlowSites
        '
        Me.FlowSites.Controls.Add(Me.ChSitesOn)
        Me.FlowSites.Controls.Add(Me.ChSiteUnk)
        Me.FlowSites.Controls.Add(Me.LblSites)
        Me.FlowSites.Controls.Add(Me.LstSites)
        Me.FlowSites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowSites.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowSites.Name = "FlowSites"
        '
        'ChSitesOn
        '
        Me.ChSitesOn.Name = "ChSitesOn"
        Me.ChSitesOn.AutoSize = True
        Me.ChSitesOn.Text = "Use sites"
        Me.ChSitesOn.Tag = "SitesOn"
        '
        'ChSiteUnk
        '
        Me.ChSiteUnk.Name = "ChSiteUnk"
        Me.ChSiteUnk.AutoSize = True
        Me.ChSiteUnk.Text = "Show the unknown site"
        Me.ChSiteUnk.Tag = "SiteUnk"
        '
        'LblSites
        '
        Me.LblSites.AutoSize = True
        Me.LblSites.Name = "LblSites"
        Me.LblSites.Text = "Sites shown:"
        '
        'LstSites
        '
        Me.LstSites.Name = "LstSites"
        Me.LstSites.Size = New System.Drawing.Size(250, 150)
        '
        'TabItems
        '
        Me.TabItems.Controls.Add(Me.FlowItems)
        Me.TabItems.Name = "TabItems"
        Me.TabItems.Text = "Items"
        Me.TabItems.UseVisualStyleBackColor = True
        '
        'FlowItems
        '
        Me.FlowItems.Controls.Add(Me.ChINV)
        Me.FlowItems.Controls.Add(Me.ChNINV)
        Me.FlowItems.Controls.Add(Me.ChSER)
        Me.FlowItems.Controls.Add(Me.ChOTHER)
        Me.FlowItems.Controls.Add(Me.ChASM)
        Me.FlowItems.Controls.Add(Me.ChFAS)
        Me.FlowItems.Controls.Add(Me.ChGROUP)
        Me.FlowItems.Controls.Add(Me.ChLidSerial)
        Me.FlowItems.Controls.Add(Me.ChLidLot)
        Me.FlowItems.Controls.Add(Me.ChLidAuto)
        Me.FlowItems.Controls.Add(Me.LblBarcode)
        Me.FlowItems.Controls.Add(Me.TxtBarcode)
        Me.FlowItems.Controls.Add(Me.LblLocation)
        Me.FlowItems.Controls.Add(Me.TxtLocation)
        Me.FlowItems.Controls.Add(Me.LblOther1)
        Me.FlowItems.Controls.Add(Me.TxtOther1)
        Me.FlowItems.Controls.Add(Me.LblOther2)
        Me.FlowItems.Controls.Add(Me.TxtOther2)
        Me.FlowItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowItems.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowItems.Name = "FlowItems"
        '
        'ChINV
        '
        Me.ChINV.Name = "ChINV"
        Me.ChINV.AutoSize = True
        Me.ChINV.Text = "Inventory items"
        Me.ChINV.Tag = "INV"
        '
        'ChNINV
        '
        Me.ChNINV.Name = "ChNINV"
        Me.ChNINV.AutoSize = True
        Me.ChNINV.Text = "Non-inventory items"
        Me.ChNINV.Tag = "NINV"
        '
        'ChSER
        '
        Me.ChSER.Name = "ChSER"
        Me.ChSER.AutoSize = True
        Me.ChSER.Text = "Service items"
        Me.ChSER.Tag = "SER"
        '
        'ChOTHER
        '
        Me.ChOTHER.Name = "ChOTHER"
        Me.ChOTHER.AutoSize = True
        Me.ChOTHER.Text = "Other charges"
        Me.ChOTHER.Tag = "OTHER"
        '
        'ChASM
        '
        Me.ChASM.Name = "ChASM"
        Me.ChASM.AutoSize = True
        Me.ChASM.Text = "Assemblies"
        Me.ChASM.Tag = "ASM"
        '
        'ChFAS
        '
        Me.ChFAS.Name = "ChFAS"
        Me.ChFAS.AutoSize = True
        Me.ChFAS.Text = "Fixed assets"
        Me.ChFAS.Tag = "FAS"
        '
        'ChGROUP
        '
        Me.ChGROUP.Name = "ChGROUP"
        Me.ChGROUP.AutoSize = True
        Me.ChGROUP.Text = "Groups"
        Me.ChGROUP.Tag = "GROUP"
        '
        'ChLidSerial
        '
        Me.ChLidSerial.Name = "ChLidSerial"
        Me.ChLidSerial.AutoSize = True
        Me.ChLidSerial.Text = "Serial numbers"
        Me.ChLidSerial.Tag = "LidSerial"
        '
        'ChLidLot
        '
        Me.ChLidLot.Name = "ChLidLot"
        Me.ChLidLot.AutoSize = True
        Me.ChLidLot.Text = "Lot numbers"
        Me.ChLidLot.Tag = "LidLot"
        '
        'ChLidAuto
        '
        Me.ChLidAuto.Name = "ChLidAuto"
        Me.ChLidAuto.AutoSize = True
        Me.ChLidAuto.Text = "Prompt for serial/lot numbers"
        Me.ChLidAuto.Tag = "LidAuto"
        '
        'LblBarcode
        '
        Me.LblBarcode.Name = "LblBarcode"
        Me.LblBarcode.AutoSize = True
        Me.LblBarcode.Text = "Barcode custom field:"
        '
        'TxtBarcode
        '
        Me.TxtBarcode.Name = "TxtBarcode"
        Me.TxtBarcode.Size = New System.Drawing.Size(150, 21)
        Me.TxtBarcode.Tag = "Barcode"
        '
        'LblLocation
        '
        Me.LblLocation.Name = "LblLocation"
        Me.LblLocation.AutoSize = True
        Me.LblLocation.Text = "Location custom field:"
        '
        'TxtLocation
        '
        Me.TxtLocation.Name = "TxtLocation"
        Me.TxtLocation.Size = New System.Drawing.Size(150, 21)
        Me.TxtLocation.Tag = "Location"
        '
        'LblOther1
        '
        Me.LblOther1.Name = "LblOther1"
        Me.LblOther1.AutoSize = True
        Me.LblOther1.Text = "Other 1 custom field:"
        '
        'TxtOther1
        '
        Me.TxtOther1.Name = "TxtOther1"
        Me.TxtOther1.Size = New System.Drawing.Size(150, 21)
        Me.TxtOther1.Tag = "Other1"
        '
        'LblOther2
        '
        Me.LblOther2.Name = "LblOther2"
        Me.LblOther2.AutoSize = True
        Me.LblOther2.Text = "Other 2 custom field:"
        '
        'TxtOther2
        '
        Me.TxtOther2.Name = "TxtOther2"
        Me.TxtOther2.Size = New System.Drawing.Size(150, 21)
        Me.TxtOther2.Tag = "Other2"
        '
        'TabUpdates
        '
        Me.TabUpdates.Controls.Add(Me.FlowUpdates)
        Me.TabUpdates.Name = "TabUpdates"
        Me.TabUpdates.Text = "Updates"
        Me.TabUpdates.UseVisualStyleBackColor = True
        '
        'FlowUpdates
        '
        Me.FlowUpdates.Controls.Add(Me.ChUpdateOn)
        Me.FlowUpdates.Controls.Add(Me.ChAutoUpdate)
        Me.FlowUpdates.Controls.Add(Me.ChUpdateAbs)
        Me.FlowUpdates.Controls.Add(Me.ChSLOnToDo)
        Me.FlowUpdates.Controls.Add(Me.ChToDoOnError)
        Me.FlowUpdates.Controls.Add(Me.LblSerialPrefix)
        Me.FlowUpdates.Controls.Add(Me.TxtSerialPrefix)
        Me.FlowUpdates.Controls.Add(Me.LblLotPrefix)
        Me.FlowUpdates.Controls.Add(Me.TxtLotPrefix)
        Me.FlowUpdates.Controls.Add(Me.LblNonePrefix)
        Me.FlowUpdates.Controls.Add(Me.TxtNonePrefix)
        Me.FlowUpdates.Controls.Add(Me.LblTxnAccount)
        Me.FlowUpdates.Controls.Add(Me.TxtTxnAccount)
        Me.FlowUpdates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowUpdates.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowUpdates.Name = "FlowUpdates"
        '
        'ChUpdateOn
        '
        Me.ChUpdateOn.Name = "ChUpdateOn"
        Me.ChUpdateOn.AutoSize = True
        Me.ChUpdateOn.Text = "Update the company file"
        Me.ChUpdateOn.Tag = "UpdateOn"
        '
        'ChAutoUpdate
        '
        Me.ChAutoUpdate.Name = "ChAutoUpdate"
        Me.ChAutoUpdate.AutoSize = True
        Me.ChAutoUpdate.Text = "Update after each import"
        Me.ChAutoUpdate.Tag = "AutoUpdate"
        '
        'ChUpdateAbs
        '
        Me.ChUpdateAbs.Name = "ChUpdateAbs"
        Me.ChUpdateAbs.AutoSize = True
        Me.ChUpdateAbs.Text = "Scans replace the quantity done (else add to it)"
        '
        'ChSLOnToDo
        '
        Me.ChSLOnToDo.Name = "ChSLOnToDo"
        Me.ChSLOnToDo.AutoSize = True
        Me.ChSLOnToDo.Text = "Send serial/lot numbers as a To Do"
        Me.ChSLOnToDo.Tag = "SLOnToDo"
        '
        'ChToDoOnError
        '
        Me.ChToDoOnError.Name = "ChToDoOnError"
        Me.ChToDoOnError.AutoSize = True
        Me.ChToDoOnError.Text = "Send a To Do when an update fails"
        Me.ChToDoOnError.Tag = "ToDoOnError"
        '
        'LblSerialPrefix
        '
        Me.LblSerialPrefix.Name = "LblSerialPrefix"
        Me.LblSerialPrefix.AutoSize = True
        Me.LblSerialPrefix.Text = "Serial number prefix:"
        '
        'TxtSerialPrefix
        '
        Me.TxtSerialPrefix.Name = "TxtSerialPrefix"
        Me.TxtSerialPrefix.Size = New System.Drawing.Size(150, 21)
        Me.TxtSerialPrefix.Tag = "SerialPrefix"
        '
        'LblLotPrefix
        '
        Me.LblLotPrefix.Name = "LblLotPrefix"
        Me.LblLotPrefix.AutoSize = True
        Me.LblLotPrefix.Text = "Lot number prefix:"
        '
        'TxtLotPrefix
        '
        Me.TxtLotPrefix.Name = "TxtLotPrefix"
        Me.TxtLotPrefix.Size = New System.Drawing.Size(150, 21)
        Me.TxtLotPrefix.Tag = "LotPrefix"
        '
        'LblNonePrefix
        '
        Me.LblNonePrefix.Name = "LblNonePrefix"
        Me.LblNonePrefix.AutoSize = True
        Me.LblNonePrefix.Text = "Other number prefix:"
        '
        'TxtNonePrefix
        '
        Me.TxtNonePrefix.Name = "TxtNonePrefix"
        Me.TxtNonePrefix.Size = New System.Drawing.Size(150, 21)
        Me.TxtNonePrefix.Tag = "NonePrefix"
        '
        'LblTxnAccount
        '
        Me.LblTxnAccount.Name = "LblTxnAccount"
        Me.LblTxnAccount.AutoSize = True
        Me.LblTxnAccount.Text = "A/R account (empty for the default):"
        '
        'TxtTxnAccount
        '
        Me.TxtTxnAccount.Name = "TxtTxnAccount"
        Me.TxtTxnAccount.Size = New System.Drawing.Size(150, 21)
        Me.TxtTxnAccount.Tag = "TxnAccount"
        '
        'TabReports
        '
        Me.TabReports.Controls.Add(Me.FlowReports)
        Me.TabReports.Name = "TabReports"
        Me.TabReports.Text = "Reports"
        Me.TabReports.UseVisualStyleBackColor = True
        '
        'FlowReports
        '
        Me.FlowReports.Controls.Add(Me.ChAutoPack)
        Me.FlowReports.Controls.Add(Me.ChPrintNS)
        Me.FlowReports.Controls.Add(Me.ChPickListLoc)
        Me.FlowReports.Controls.Add(Me.LblShipDateSrc)
        Me.FlowReports.Controls.Add(Me.CmbShipDateSrc)
        Me.FlowReports.Controls.Add(Me.LblSaveRep)
        Me.FlowReports.Controls.Add(Me.NumSaveRep)
        Me.FlowReports.Controls.Add(Me.LblSaveFreq)
        Me.FlowReports.Controls.Add(Me.CmbSaveFreq)
        Me.FlowReports.Controls.Add(Me.NumSavePeriod)
        Me.FlowReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowReports.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowReports.Name = "FlowReports"
        '
        'ChAutoPack
        '
        Me.ChAutoPack.Name = "ChAutoPack"
        Me.ChAutoPack.AutoSize = True
        Me.ChAutoPack.Text = "Show the packing slip after an import"
        Me.ChAutoPack.Tag = "AutoPack"
        '
        'ChPrintNS
        '
        Me.ChPrintNS.Name = "ChPrintNS"
        Me.ChPrintNS.AutoSize = True
        Me.ChPrintNS.Text = "Print non-scannable lines"
        Me.ChPrintNS.Tag = "PrintNS"
        '
        'ChPickListLoc
        '
        Me.ChPickListLoc.Name = "ChPickListLoc"
        Me.ChPickListLoc.AutoSize = True
        Me.ChPickListLoc.Text = "Locations on the pick list"
        Me.ChPickListLoc.Tag = "PickListLoc"
        '
        'LblShipDateSrc
        '
        Me.LblShipDateSrc.AutoSize = True
        Me.LblShipDateSrc.Name = "LblShipDateSrc"
        Me.LblShipDateSrc.Text = "Packing slip date:"
        '
        'CmbShipDateSrc
        '
        Me.CmbShipDateSrc.Name = "CmbShipDateSrc"
        Me.CmbShipDateSrc.Size = New System.Drawing.Size(150, 21)
        Me.CmbShipDateSrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbShipDateSrc.Tag = "ShipDateSrc"
        '
        'LblSaveRep
        '
        Me.LblSaveRep.AutoSize = True
        Me.LblSaveRep.Name = "LblSaveRep"
        Me.LblSaveRep.Text = "Keep saved reports (days):"
        '
        'NumSaveRep
        '
        Me.NumSaveRep.Name = "NumSaveRep"
        Me.NumSaveRep.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumSaveRep.Maximum = New Decimal(New Integer() {3650, 0, 0, 0})
        Me.NumSaveRep.Size = New System.Drawing.Size(60, 20)
        Me.NumSaveRep.Tag = "SaveRep"
        '
        'LblSaveFreq
        '
        Me.LblSaveFreq.AutoSize = True
        Me.LblSaveFreq.Name = "LblSaveFreq"
        Me.LblSaveFreq.Text = "Keep scan data for:"
        '
        'CmbSaveFreq
        '
        Me.CmbSaveFreq.Name = "CmbSaveFreq"
        Me.CmbSaveFreq.Size = New System.Drawing.Size(150, 21)
        Me.CmbSaveFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSaveFreq.Tag = "SaveFreq"
        '
        'NumSavePeriod
        '
        Me.NumSavePeriod.Name = "NumSavePeriod"
        Me.NumSavePeriod.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSavePeriod.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumSavePeriod.Size = New System.Drawing.Size(60, 20)
        Me.NumSavePeriod.Tag = "SavePeriod"
        '
        'TabLogOn
        '
        Me.TabLogOn.Controls.Add(Me.FlowLogOn)
        Me.TabLogOn.Name = "TabLogOn"
        Me.TabLogOn.Text = "Log On"
        Me.TabLogOn.UseVisualStyleBackColor = True
        '
        'FlowLogOn
        '
        Me.FlowLogOn.Controls.Add(Me.ChLoginOn)
        Me.FlowLogOn.Controls.Add(Me.LblUserDspCnt)
        Me.FlowLogOn.Controls.Add(Me.NumUserDspCnt)
        Me.FlowLogOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLogOn.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLogOn.Name = "FlowLogOn"
        '
        'ChLoginOn
        '
        Me.ChLoginOn.Name = "ChLoginOn"
        Me.ChLoginOn.AutoSize = True
        Me.ChLoginOn.Text = "Ask for a user name"
        Me.ChLoginOn.Tag = "LoginOn"
        '
        'LblUserDspCnt
        '
        Me.LblUserDspCnt.AutoSize = True
        Me.LblUserDspCnt.Name = "LblUserDspCnt"
        Me.LblUserDspCnt.Text = "Names remembered:"
        '
        'NumUserDspCnt
        '
        Me.NumUserDspCnt.Name = "NumUserDspCnt"
        Me.NumUserDspCnt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUserDspCnt.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumUserDspCnt.Size = New System.Drawing.Size(60, 20)
        Me.NumUserDspCnt.Tag = "UserDspCnt"
        '
        'BtOK
        '
        Me.BtOK.Location = New System.Drawing.Point(456, 4)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(75, 23)
        Me.BtOK.Text = "&OK"
        '
        'BtCancel
        '
        Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtCancel.Location = New System.Drawing.Point(537, 4)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.Text = "&Cancel"
        '
        'PanButtons
        '
        Me.PanButtons.Controls.Add(Me.BtOK)
        Me.PanButtons.Controls.Add(Me.BtCancel)
        Me.PanButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanButtons.Name = "PanButtons"
        Me.PanButtons.Size = New System.Drawing.Size(620, 32)
        '
        'DsPropertiesData
        '
        Me.DsPropertiesData.DataSetName = "DsPropertiesData"
        Me.DsPropertiesData.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'FrmProperties
        '
        Me.AcceptButton = Me.BtOK
        Me.CancelButton = Me.BtCancel
        Me.ClientSize = New System.Drawing.Size(620, 500)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.PanButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Properties"
        CType(Me.GridListCols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDetailCols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPropertiesData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tabs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabScanning As System.Windows.Forms.TabPage
    Friend WithEvents FlowScanning As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChScSerial As System.Windows.Forms.CheckBox
    Friend WithEvents LblPort As System.Windows.Forms.Label
    Friend WithEvents CmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents LblBaud As System.Windows.Forms.Label
    Friend WithEvents CmbBaud As System.Windows.Forms.ComboBox
    Friend WithEvents LblDatabits As System.Windows.Forms.Label
    Friend WithEvents NumDatabits As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblParity As System.Windows.Forms.Label
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents LblStopBits As System.Windows.Forms.Label
    Friend WithEvents CmbStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents ChFlow As System.Windows.Forms.CheckBox
    Friend WithEvents ChCRLF As System.Windows.Forms.CheckBox
    Friend WithEvents ChAck As System.Windows.Forms.CheckBox
    Friend WithEvents ChManualEntry As System.Windows.Forms.CheckBox
    Friend WithEvents ChMultiScan As System.Windows.Forms.CheckBox
    Friend WithEvents ChQtyBarcode As System.Windows.Forms.CheckBox
    Friend WithEvents LblQtyPrefix As System.Windows.Forms.Label
    Friend WithEvents TxtQtyPrefix As System.Windows.Forms.TextBox
    Friend WithEvents LblQtySuffix As System.Windows.Forms.Label
    Friend WithEvents TxtQtySuffix As System.Windows.Forms.TextBox
    Friend WithEvents ChBeepOff As System.Windows.Forms.CheckBox
    Friend WithEvents TabDisplay As System.Windows.Forms.TabPage
    Friend WithEvents FlowDisplay As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChColorSL As System.Windows.Forms.CheckBox
    Friend WithEvents ChNSOn As System.Windows.Forms.CheckBox
    Friend WithEvents BtNSBack As System.Windows.Forms.Button
    Friend WithEvents BtNSFore As System.Windows.Forms.Button
    Friend WithEvents BtCBack As System.Windows.Forms.Button
    Friend WithEvents BtCFore As System.Windows.Forms.Button
    Friend WithEvents BtOBack As System.Windows.Forms.Button
    Friend WithEvents BtOFore As System.Windows.Forms.Button
    Friend WithEvents LblListCols As System.Windows.Forms.Label
    Friend WithEvents GridListCols As System.Windows.Forms.DataGridView
    Friend WithEvents DGCListColsHeader As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListColsVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGCListColsOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LblDetailCols As System.Windows.Forms.Label
    Friend WithEvents GridDetailCols As System.Windows.Forms.DataGridView
    Friend WithEvents DGCDetailColsHeader As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailColsVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGCDetailColsOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabList As System.Windows.Forms.TabPage
    Friend WithEvents FlowList As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChShipVia As System.Windows.Forms.CheckBox
    Friend WithEvents ChTBPrint As System.Windows.Forms.CheckBox
    Friend WithEvents ChTBPrintDir As System.Windows.Forms.CheckBox
    Friend WithEvents ChShowFilterShipDate As System.Windows.Forms.CheckBox
    Friend WithEvents LblDefaultShipDate As System.Windows.Forms.Label
    Friend WithEvents NumDefaultShipDate As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChUseLastFetch As System.Windows.Forms.CheckBox
    Friend WithEvents TabSites As System.Windows.Forms.TabPage
    Friend WithEvents FlowSites As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChSitesOn As System.Windows.Forms.CheckBox
    Friend WithEvents ChSiteUnk As System.Windows.Forms.CheckBox
    Friend WithEvents LblSites As System.Windows.Forms.Label
    Friend WithEvents LstSites As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabItems As System.Windows.Forms.TabPage
    Friend WithEvents FlowItems As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChINV As System.Windows.Forms.CheckBox
    Friend WithEvents ChNINV As System.Windows.Forms.CheckBox
    Friend WithEvents ChSER As System.Windows.Forms.CheckBox
    Friend WithEvents ChOTHER As System.Windows.Forms.CheckBox
    Friend WithEvents ChASM As System.Windows.Forms.CheckBox
    Friend WithEvents ChFAS As System.Windows.Forms.CheckBox
    Friend WithEvents ChGROUP As System.Windows.Forms.CheckBox
    Friend WithEvents ChLidSerial As System.Windows.Forms.CheckBox
    Friend WithEvents ChLidLot As System.Windows.Forms.CheckBox
    Friend WithEvents ChLidAuto As System.Windows.Forms.CheckBox
    Friend WithEvents LblBarcode As System.Windows.Forms.Label
    Friend WithEvents TxtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents LblLocation As System.Windows.Forms.Label
    Friend WithEvents TxtLocation As System.Windows.Forms.TextBox
    Friend WithEvents LblOther1 As System.Windows.Forms.Label
    Friend WithEvents TxtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents LblOther2 As System.Windows.Forms.Label
    Friend WithEvents TxtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents TabUpdates As System.Windows.Forms.TabPage
    Friend WithEvents FlowUpdates As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChUpdateOn As System.Windows.Forms.CheckBox
    Friend WithEvents ChAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ChUpdateAbs As System.Windows.Forms.CheckBox
    Friend WithEvents ChSLOnToDo As System.Windows.Forms.CheckBox
    Friend WithEvents ChToDoOnError As System.Windows.Forms.CheckBox
    Friend WithEvents LblSerialPrefix As System.Windows.Forms.Label
    Friend WithEvents TxtSerialPrefix As System.Windows.Forms.TextBox
    Friend WithEvents LblLotPrefix As System.Windows.Forms.Label
    Friend WithEvents TxtLotPrefix As System.Windows.Forms.TextBox
    Friend WithEvents LblNonePrefix As System.Windows.Forms.Label
    Friend WithEvents TxtNonePrefix As System.Windows.Forms.TextBox
    Friend WithEvents LblTxnAccount As System.Windows.Forms.Label
    Friend WithEvents TxtTxnAccount As System.Windows.Forms.TextBox
    Friend WithEvents TabReports As System.Windows.Forms.TabPage
    Friend WithEvents FlowReports As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChAutoPack As System.Windows.Forms.CheckBox
    Friend WithEvents ChPrintNS As System.Windows.Forms.CheckBox
    Friend WithEvents ChPickListLoc As System.Windows.Forms.CheckBox
    Friend WithEvents LblShipDateSrc As System.Windows.Forms.Label
    Friend WithEvents CmbShipDateSrc As System.Windows.Forms.ComboBox
    Friend WithEvents LblSaveRep As System.Windows.Forms.Label
    Friend WithEvents NumSaveRep As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblSaveFreq As System.Windows.Forms.Label
    Friend WithEvents CmbSaveFreq As System.Windows.Forms.ComboBox
    Friend WithEvents NumSavePeriod As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabLogOn As System.Windows.Forms.TabPage
    Friend WithEvents FlowLogOn As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChLoginOn As System.Windows.Forms.CheckBox
    Friend WithEvents LblUserDspCnt As System.Windows.Forms.Label
    Friend WithEvents NumUserDspCnt As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtOK As System.Windows.Forms.Button
    Friend WithEvents BtCancel As System.Windows.Forms.Button
    Friend WithEvents PanButtons As System.Windows.Forms.Panel
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents DsPropertiesData As Verification.DsPropertiesData
End Class
