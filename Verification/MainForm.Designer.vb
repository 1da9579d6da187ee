Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.PanTxnStatus = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LblClassLab = New System.Windows.Forms.Label
        Me.LblStatus = New System.Windows.Forms.Label
        Me.LblStatusLab = New System.Windows.Forms.Label
        Me.LblRefNum = New System.Windows.Forms.Label
        Me.LblRefNumLab = New System.Windows.Forms.Label
        Me.LblDate = New System.Windows.Forms.Label
        Me.LblDateLab = New System.Windows.Forms.Label
        Me.LblName = New System.Windows.Forms.Label
        Me.LblNameLab = New System.Windows.Forms.Label
        Me.LblClass = New System.Windows.Forms.Label
        Me.LblAddrLab1 = New System.Windows.Forms.Label
        Me.LblAddrLab2 = New System.Windows.Forms.Label
        Me.LblAddr1 = New System.Windows.Forms.Label
        Me.LblAddr2 = New System.Windows.Forms.Label
        Me.LblAddr3 = New System.Windows.Forms.Label
        Me.LblAddr4 = New System.Windows.Forms.Label
        Me.LblAddr5 = New System.Windows.Forms.Label
        Me.LblAddr6 = New System.Windows.Forms.Label
        Me.LblAddr7 = New System.Windows.Forms.Label
        Me.LblAddr8 = New System.Windows.Forms.Label
        Me.LblAddr9 = New System.Windows.Forms.Label
        Me.LblAddr10 = New System.Windows.Forms.Label
        Me.MuNewCompany = New System.Windows.Forms.ToolStripMenuItem
        Me.MuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.MuGetTxns = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.MuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.MuPrev = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.MuLogOff = New System.Windows.Forms.ToolStripMenuItem
        Me.MuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.MuView = New System.Windows.Forms.ToolStripMenuItem
        Me.MuViewItemList = New System.Windows.Forms.ToolStripMenuItem
        Me.MuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.MuTransfers = New System.Windows.Forms.ToolStripMenuItem
        Me.MuRemoteScanTerminal = New System.Windows.Forms.ToolStripMenuItem
        Me.MuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.MuProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.MuReportHeader = New System.Windows.Forms.ToolStripMenuItem
        Me.MuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MuHelpHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.MuContactUs = New System.Windows.Forms.ToolStripMenuItem
        Me.MuContactInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.MuSendEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.MuRegInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.MuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.DACustomFields = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand2 = New System.Data.OleDb.OleDbCommand
        Me.DAItemList = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand3 = New System.Data.OleDb.OleDbCommand
        Me.ComDelete = New System.Data.OleDb.OleDbCommand
        Me.DVScanChanges = New System.Data.DataView
        Me.DVScanErrors = New System.Data.DataView
        Me.DetailScanTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DAUpdates = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand4 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand4 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand4 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand4 = New System.Data.OleDb.OleDbCommand
        Me.DALIDetail = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand5 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand5 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand5 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand5 = New System.Data.OleDb.OleDbCommand
        Me.comGetIDValue = New System.Data.OleDb.OleDbCommand
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.Tabs = New Verification.TabControlEx
        Me.TabPageList = New Verification.TabPageEx
        Me.DPShip = New System.Windows.Forms.DateTimePicker
        Me.ChShowShipDate = New System.Windows.Forms.CheckBox
        Me.CmbSite = New System.Windows.Forms.ComboBox
        Me.LblSite = New System.Windows.Forms.Label
        Me.LblToDate = New System.Windows.Forms.Label
        Me.LblFromDate = New System.Windows.Forms.Label
        Me.LblToDateLab = New System.Windows.Forms.Label
        Me.LblFromDateLab = New System.Windows.Forms.Label
        Me.BtGetTxns = New System.Windows.Forms.Button
        Me.ChShowOpen = New System.Windows.Forms.CheckBox
        Me.ChShowClosed = New System.Windows.Forms.CheckBox
        Me.ChShowFilled = New System.Windows.Forms.CheckBox
        Me.ChCheckedOut = New System.Windows.Forms.CheckBox
        Me.ChShowOver = New System.Windows.Forms.CheckBox
        Me.ChShowShort = New System.Windows.Forms.CheckBox
        Me.GridList = New System.Windows.Forms.DataGridView
        Me.DGCListPON = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListRefN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListClass = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListModify = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListDDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1L1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1L2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1L3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1L4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1City = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1State = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA1Zip = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2L1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2L2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2L3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2L4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2City = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2State = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListA2Zip = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListDueDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListMemo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListMsg = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListItemCount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListTotalAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCListStatus = New Verification.DataGridViewStatusTextColumn
        Me.DGCListOther = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVList = New System.Data.DataView
        Me.DsQbData = New Verification.QBData
        Me.TabPageDetail = New Verification.TabPageEx
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.GridErrors = New System.Windows.Forms.DataGridView
        Me.DGCDetailErrorsItem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailErrorsStatus = New Verification.DataGridViewStatusTextColumn
        Me.DGCDetailErrorsDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVDetailErrors = New System.Data.DataView
        Me.GridDetail = New System.Windows.Forms.DataGridView
        Me.DGCDetailName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailOther1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailOther2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailStatus = New Verification.DataGridViewCStatusTextColumn
        Me.DGCDetailLoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailLineQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailPrevQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailScanQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailRemQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCDetailButton = New System.Windows.Forms.DataGridViewButtonColumn
        Me.DVDetail = New System.Data.DataView
        Me.PanScanCode = New System.Windows.Forms.Panel
        Me.TxtScanCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanDetailQty = New System.Windows.Forms.Panel
        Me.NUDDetail = New System.Windows.Forms.NumericUpDown
        Me.LblScanQty = New System.Windows.Forms.Label
        Me.BtDone = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ChDetailHideCleared = New System.Windows.Forms.CheckBox
        Me.PanAddRem = New System.Windows.Forms.Panel
        Me.RBDetailRemove = New System.Windows.Forms.RadioButton
        Me.RbDetailAdd = New System.Windows.Forms.RadioButton
        Me.LblDetailSiteLbl = New System.Windows.Forms.Label
        Me.LblDetailSite = New System.Windows.Forms.Label
        Me.TabPageLineItems = New Verification.TabPageEx
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.GridLIErrors = New System.Windows.Forms.DataGridView
        Me.DGCLIErrorsStatus = New Verification.DataGridViewStatusTextColumn
        Me.DGCLIErrorsValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCLIErrorsDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVLIErrors = New System.Data.DataView
        Me.LblLITypeFor = New System.Windows.Forms.Label
        Me.LblLIItemName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.BtLIDelete = New System.Windows.Forms.Button
        Me.LblLIScanValue = New System.Windows.Forms.Label
        Me.TxtLIScan = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChLIHideCleared = New System.Windows.Forms.CheckBox
        Me.GridLineItem = New System.Windows.Forms.DataGridView
        Me.DGCLIValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCLIQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVLineItem = New System.Data.DataView
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.RBLINone = New System.Windows.Forms.RadioButton
        Me.RBLISerial = New System.Windows.Forms.RadioButton
        Me.RBLILot = New System.Windows.Forms.RadioButton
        Me.RowView = New Verification.TxnItemRowView
        Me.LblLITotal = New System.Windows.Forms.Label
        Me.ChLIDisableAdding = New System.Windows.Forms.CheckBox
        Me.NUDLIQty = New System.Windows.Forms.NumericUpDown
        Me.TabPageReport = New Verification.TabPageEx
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.GridSelectedMessages = New System.Windows.Forms.DataGridView
        Me.DGCUpdate2RefN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate2SiteName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate2Entity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate2Item = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate2Qty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate2Who = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate2Time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVReportSelected = New System.Data.DataView
        Me.GridMessages = New System.Windows.Forms.DataGridView
        Me.DGCUpdate1RefN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate1SiteName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate1Entity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate1Item = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate1Qty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate1Who = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGCUpdate1Time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVReportMessages = New System.Data.DataView
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChReportSelectCurrent = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.BtReportDelete = New System.Windows.Forms.Button
        Me.BtReportSelectAll = New System.Windows.Forms.Button
        Me.BtReportSelect = New System.Windows.Forms.Button
        Me.BtReportUnselect = New System.Windows.Forms.Button
        Me.BtReportUnselectAll = New System.Windows.Forms.Button
        Me.BtReportSend = New System.Windows.Forms.Button
        Me.ChReportShowCurrent = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FSWRemote = New System.IO.FileSystemWatcher
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.DAUpdateLI = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand4 = New System.Data.OleDb.OleDbCommand
        Me.DAUom = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbCommand5 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand6 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand7 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand8 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.DASite = New System.Data.OleDb.OleDbDataAdapter
        Me.DVQBFileInfo = New System.Data.DataView
        Me.PanTxnStatus.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DVScanChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVScanErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tabs.SuspendLayout()
        Me.TabPageList.SuspendLayout()
        CType(Me.GridList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsQbData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDetail.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.GridErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVDetailErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanScanCode.SuspendLayout()
        Me.PanDetailQty.SuspendLayout()
        CType(Me.NUDDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanAddRem.SuspendLayout()
        Me.TabPageLineItems.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.GridLIErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVLIErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLineItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVLineItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.NUDLIQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageReport.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.GridSelectedMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVReportSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DVReportMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.FSWRemote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        CType(Me.DVQBFileInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanTxnStatus
        '
        Me.PanTxnStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanTxnStatus.BackColor = System.Drawing.SystemColors.Window
        Me.PanTxnStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanTxnStatus.Controls.Add(Me.TableLayoutPanel1)
        Me.PanTxnStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider.SetHelpNavigator(Me.PanTxnStatus, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.PanTxnStatus, "View Selected Document")
        Me.PanTxnStatus.Location = New System.Drawing.Point(3, 27)
        Me.PanTxnStatus.Name = "PanTxnStatus"
        Me.HelpProvider.SetShowHelp(Me.PanTxnStatus, True)
        Me.PanTxnStatus.Size = New System.Drawing.Size(629, 148)
        Me.PanTxnStatus.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.PanTxnStatus, "View Selected Document")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblClassLab, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblStatus, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblStatusLab, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRefNum, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRefNumLab, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDate, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDateLab, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNameLab, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblClass, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddrLab1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddrLab2, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr2, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr3, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr4, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr5, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr6, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr7, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr8, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr9, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddr10, 3, 9)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(625, 144)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'LblClassLab
        '
        Me.LblClassLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblClassLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblClassLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblClassLab, "View Selected Document")
        Me.LblClassLab.Location = New System.Drawing.Point(3, 32)
        Me.LblClassLab.Name = "LblClassLab"
        Me.HelpProvider.SetShowHelp(Me.LblClassLab, True)
        Me.LblClassLab.Size = New System.Drawing.Size(105, 16)
        Me.LblClassLab.TabIndex = 8
        Me.LblClassLab.Text = "Class:"
        Me.LblClassLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblClassLab, "View Selected Document")
        '
        'LblStatus
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblStatus, 2)
        Me.LblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblStatus, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblStatus, "View Selected Document")
        Me.LblStatus.Location = New System.Drawing.Point(493, 16)
        Me.LblStatus.Name = "LblStatus"
        Me.HelpProvider.SetShowHelp(Me.LblStatus, True)
        Me.LblStatus.Size = New System.Drawing.Size(129, 16)
        Me.LblStatus.TabIndex = 7
        Me.LblStatus.Text = "Label2"
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblStatus, "View Selected Document")
        '
        'LblStatusLab
        '
        Me.LblStatusLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblStatusLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblStatusLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblStatusLab, "View Selected Document")
        Me.LblStatusLab.Location = New System.Drawing.Point(437, 16)
        Me.LblStatusLab.Name = "LblStatusLab"
        Me.HelpProvider.SetShowHelp(Me.LblStatusLab, True)
        Me.LblStatusLab.Size = New System.Drawing.Size(50, 16)
        Me.LblStatusLab.TabIndex = 6
        Me.LblStatusLab.Text = "Status:"
        Me.LblStatusLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblStatusLab, "View Selected Document")
        '
        'LblRefNum
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblRefNum, 3)
        Me.LblRefNum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRefNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblRefNum, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblRefNum, "View Selected Document")
        Me.LblRefNum.Location = New System.Drawing.Point(114, 16)
        Me.LblRefNum.Name = "LblRefNum"
        Me.HelpProvider.SetShowHelp(Me.LblRefNum, True)
        Me.LblRefNum.Size = New System.Drawing.Size(317, 16)
        Me.LblRefNum.TabIndex = 5
        Me.LblRefNum.Text = "Label1"
        Me.LblRefNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblRefNum, "View Selected Document")
        '
        'LblRefNumLab
        '
        Me.LblRefNumLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRefNumLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblRefNumLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblRefNumLab, "View Selected Document")
        Me.LblRefNumLab.Location = New System.Drawing.Point(3, 16)
        Me.LblRefNumLab.Name = "LblRefNumLab"
        Me.HelpProvider.SetShowHelp(Me.LblRefNumLab, True)
        Me.LblRefNumLab.Size = New System.Drawing.Size(105, 16)
        Me.LblRefNumLab.TabIndex = 4
        Me.LblRefNumLab.Text = "Invoice Number:"
        Me.LblRefNumLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblRefNumLab, "View Selected Document")
        '
        'LblDate
        '
        Me.LblDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblDate, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblDate, "View Selected Document")
        Me.LblDate.Location = New System.Drawing.Point(542, 0)
        Me.LblDate.Name = "LblDate"
        Me.HelpProvider.SetShowHelp(Me.LblDate, True)
        Me.LblDate.Size = New System.Drawing.Size(80, 16)
        Me.LblDate.TabIndex = 3
        Me.LblDate.Text = "12/30/2000"
        Me.LblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblDate, "View Selected Document")
        '
        'LblDateLab
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblDateLab, 2)
        Me.LblDateLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDateLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblDateLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblDateLab, "View Selected Document")
        Me.LblDateLab.Location = New System.Drawing.Point(437, 0)
        Me.LblDateLab.Name = "LblDateLab"
        Me.HelpProvider.SetShowHelp(Me.LblDateLab, True)
        Me.LblDateLab.Size = New System.Drawing.Size(99, 16)
        Me.LblDateLab.TabIndex = 2
        Me.LblDateLab.Text = "Date Expected:"
        Me.LblDateLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblDateLab, "View Selected Document")
        '
        'LblName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblName, 3)
        Me.LblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblName, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblName, "View Selected Document")
        Me.LblName.Location = New System.Drawing.Point(114, 0)
        Me.LblName.Name = "LblName"
        Me.HelpProvider.SetShowHelp(Me.LblName, True)
        Me.LblName.Size = New System.Drawing.Size(317, 16)
        Me.LblName.TabIndex = 1
        Me.LblName.Text = "Label1"
        Me.LblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblName, "View Selected Document")
        '
        'LblNameLab
        '
        Me.LblNameLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNameLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblNameLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblNameLab, "View Selected Document")
        Me.LblNameLab.Location = New System.Drawing.Point(3, 0)
        Me.LblNameLab.Name = "LblNameLab"
        Me.HelpProvider.SetShowHelp(Me.LblNameLab, True)
        Me.LblNameLab.Size = New System.Drawing.Size(105, 16)
        Me.LblNameLab.TabIndex = 0
        Me.LblNameLab.Text = "Customer Name:"
        Me.LblNameLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblNameLab, "View Selected Document")
        '
        'LblClass
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblClass, 6)
        Me.LblClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblClass, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblClass, "View Selected Document")
        Me.LblClass.Location = New System.Drawing.Point(114, 32)
        Me.LblClass.Name = "LblClass"
        Me.HelpProvider.SetShowHelp(Me.LblClass, True)
        Me.LblClass.Size = New System.Drawing.Size(508, 16)
        Me.LblClass.TabIndex = 9
        Me.LblClass.Text = "Label1"
        Me.LblClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblClass, "View Selected Document")
        '
        'LblAddrLab1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddrLab1, 3)
        Me.LblAddrLab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddrLab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddrLab1, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddrLab1, "View Selected Document")
        Me.LblAddrLab1.Location = New System.Drawing.Point(3, 48)
        Me.LblAddrLab1.Name = "LblAddrLab1"
        Me.HelpProvider.SetShowHelp(Me.LblAddrLab1, True)
        Me.LblAddrLab1.Size = New System.Drawing.Size(299, 16)
        Me.LblAddrLab1.TabIndex = 0
        Me.LblAddrLab1.Text = "Address:"
        Me.LblAddrLab1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddrLab1, "View Selected Document")
        '
        'LblAddrLab2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddrLab2, 4)
        Me.LblAddrLab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddrLab2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddrLab2, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddrLab2, "View Selected Document")
        Me.LblAddrLab2.Location = New System.Drawing.Point(308, 48)
        Me.LblAddrLab2.Name = "LblAddrLab2"
        Me.HelpProvider.SetShowHelp(Me.LblAddrLab2, True)
        Me.LblAddrLab2.Size = New System.Drawing.Size(314, 16)
        Me.LblAddrLab2.TabIndex = 0
        Me.LblAddrLab2.Text = "Address:"
        Me.LblAddrLab2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddrLab2, "View Selected Document")
        '
        'LblAddr1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr1, 3)
        Me.LblAddr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr1, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr1, "View Selected Document")
        Me.LblAddr1.Location = New System.Drawing.Point(3, 64)
        Me.LblAddr1.Name = "LblAddr1"
        Me.HelpProvider.SetShowHelp(Me.LblAddr1, True)
        Me.LblAddr1.Size = New System.Drawing.Size(299, 16)
        Me.LblAddr1.TabIndex = 1
        Me.LblAddr1.Text = "Label1"
        Me.LblAddr1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr1, "View Selected Document")
        '
        'LblAddr2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr2, 3)
        Me.LblAddr2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr2, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr2, "View Selected Document")
        Me.LblAddr2.Location = New System.Drawing.Point(3, 80)
        Me.LblAddr2.Name = "LblAddr2"
        Me.HelpProvider.SetShowHelp(Me.LblAddr2, True)
        Me.LblAddr2.Size = New System.Drawing.Size(299, 16)
        Me.LblAddr2.TabIndex = 2
        Me.LblAddr2.Text = "Label1"
        Me.LblAddr2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr2, "View Selected Document")
        '
        'LblAddr3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr3, 3)
        Me.LblAddr3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr3, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr3, "View Selected Document")
        Me.LblAddr3.Location = New System.Drawing.Point(3, 96)
        Me.LblAddr3.Name = "LblAddr3"
        Me.HelpProvider.SetShowHelp(Me.LblAddr3, True)
        Me.LblAddr3.Size = New System.Drawing.Size(299, 16)
        Me.LblAddr3.TabIndex = 3
        Me.LblAddr3.Text = "Label1"
        Me.LblAddr3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr3, "View Selected Document")
        '
        'LblAddr4
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr4, 3)
        Me.LblAddr4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr4, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr4, "View Selected Document")
        Me.LblAddr4.Location = New System.Drawing.Point(3, 112)
        Me.LblAddr4.Name = "LblAddr4"
        Me.HelpProvider.SetShowHelp(Me.LblAddr4, True)
        Me.LblAddr4.Size = New System.Drawing.Size(299, 16)
        Me.LblAddr4.TabIndex = 4
        Me.LblAddr4.Text = "Label1"
        Me.LblAddr4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr4, "View Selected Document")
        '
        'LblAddr5
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr5, 3)
        Me.LblAddr5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr5, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr5, "View Selected Document")
        Me.LblAddr5.Location = New System.Drawing.Point(3, 128)
        Me.LblAddr5.Name = "LblAddr5"
        Me.HelpProvider.SetShowHelp(Me.LblAddr5, True)
        Me.LblAddr5.Size = New System.Drawing.Size(299, 16)
        Me.LblAddr5.TabIndex = 5
        Me.LblAddr5.Text = "Label1"
        Me.LblAddr5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr5, "View Selected Document")
        '
        'LblAddr6
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr6, 4)
        Me.LblAddr6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr6, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr6, "View Selected Document")
        Me.LblAddr6.Location = New System.Drawing.Point(308, 64)
        Me.LblAddr6.Name = "LblAddr6"
        Me.HelpProvider.SetShowHelp(Me.LblAddr6, True)
        Me.LblAddr6.Size = New System.Drawing.Size(314, 16)
        Me.LblAddr6.TabIndex = 1
        Me.LblAddr6.Text = "Label1"
        Me.LblAddr6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr6, "View Selected Document")
        '
        'LblAddr7
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr7, 4)
        Me.LblAddr7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr7, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr7, "View Selected Document")
        Me.LblAddr7.Location = New System.Drawing.Point(308, 80)
        Me.LblAddr7.Name = "LblAddr7"
        Me.HelpProvider.SetShowHelp(Me.LblAddr7, True)
        Me.LblAddr7.Size = New System.Drawing.Size(314, 16)
        Me.LblAddr7.TabIndex = 2
        Me.LblAddr7.Text = "Label1"
        Me.LblAddr7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr7, "View Selected Document")
        '
        'LblAddr8
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr8, 4)
        Me.LblAddr8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr8, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr8, "View Selected Document")
        Me.LblAddr8.Location = New System.Drawing.Point(308, 96)
        Me.LblAddr8.Name = "LblAddr8"
        Me.HelpProvider.SetShowHelp(Me.LblAddr8, True)
        Me.LblAddr8.Size = New System.Drawing.Size(314, 16)
        Me.LblAddr8.TabIndex = 3
        Me.LblAddr8.Text = "Label1"
        Me.LblAddr8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr8, "View Selected Document")
        '
        'LblAddr9
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr9, 4)
        Me.LblAddr9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr9, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr9, "View Selected Document")
        Me.LblAddr9.Location = New System.Drawing.Point(308, 112)
        Me.LblAddr9.Name = "LblAddr9"
        Me.HelpProvider.SetShowHelp(Me.LblAddr9, True)
        Me.LblAddr9.Size = New System.Drawing.Size(314, 16)
        Me.LblAddr9.TabIndex = 4
        Me.LblAddr9.Text = "Label1"
        Me.LblAddr9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr9, "View Selected Document")
        '
        'LblAddr10
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAddr10, 4)
        Me.LblAddr10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAddr10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider.SetHelpNavigator(Me.LblAddr10, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblAddr10, "View Selected Document")
        Me.LblAddr10.Location = New System.Drawing.Point(308, 128)
        Me.LblAddr10.Name = "LblAddr10"
        Me.HelpProvider.SetShowHelp(Me.LblAddr10, True)
        Me.LblAddr10.Size = New System.Drawing.Size(314, 16)
        Me.LblAddr10.TabIndex = 5
        Me.LblAddr10.Text = "Label1"
        Me.LblAddr10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblAddr10, "View Selected Document")
        '
        'MuNewCompany
        '
        Me.MuNewCompany.Image = My.Resources.Resources.OPEN
        Me.MuNewCompany.ImageTransparentColor = System.Drawing.Color.Silver
        Me.MuNewCompany.Name = "MuNewCompany"
        Me.MuNewCompany.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MuNewCompany.Size = New System.Drawing.Size(256, 22)
        Me.MuNewCompany.Text = "Open New Company File ..."
        '
        'MuFile
        '
        Me.MuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MuNewCompany, Me.MenuItem2, Me.MuGetTxns, Me.MenuItem1, Me.MuPrint, Me.MuPrev, Me.MenuItem4, Me.MuLogOff, Me.MuExit})
        Me.MuFile.Name = "MuFile"
        Me.MuFile.Size = New System.Drawing.Size(35, 20)
        Me.MuFile.Text = "&File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(253, 6)
        '
        'MuGetTxns
        '
        Me.MuGetTxns.Name = "MuGetTxns"
        Me.MuGetTxns.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.MuGetTxns.Size = New System.Drawing.Size(256, 22)
        Me.MuGetTxns.Text = "&Get Txns ..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(253, 6)
        '
        'MuPrint
        '
        Me.MuPrint.Image = My.Resources.Resources.Printer
        Me.MuPrint.Name = "MuPrint"
        Me.MuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MuPrint.Size = New System.Drawing.Size(256, 22)
        Me.MuPrint.Text = "&Print / Export ..."
        '
        'MuPrev
        '
        Me.MuPrev.Image = My.Resources.Resources.PREVIEW
        Me.MuPrev.ImageTransparentColor = System.Drawing.Color.Silver
        Me.MuPrev.Name = "MuPrev"
        Me.MuPrev.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.MuPrev.Size = New System.Drawing.Size(256, 22)
        Me.MuPrev.Text = "Previe&w ..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(253, 6)
        '
        'MuLogOff
        '
        Me.MuLogOff.Image = My.Resources.Resources.CHECKMRK
        Me.MuLogOff.Name = "MuLogOff"
        Me.MuLogOff.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MuLogOff.Size = New System.Drawing.Size(256, 22)
        Me.MuLogOff.Text = "&Log Off ..."
        '
        'MuExit
        '
        Me.MuExit.Image = My.Resources.Resources.TRFFC14
        Me.MuExit.Name = "MuExit"
        Me.MuExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.MuExit.Size = New System.Drawing.Size(256, 22)
        Me.MuExit.Text = "&Exit"
        '
        'MuView
        '
        Me.MuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MuViewItemList, Me.MuSearch, Me.MenuItem3, Me.MuTransfers, Me.MuRemoteScanTerminal})
        Me.MuView.Name = "MuView"
        Me.MuView.Size = New System.Drawing.Size(41, 20)
        Me.MuView.Text = "&View"
        '
        'MuViewItemList
        '
        Me.MuViewItemList.Image = My.Resources.Resources.InvoiceTracker
        Me.MuViewItemList.Name = "MuViewItemList"
        Me.MuViewItemList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.MuViewItemList.Size = New System.Drawing.Size(276, 22)
        Me.MuViewItemList.Text = "&Item List ..."
        '
        'MuSearch
        '
        Me.MuSearch.Image = My.Resources.Resources.FIND
        Me.MuSearch.ImageTransparentColor = System.Drawing.Color.Silver
        Me.MuSearch.Name = "MuSearch"
        Me.MuSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MuSearch.Size = New System.Drawing.Size(276, 22)
        Me.MuSearch.Text = "S&earch Serial && Lot Numbers  ..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(273, 6)
        '
        'MuTransfers
        '
        Me.MuTransfers.Image = My.Resources.Resources.NET04
        Me.MuTransfers.Name = "MuTransfers"
        Me.MuTransfers.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.MuTransfers.Size = New System.Drawing.Size(276, 22)
        Me.MuTransfers.Text = "&Mobile Device ..."
        '
        'MuRemoteScanTerminal
        '
        Me.MuRemoteScanTerminal.Image = My.Resources.Resources.NET01
        Me.MuRemoteScanTerminal.Name = "MuRemoteScanTerminal"
        Me.MuRemoteScanTerminal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MuRemoteScanTerminal.Size = New System.Drawing.Size(276, 22)
        Me.MuRemoteScanTerminal.Text = "Remo&te Scan Terminal ..."
        '
        'MuSettings
        '
        Me.MuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MuProperties, Me.MuReportHeader})
        Me.MuSettings.Name = "MuSettings"
        Me.MuSettings.Size = New System.Drawing.Size(58, 20)
        Me.MuSettings.Text = "&Settings"
        '
        'MuProperties
        '
        Me.MuProperties.Image = My.Resources.Resources.WRENCH
        Me.MuProperties.Name = "MuProperties"
        Me.MuProperties.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.MuProperties.Size = New System.Drawing.Size(210, 22)
        Me.MuProperties.Text = "&Properties ..."
        '
        'MuReportHeader
        '
        Me.MuReportHeader.Image = My.Resources.Resources.NOTE14
        Me.MuReportHeader.Name = "MuReportHeader"
        Me.MuReportHeader.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.MuReportHeader.Size = New System.Drawing.Size(210, 22)
        Me.MuReportHeader.Text = "&Report Header ..."
        '
        'MuHelp
        '
        Me.MuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MuHelpHelp, Me.MenuItem5, Me.MuContactUs, Me.MuRegInfo, Me.MenuItem7, Me.MuAbout})
        Me.MuHelp.Name = "MuHelp"
        Me.MuHelp.Size = New System.Drawing.Size(40, 20)
        Me.MuHelp.Text = "&Help"
        '
        'MuHelpHelp
        '
        Me.MuHelpHelp.Image = My.Resources.Resources.HELP
        Me.MuHelpHelp.ImageTransparentColor = System.Drawing.Color.Silver
        Me.MuHelpHelp.Name = "MuHelpHelp"
        Me.MuHelpHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.MuHelpHelp.Size = New System.Drawing.Size(181, 22)
        Me.MuHelpHelp.Text = "&Help ..."
        '
        'MenuItem5
        '
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(178, 6)
        '
        'MuContactUs
        '
        Me.MuContactUs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MuContactInfo, Me.MuSendEmail})
        Me.MuContactUs.Image = My.Resources.Resources.PHONE13
        Me.MuContactUs.Name = "MuContactUs"
        Me.MuContactUs.Size = New System.Drawing.Size(181, 22)
        Me.MuContactUs.Text = "Contact &Us"
        '
        'MuContactInfo
        '
        Me.MuContactInfo.Image = My.Resources.Resources.PHONE01
        Me.MuContactInfo.Name = "MuContactInfo"
        Me.MuContactInfo.Size = New System.Drawing.Size(161, 22)
        Me.MuContactInfo.Text = "&Contact Info ..."
        '
        'MuSendEmail
        '
        Me.MuSendEmail.Image = My.Resources.Resources.MAIL03
        Me.MuSendEmail.Name = "MuSendEmail"
        Me.MuSendEmail.Size = New System.Drawing.Size(161, 22)
        Me.MuSendEmail.Text = "Send &Email ..."
        '
        'MuRegInfo
        '
        Me.MuRegInfo.Image = My.Resources.Resources.CHECKMRK
        Me.MuRegInfo.Name = "MuRegInfo"
        Me.MuRegInfo.Size = New System.Drawing.Size(181, 22)
        Me.MuRegInfo.Text = "&Registration Info ..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(178, 6)
        '
        'MuAbout
        '
        Me.MuAbout.Image = My.Resources.Resources.InvoiceTracker
        Me.MuAbout.Name = "MuAbout"
        Me.MuAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MuAbout.Size = New System.Drawing.Size(181, 22)
        Me.MuAbout.Text = "&About ..."
        '
        'DACustomFields
        '
        Me.DACustomFields.DeleteCommand = Me.OleDbDeleteCommand2
        Me.DACustomFields.InsertCommand = Me.OleDbInsertCommand2
        Me.DACustomFields.SelectCommand = Me.OleDbSelectCommand2
        Me.DACustomFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "CustomFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Index", "Index"), New System.Data.Common.DataColumnMapping("Name", "Name")})})
        Me.DACustomFields.UpdateCommand = Me.OleDbUpdateCommand2
        '
        'OleDbDeleteCommand2
        '
        Me.OleDbDeleteCommand2.CommandText = "DELETE FROM CustomFields WHERE ([Index] = ?) AND (Name = ? OR ? IS NULL AND Name " & _
            "IS NULL)"
        Me.OleDbDeleteCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_Index", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Index", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Name", System.Data.OleDb.OleDbType.VarWChar, 31, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Name1", System.Data.OleDb.OleDbType.VarWChar, 31, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand2
        '
        Me.OleDbInsertCommand2.CommandText = "INSERT INTO CustomFields([Index], Name) VALUES (?, ?)"
        Me.OleDbInsertCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Index", System.Data.OleDb.OleDbType.SmallInt, 0, "Index"), New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 31, "Name")})
        '
        'OleDbSelectCommand2
        '
        Me.OleDbSelectCommand2.CommandText = "SELECT [Index], Name FROM CustomFields"
        '
        'OleDbUpdateCommand2
        '
        Me.OleDbUpdateCommand2.CommandText = "UPDATE CustomFields SET [Index] = ?, Name = ? WHERE ([Index] = ?) AND (Name = ? O" & _
            "R ? IS NULL AND Name IS NULL)"
        Me.OleDbUpdateCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Index", System.Data.OleDb.OleDbType.SmallInt, 0, "Index"), New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 31, "Name"), New System.Data.OleDb.OleDbParameter("Original_Index", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Index", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Name", System.Data.OleDb.OleDbType.VarWChar, 31, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Name1", System.Data.OleDb.OleDbType.VarWChar, 31, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DAItemList
        '
        Me.DAItemList.DeleteCommand = Me.OleDbDeleteCommand3
        Me.DAItemList.InsertCommand = Me.OleDbInsertCommand3
        Me.DAItemList.SelectCommand = Me.OleDbSelectCommand3
        Me.DAItemList.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ItemList", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Name", "Name"), New System.Data.Common.DataColumnMapping("Type", "Type"), New System.Data.Common.DataColumnMapping("CF1", "CF1"), New System.Data.Common.DataColumnMapping("CF2", "CF2"), New System.Data.Common.DataColumnMapping("CF3", "CF3"), New System.Data.Common.DataColumnMapping("CF4", "CF4"), New System.Data.Common.DataColumnMapping("CF5", "CF5"), New System.Data.Common.DataColumnMapping("CF6", "CF6"), New System.Data.Common.DataColumnMapping("CF7", "CF7"), New System.Data.Common.DataColumnMapping("CF8", "CF8"), New System.Data.Common.DataColumnMapping("CF9", "CF9"), New System.Data.Common.DataColumnMapping("HasSerial", "HasSerial"), New System.Data.Common.DataColumnMapping("HasLot", "HasLot"), New System.Data.Common.DataColumnMapping("UOM", "UOM"), New System.Data.Common.DataColumnMapping("CF10", "CF10"), New System.Data.Common.DataColumnMapping("CF11", "CF11"), New System.Data.Common.DataColumnMapping("CF12", "CF12"), New System.Data.Common.DataColumnMapping("CF13", "CF13"), New System.Data.Common.DataColumnMapping("CF14", "CF14"), New System.Data.Common.DataColumnMapping("CF15", "CF15"), New System.Data.Common.DataColumnMapping("CF16", "CF16")})})
        Me.DAItemList.UpdateCommand = Me.OleDbUpdateCommand3
        '
        'OleDbDeleteCommand3
        '
        Me.OleDbDeleteCommand3.CommandText = "DELETE FROM ItemList WHERE (Name = ?)"
        Me.OleDbDeleteCommand3.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 159, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand3
        '
        Me.OleDbInsertCommand3.CommandText = resources.GetString("OleDbInsertCommand3.CommandText")
        Me.OleDbInsertCommand3.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 159, "Name"), New System.Data.OleDb.OleDbParameter("Type", System.Data.OleDb.OleDbType.VarWChar, 20, "Type"), New System.Data.OleDb.OleDbParameter("CF1", System.Data.OleDb.OleDbType.VarWChar, 30, "CF1"), New System.Data.OleDb.OleDbParameter("CF2", System.Data.OleDb.OleDbType.VarWChar, 30, "CF2"), New System.Data.OleDb.OleDbParameter("CF3", System.Data.OleDb.OleDbType.VarWChar, 30, "CF3"), New System.Data.OleDb.OleDbParameter("CF4", System.Data.OleDb.OleDbType.VarWChar, 30, "CF4"), New System.Data.OleDb.OleDbParameter("CF5", System.Data.OleDb.OleDbType.VarWChar, 30, "CF5"), New System.Data.OleDb.OleDbParameter("CF6", System.Data.OleDb.OleDbType.VarWChar, 30, "CF6"), New System.Data.OleDb.OleDbParameter("CF7", System.Data.OleDb.OleDbType.VarWChar, 30, "CF7"), New System.Data.OleDb.OleDbParameter("CF8", System.Data.OleDb.OleDbType.VarWChar, 30, "CF8"), New System.Data.OleDb.OleDbParameter("CF9", System.Data.OleDb.OleDbType.VarWChar, 30, "CF9"), New System.Data.OleDb.OleDbParameter("CF10", System.Data.OleDb.OleDbType.VarWChar, 0, "CF10"), New System.Data.OleDb.OleDbParameter("CF11", System.Data.OleDb.OleDbType.VarWChar, 0, "CF11"), New System.Data.OleDb.OleDbParameter("CF12", System.Data.OleDb.OleDbType.VarWChar, 0, "CF12"), New System.Data.OleDb.OleDbParameter("CF13", System.Data.OleDb.OleDbType.VarWChar, 0, "CF13"), New System.Data.OleDb.OleDbParameter("CF14", System.Data.OleDb.OleDbType.VarWChar, 0, "CF14"), New System.Data.OleDb.OleDbParameter("CF15", System.Data.OleDb.OleDbType.VarWChar, 0, "CF15"), New System.Data.OleDb.OleDbParameter("CF16", System.Data.OleDb.OleDbType.VarWChar, 0, "CF16"), New System.Data.OleDb.OleDbParameter("HasSerial", System.Data.OleDb.OleDbType.[Boolean], 0, "HasSerial"), New System.Data.OleDb.OleDbParameter("HasLot", System.Data.OleDb.OleDbType.[Boolean], 0, "HasLot"), New System.Data.OleDb.OleDbParameter("UOM", System.Data.OleDb.OleDbType.VarWChar, 50, "UOM")})
        '
        'OleDbSelectCommand3
        '
        Me.OleDbSelectCommand3.CommandText = "SELECT Name, Type, CF1, CF2, CF3, CF4, CF5, CF6, CF7, CF8, CF9, CF10, CF11, CF12," & _
            " CF13, CF14, CF15, CF16, HasSerial, HasLot, UOM FROM ItemList"
        '
        'OleDbUpdateCommand3
        '
        Me.OleDbUpdateCommand3.CommandText = resources.GetString("OleDbUpdateCommand3.CommandText")
        Me.OleDbUpdateCommand3.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Type", System.Data.OleDb.OleDbType.VarWChar, 20, "Type"), New System.Data.OleDb.OleDbParameter("CF1", System.Data.OleDb.OleDbType.VarWChar, 30, "CF1"), New System.Data.OleDb.OleDbParameter("CF2", System.Data.OleDb.OleDbType.VarWChar, 30, "CF2"), New System.Data.OleDb.OleDbParameter("CF3", System.Data.OleDb.OleDbType.VarWChar, 30, "CF3"), New System.Data.OleDb.OleDbParameter("CF4", System.Data.OleDb.OleDbType.VarWChar, 30, "CF4"), New System.Data.OleDb.OleDbParameter("CF5", System.Data.OleDb.OleDbType.VarWChar, 30, "CF5"), New System.Data.OleDb.OleDbParameter("CF6", System.Data.OleDb.OleDbType.VarWChar, 30, "CF6"), New System.Data.OleDb.OleDbParameter("CF7", System.Data.OleDb.OleDbType.VarWChar, 30, "CF7"), New System.Data.OleDb.OleDbParameter("CF8", System.Data.OleDb.OleDbType.VarWChar, 30, "CF8"), New System.Data.OleDb.OleDbParameter("CF9", System.Data.OleDb.OleDbType.VarWChar, 0, "CF9"), New System.Data.OleDb.OleDbParameter("CF10", System.Data.OleDb.OleDbType.VarWChar, 0, "CF10"), New System.Data.OleDb.OleDbParameter("CF11", System.Data.OleDb.OleDbType.VarWChar, 0, "CF11"), New System.Data.OleDb.OleDbParameter("CF12", System.Data.OleDb.OleDbType.VarWChar, 0, "CF12"), New System.Data.OleDb.OleDbParameter("CF13", System.Data.OleDb.OleDbType.VarWChar, 0, "CF13"), New System.Data.OleDb.OleDbParameter("CF14", System.Data.OleDb.OleDbType.VarWChar, 0, "CF14"), New System.Data.OleDb.OleDbParameter("CF15", System.Data.OleDb.OleDbType.VarWChar, 0, "CF15"), New System.Data.OleDb.OleDbParameter("CF16", System.Data.OleDb.OleDbType.VarWChar, 0, "CF16"), New System.Data.OleDb.OleDbParameter("HasSerial", System.Data.OleDb.OleDbType.[Boolean], 0, "HasSerial"), New System.Data.OleDb.OleDbParameter("HasLot", System.Data.OleDb.OleDbType.[Boolean], 0, "HasLot"), New System.Data.OleDb.OleDbParameter("UOM", System.Data.OleDb.OleDbType.VarWChar, 50, "UOM"), New System.Data.OleDb.OleDbParameter("Original_Name", System.Data.OleDb.OleDbType.VarWChar, 159, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'ComDelete
        '
        Me.ComDelete.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("@Date", System.Data.OleDb.OleDbType.[Date])})
        '
        'DVScanChanges
        '
        Me.DVScanChanges.AllowDelete = False
        Me.DVScanChanges.AllowEdit = False
        Me.DVScanChanges.AllowNew = False
        Me.DVScanChanges.RowStateFilter = System.Data.DataViewRowState.ModifiedCurrent
        '
        'DVScanErrors
        '
        Me.DVScanErrors.AllowDelete = False
        Me.DVScanErrors.AllowEdit = False
        Me.DVScanErrors.AllowNew = False
        Me.DVScanErrors.RowStateFilter = CType((System.Data.DataViewRowState.Added Or System.Data.DataViewRowState.ModifiedCurrent), System.Data.DataViewRowState)
        '
        'DetailScanTimer
        '
        Me.DetailScanTimer.Interval = 10
        '
        'DAUpdates
        '
        Me.DAUpdates.DeleteCommand = Me.OleDbDeleteCommand4
        Me.DAUpdates.InsertCommand = Me.OleDbInsertCommand4
        Me.DAUpdates.SelectCommand = Me.OleDbSelectCommand4
        Me.DAUpdates.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Update", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Entity", "Entity"), New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Item", "_Item"), New System.Data.Common.DataColumnMapping("Qty", "Qty"), New System.Data.Common.DataColumnMapping("RefN", "RefN"), New System.Data.Common.DataColumnMapping("tStamp", "tStamp"), New System.Data.Common.DataColumnMapping("TxnID", "TxnID"), New System.Data.Common.DataColumnMapping("Who", "Who"), New System.Data.Common.DataColumnMapping("Unit", "Unit"), New System.Data.Common.DataColumnMapping("Conversion", "Conversion"), New System.Data.Common.DataColumnMapping("Site", "Site"), New System.Data.Common.DataColumnMapping("Name", "SiteName"), New System.Data.Common.DataColumnMapping("OrgSite", "OrgSite"), New System.Data.Common.DataColumnMapping("ItemType", "ItemType")})})
        Me.DAUpdates.UpdateCommand = Me.OleDbUpdateCommand4
        '
        'OleDbDeleteCommand4
        '
        Me.OleDbDeleteCommand4.CommandText = "DELETE FROM [Update] WHERE (ID = ?)"
        Me.OleDbDeleteCommand4.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.Integer, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand4
        '
        Me.OleDbInsertCommand4.CommandText = "INSERT INTO [Update]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                      (Entity, Item, Qty, RefN, tStamp, TxnID, Who, Unit, Conversion" & _
            ", Site, OrgSite, ItemType)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VALUES     (?, ?, ?, ?, ?, ?, ?,?,?,?,?,?)"
        Me.OleDbInsertCommand4.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Entity", System.Data.OleDb.OleDbType.VarWChar, 209, "Entity"), New System.Data.OleDb.OleDbParameter("Item", System.Data.OleDb.OleDbType.VarWChar, 159, "Item"), New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, "Qty"), New System.Data.OleDb.OleDbParameter("RefN", System.Data.OleDb.OleDbType.VarWChar, 15, "RefN"), New System.Data.OleDb.OleDbParameter("tStamp", System.Data.OleDb.OleDbType.[Date], 0, "tStamp"), New System.Data.OleDb.OleDbParameter("TxnID", System.Data.OleDb.OleDbType.VarWChar, 50, "TxnID"), New System.Data.OleDb.OleDbParameter("Who", System.Data.OleDb.OleDbType.VarWChar, 50, "Who"), New System.Data.OleDb.OleDbParameter("Unit", System.Data.OleDb.OleDbType.VarWChar, 31, "Unit"), New System.Data.OleDb.OleDbParameter("Conversion", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "Conversion", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("Site", System.Data.OleDb.OleDbType.VarWChar, 50, "Site"), New System.Data.OleDb.OleDbParameter("OrgSite", System.Data.OleDb.OleDbType.VarWChar, 50, "OrgSite"), New System.Data.OleDb.OleDbParameter("ItemType", System.Data.OleDb.OleDbType.VarWChar, 50, "ItemType")})
        '
        'OleDbSelectCommand4
        '
        Me.OleDbSelectCommand4.CommandText = resources.GetString("OleDbSelectCommand4.CommandText")
        '
        'OleDbUpdateCommand4
        '
        Me.OleDbUpdateCommand4.CommandText = "UPDATE [Update] SET Item = ?, Qty = ?, RefN = ?, tStamp = ?, TxnID = ?, Who = ?," & _
            " Entity = ?, Unit =?, Conversion =?, Site = ?, OrgSite=?, ItemType=?  WHERE (ID = " & _
            "?)"
        Me.OleDbUpdateCommand4.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Item", System.Data.OleDb.OleDbType.VarWChar, 159, "Item"), New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, "Qty"), New System.Data.OleDb.OleDbParameter("RefN", System.Data.OleDb.OleDbType.VarWChar, 15, "RefN"), New System.Data.OleDb.OleDbParameter("tStamp", System.Data.OleDb.OleDbType.[Date], 0, "tStamp"), New System.Data.OleDb.OleDbParameter("TxnID", System.Data.OleDb.OleDbType.VarWChar, 50, "TxnID"), New System.Data.OleDb.OleDbParameter("Who", System.Data.OleDb.OleDbType.VarWChar, 50, "Who"), New System.Data.OleDb.OleDbParameter("Entity", System.Data.OleDb.OleDbType.VarWChar, 209, "Entity"), New System.Data.OleDb.OleDbParameter("Unit", System.Data.OleDb.OleDbType.VarWChar, 31, "Unit"), New System.Data.OleDb.OleDbParameter("Conversion", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "Conversion", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("Site", System.Data.OleDb.OleDbType.VarWChar, 50, "Site"), New System.Data.OleDb.OleDbParameter("OrgSite", System.Data.OleDb.OleDbType.VarWChar, 50, "OrgSite"), New System.Data.OleDb.OleDbParameter("ItemType", System.Data.OleDb.OleDbType.VarWChar, 50, "ItemType"), New System.Data.OleDb.OleDbParameter("Original_ID", System.Data.OleDb.OleDbType.Integer, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DALIDetail
        '
        Me.DALIDetail.DeleteCommand = Me.OleDbDeleteCommand5
        Me.DALIDetail.InsertCommand = Me.OleDbInsertCommand5
        Me.DALIDetail.SelectCommand = Me.OleDbSelectCommand5
        Me.DALIDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "LineDetailData", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Item", "_Item"), New System.Data.Common.DataColumnMapping("Qty", "Qty"), New System.Data.Common.DataColumnMapping("TStamp", "TStamp"), New System.Data.Common.DataColumnMapping("TxnID", "TxnID"), New System.Data.Common.DataColumnMapping("Value", "Value"), New System.Data.Common.DataColumnMapping("RefN", "RefN"), New System.Data.Common.DataColumnMapping("Entity", "Entity"), New System.Data.Common.DataColumnMapping("Class", "Class"), New System.Data.Common.DataColumnMapping("Site", "Site"), New System.Data.Common.DataColumnMapping("SiteName", "SiteName"), New System.Data.Common.DataColumnMapping("TxnDeleted", "TxnDeleted")})})
        Me.DALIDetail.UpdateCommand = Me.OleDbUpdateCommand5
        '
        'OleDbDeleteCommand5
        '
        Me.OleDbDeleteCommand5.CommandText = "DELETE FROM LineDetailData WHERE (Item = ?) AND (TxnID = ?) AND ([Value] = ?) AND" & _
            " (Site = ?)"
        Me.OleDbDeleteCommand5.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Item", System.Data.OleDb.OleDbType.VarWChar, 159, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Item", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("TxnID", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TxnID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Value", System.Data.OleDb.OleDbType.VarWChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Site", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Site", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand5
        '
        Me.OleDbInsertCommand5.CommandText = "INSERT INTO LineDetailData(Item, Qty, TStamp, TxnID, [Value], RefN, Entity, Class," & _
            " TxnDeleted, Site, SiteName) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?)"
        Me.OleDbInsertCommand5.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Item", System.Data.OleDb.OleDbType.VarWChar, 159, "Item"), New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, "Qty"), New System.Data.OleDb.OleDbParameter("TStamp", System.Data.OleDb.OleDbType.[Date], 0, "TStamp"), New System.Data.OleDb.OleDbParameter("TxnID", System.Data.OleDb.OleDbType.VarWChar, 50, "TxnID"), New System.Data.OleDb.OleDbParameter("Value", System.Data.OleDb.OleDbType.VarWChar, 40, "Value"), New System.Data.OleDb.OleDbParameter("RefN", System.Data.OleDb.OleDbType.VarWChar, 25, "RefN"), New System.Data.OleDb.OleDbParameter("Entity", System.Data.OleDb.OleDbType.VarWChar, 209, "Entity"), New System.Data.OleDb.OleDbParameter("Class", System.Data.OleDb.OleDbType.VarWChar, 159, "Class"), New System.Data.OleDb.OleDbParameter("TxnDeleted", System.Data.OleDb.OleDbType.[Boolean], 0, "TxnDeleted"), New System.Data.OleDb.OleDbParameter("Site", System.Data.OleDb.OleDbType.VarWChar, 50, "Site"), New System.Data.OleDb.OleDbParameter("SiteName", System.Data.OleDb.OleDbType.VarWChar, 31, "SiteName")})
        '
        'OleDbSelectCommand5
        '
        Me.OleDbSelectCommand5.CommandText = resources.GetString("OleDbSelectCommand5.CommandText")
        '
        'OleDbUpdateCommand5
        '
        Me.OleDbUpdateCommand5.CommandText = "UPDATE LineDetailData SET Qty = ?, TStamp = ?, RefN = ?, Entity = ?, Class = ?, T" & _
            "xnDeleted = ?, SiteName = ? WHERE (Item = ?) AND (TxnID = ?) AND ([Value] = ?) AN" & _
            "D (Site = ?)"
        Me.OleDbUpdateCommand5.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, "Qty"), New System.Data.OleDb.OleDbParameter("TStamp", System.Data.OleDb.OleDbType.[Date], 0, "TStamp"), New System.Data.OleDb.OleDbParameter("RefN", System.Data.OleDb.OleDbType.VarWChar, 25, "RefN"), New System.Data.OleDb.OleDbParameter("Entity", System.Data.OleDb.OleDbType.VarWChar, 209, "Entity"), New System.Data.OleDb.OleDbParameter("Class", System.Data.OleDb.OleDbType.VarWChar, 159, "Class"), New System.Data.OleDb.OleDbParameter("TxnDeleted", System.Data.OleDb.OleDbType.[Boolean], 0, "TxnDeleted"), New System.Data.OleDb.OleDbParameter("SiteName", System.Data.OleDb.OleDbType.VarWChar, 31, "SiteName"), New System.Data.OleDb.OleDbParameter("Original_Item", System.Data.OleDb.OleDbType.VarWChar, 159, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Item", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_TxnID", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TxnID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Value", System.Data.OleDb.OleDbType.VarWChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Site", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Site", System.Data.DataRowVersion.Original, Nothing)})
        '
        'comGetIDValue
        '
        Me.comGetIDValue.CommandText = "SELECT @@IDENTITY"
        '
        'Tabs
        '
        Me.Tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tabs.Controls.Add(Me.TabPageList)
        Me.Tabs.Controls.Add(Me.TabPageDetail)
        Me.Tabs.Controls.Add(Me.TabPageLineItems)
        Me.Tabs.Controls.Add(Me.TabPageReport)
        Me.Tabs.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.HelpProvider.SetHelpNavigator(Me.Tabs, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Tabs, "")
        Me.Tabs.HotTrack = True
        Me.Tabs.Location = New System.Drawing.Point(3, 181)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.Tabs, True)
        Me.Tabs.Size = New System.Drawing.Size(629, 240)
        Me.Tabs.TabIndex = 0
        '
        'TabPageList
        '
        Me.TabPageList.Controls.Add(Me.DPShip)
        Me.TabPageList.Controls.Add(Me.ChShowShipDate)
        Me.TabPageList.Controls.Add(Me.CmbSite)
        Me.TabPageList.Controls.Add(Me.LblSite)
        Me.TabPageList.Controls.Add(Me.LblToDate)
        Me.TabPageList.Controls.Add(Me.LblFromDate)
        Me.TabPageList.Controls.Add(Me.LblToDateLab)
        Me.TabPageList.Controls.Add(Me.LblFromDateLab)
        Me.TabPageList.Controls.Add(Me.BtGetTxns)
        Me.TabPageList.Controls.Add(Me.ChShowOpen)
        Me.TabPageList.Controls.Add(Me.ChShowClosed)
        Me.TabPageList.Controls.Add(Me.ChShowFilled)
        Me.TabPageList.Controls.Add(Me.ChCheckedOut)
        Me.TabPageList.Controls.Add(Me.ChShowOver)
        Me.TabPageList.Controls.Add(Me.ChShowShort)
        Me.TabPageList.Controls.Add(Me.GridList)
        Me.TabPageList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpNavigator(Me.TabPageList, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.TabPageList, "Get and Select Transactions")
        Me.TabPageList.Location = New System.Drawing.Point(4, 25)
        Me.TabPageList.Name = "TabPageList"
        Me.HelpProvider.SetShowHelp(Me.TabPageList, True)
        Me.TabPageList.Size = New System.Drawing.Size(621, 211)
        Me.TabPageList.TabIndex = 0
        Me.TabPageList.Text = " List  "
        Me.ToolTip.SetToolTip(Me.TabPageList, "Get and Select Transactions")
        Me.TabPageList.UseVisualStyleBackColor = True
        '
        'DPShip
        '
        Me.DPShip.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DPShip.Location = New System.Drawing.Point(168, 40)
        Me.DPShip.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.DPShip.Name = "DPShip"
        Me.DPShip.Size = New System.Drawing.Size(103, 20)
        Me.DPShip.TabIndex = 17
        Me.DPShip.Visible = False
        '
        'ChShowShipDate
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChShowShipDate, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChShowShipDate, "Check to Show Short Documents")
        Me.ChShowShipDate.Location = New System.Drawing.Point(1, 41)
        Me.ChShowShipDate.Name = "ChShowShipDate"
        Me.HelpProvider.SetShowHelp(Me.ChShowShipDate, False)
        Me.ChShowShipDate.Size = New System.Drawing.Size(161, 20)
        Me.ChShowShipDate.TabIndex = 16
        Me.ChShowShipDate.Text = "Show With #DATE#:"
        Me.ToolTip.SetToolTip(Me.ChShowShipDate, "Check to Show Only  Documents On Date Selected")
        Me.ChShowShipDate.Visible = False
        '
        'CmbSite
        '
        Me.CmbSite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSite.FormattingEnabled = True
        Me.CmbSite.Location = New System.Drawing.Point(309, 17)
        Me.CmbSite.Name = "CmbSite"
        Me.CmbSite.Size = New System.Drawing.Size(55, 21)
        Me.CmbSite.TabIndex = 15
        '
        'LblSite
        '
        Me.HelpProvider.SetHelpNavigator(Me.LblSite, System.Windows.Forms.HelpNavigator.Topic)
        Me.LblSite.Location = New System.Drawing.Point(306, 0)
        Me.LblSite.Name = "LblSite"
        Me.HelpProvider.SetShowHelp(Me.LblSite, True)
        Me.LblSite.Size = New System.Drawing.Size(28, 16)
        Me.LblSite.TabIndex = 14
        Me.LblSite.Text = "Site:"
        Me.LblSite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblToDate
        '
        Me.LblToDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpNavigator(Me.LblToDate, System.Windows.Forms.HelpNavigator.Topic)
        Me.LblToDate.Location = New System.Drawing.Point(400, 19)
        Me.LblToDate.Name = "LblToDate"
        Me.HelpProvider.SetShowHelp(Me.LblToDate, True)
        Me.LblToDate.Size = New System.Drawing.Size(78, 19)
        Me.LblToDate.TabIndex = 5
        Me.LblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblFromDate
        '
        Me.LblFromDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpNavigator(Me.LblFromDate, System.Windows.Forms.HelpNavigator.Topic)
        Me.LblFromDate.Location = New System.Drawing.Point(400, 1)
        Me.LblFromDate.Name = "LblFromDate"
        Me.HelpProvider.SetShowHelp(Me.LblFromDate, True)
        Me.LblFromDate.Size = New System.Drawing.Size(78, 16)
        Me.LblFromDate.TabIndex = 4
        Me.LblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblToDateLab
        '
        Me.LblToDateLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpNavigator(Me.LblToDateLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.LblToDateLab.Location = New System.Drawing.Point(370, 19)
        Me.LblToDateLab.Name = "LblToDateLab"
        Me.HelpProvider.SetShowHelp(Me.LblToDateLab, True)
        Me.LblToDateLab.Size = New System.Drawing.Size(40, 16)
        Me.LblToDateLab.TabIndex = 3
        Me.LblToDateLab.Text = "To:"
        Me.LblToDateLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblToDateLab.Visible = False
        '
        'LblFromDateLab
        '
        Me.LblFromDateLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpNavigator(Me.LblFromDateLab, System.Windows.Forms.HelpNavigator.Topic)
        Me.LblFromDateLab.Location = New System.Drawing.Point(370, 1)
        Me.LblFromDateLab.Name = "LblFromDateLab"
        Me.HelpProvider.SetShowHelp(Me.LblFromDateLab, True)
        Me.LblFromDateLab.Size = New System.Drawing.Size(40, 16)
        Me.LblFromDateLab.TabIndex = 2
        Me.LblFromDateLab.Text = "From:"
        Me.LblFromDateLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblFromDateLab.Visible = False
        '
        'BtGetTxns
        '
        Me.BtGetTxns.AllowDrop = True
        Me.BtGetTxns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpNavigator(Me.BtGetTxns, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtGetTxns, "Press to Get Documents from the Accounting System")
        Me.BtGetTxns.Location = New System.Drawing.Point(482, 3)
        Me.BtGetTxns.Name = "BtGetTxns"
        Me.HelpProvider.SetShowHelp(Me.BtGetTxns, True)
        Me.BtGetTxns.Size = New System.Drawing.Size(136, 24)
        Me.BtGetTxns.TabIndex = 1
        Me.BtGetTxns.Text = "&Get Txns"
        Me.ToolTip.SetToolTip(Me.BtGetTxns, "Press to Get Documents from the Accounting System")
        '
        'ChShowOpen
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChShowOpen, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChShowOpen, "Check to Show Open Documents")
        Me.ChShowOpen.Location = New System.Drawing.Point(222, 1)
        Me.ChShowOpen.Name = "ChShowOpen"
        Me.HelpProvider.SetShowHelp(Me.ChShowOpen, True)
        Me.ChShowOpen.Size = New System.Drawing.Size(96, 20)
        Me.ChShowOpen.TabIndex = 6
        Me.ChShowOpen.Text = "Show Open"
        Me.ToolTip.SetToolTip(Me.ChShowOpen, "Check to Show Open Documents")
        '
        'ChShowClosed
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChShowClosed, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChShowClosed, "Check to Show Closed Documents")
        Me.ChShowClosed.Location = New System.Drawing.Point(222, 19)
        Me.ChShowClosed.Name = "ChShowClosed"
        Me.HelpProvider.SetShowHelp(Me.ChShowClosed, True)
        Me.ChShowClosed.Size = New System.Drawing.Size(96, 16)
        Me.ChShowClosed.TabIndex = 7
        Me.ChShowClosed.Text = "Show Closed"
        Me.ToolTip.SetToolTip(Me.ChShowClosed, "Check to Show Closed Documents")
        '
        'ChShowFilled
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChShowFilled, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChShowFilled, "Check to Show ## Documents")
        Me.ChShowFilled.Location = New System.Drawing.Point(84, 1)
        Me.ChShowFilled.Name = "ChShowFilled"
        Me.HelpProvider.SetShowHelp(Me.ChShowFilled, True)
        Me.ChShowFilled.Size = New System.Drawing.Size(136, 20)
        Me.ChShowFilled.TabIndex = 10
        Me.ChShowFilled.Text = "Show Filled"
        Me.ToolTip.SetToolTip(Me.ChShowFilled, "Check to Show ## Documents")
        '
        'ChCheckedOut
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChCheckedOut, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChCheckedOut, "Check to Show Checked Out Documents")
        Me.ChCheckedOut.Location = New System.Drawing.Point(84, 19)
        Me.ChCheckedOut.Name = "ChCheckedOut"
        Me.HelpProvider.SetShowHelp(Me.ChCheckedOut, True)
        Me.ChCheckedOut.Size = New System.Drawing.Size(120, 16)
        Me.ChCheckedOut.TabIndex = 11
        Me.ChCheckedOut.Text = "Show Checked Out"
        Me.ToolTip.SetToolTip(Me.ChCheckedOut, "Check to Show Checked Out Documents")
        '
        'ChShowOver
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChShowOver, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChShowOver, "Check to Show Over Documents")
        Me.ChShowOver.Location = New System.Drawing.Point(1, 1)
        Me.ChShowOver.Name = "ChShowOver"
        Me.HelpProvider.SetShowHelp(Me.ChShowOver, True)
        Me.ChShowOver.Size = New System.Drawing.Size(88, 16)
        Me.ChShowOver.TabIndex = 8
        Me.ChShowOver.Text = "Show Over"
        Me.ToolTip.SetToolTip(Me.ChShowOver, "Check to Show Over Documents")
        '
        'ChShowShort
        '
        Me.HelpProvider.SetHelpNavigator(Me.ChShowShort, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChShowShort, "Check to Show Short Documents")
        Me.ChShowShort.Location = New System.Drawing.Point(1, 19)
        Me.ChShowShort.Name = "ChShowShort"
        Me.HelpProvider.SetShowHelp(Me.ChShowShort, True)
        Me.ChShowShort.Size = New System.Drawing.Size(88, 16)
        Me.ChShowShort.TabIndex = 9
        Me.ChShowShort.Text = "Show Short"
        Me.ToolTip.SetToolTip(Me.ChShowShort, "Check to Show Short Documents")
        '
        'GridList
        '
        Me.GridList.AllowUserToAddRows = False
        Me.GridList.AllowUserToDeleteRows = False
        Me.GridList.AllowUserToResizeRows = False
        Me.GridList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridList.AutoGenerateColumns = False
        Me.GridList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCListPON, Me.DGCListName, Me.DGCListRefN, Me.DGCListClass, Me.DGCListModify, Me.DGCListDDate, Me.DGCListA1L1, Me.DGCListA1L2, Me.DGCListA1L3, Me.DGCListA1L4, Me.DGCListA1City, Me.DGCListA1State, Me.DGCListA1Zip, Me.DGCListA2L1, Me.DGCListA2L2, Me.DGCListA2L3, Me.DGCListA2L4, Me.DGCListA2City, Me.DGCListA2State, Me.DGCListA2Zip, Me.DGCListDueDate, Me.DGCListMemo, Me.DGCListMsg, Me.DGCListItemCount, Me.DGCListTotalAmount, Me.DGCListStatus, Me.DGCListOther})
        Me.GridList.DataSource = Me.DVList
        Me.GridList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.HelpProvider.SetHelpNavigator(Me.GridList, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridList, "Click to Select the Current Document")
        Me.GridList.Location = New System.Drawing.Point(3, 62)
        Me.GridList.MultiSelect = False
        Me.GridList.Name = "GridList"
        Me.GridList.ReadOnly = True
        Me.GridList.RowHeadersVisible = False
        Me.GridList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridList.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridList, True)
        Me.GridList.Size = New System.Drawing.Size(615, 146)
        Me.GridList.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.GridList, "Click to Select the Current Document")
        '
        'DGCListPON
        '
        Me.DGCListPON.DataPropertyName = "PON"
        Me.DGCListPON.HeaderText = "P.O. Number"
        Me.DGCListPON.MaxInputLength = 25
        Me.DGCListPON.Name = "DGCListPON"
        Me.DGCListPON.ReadOnly = True
        Me.DGCListPON.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCListPON.Visible = False
        Me.DGCListPON.Width = 93
        '
        'DGCListName
        '
        Me.DGCListName.DataPropertyName = "Name"
        Me.DGCListName.HeaderText = "Name"
        Me.DGCListName.Name = "DGCListName"
        Me.DGCListName.ReadOnly = True
        '
        'DGCListRefN
        '
        Me.DGCListRefN.DataPropertyName = "RefN"
        Me.DGCListRefN.HeaderText = "RefN"
        Me.DGCListRefN.Name = "DGCListRefN"
        Me.DGCListRefN.ReadOnly = True
        '
        'DGCListClass
        '
        Me.DGCListClass.DataPropertyName = "Class"
        Me.DGCListClass.HeaderText = "Class"
        Me.DGCListClass.Name = "DGCListClass"
        Me.DGCListClass.ReadOnly = True
        '
        'DGCListModify
        '
        Me.DGCListModify.DataPropertyName = "ModDate"
        DataGridViewCellStyle1.Format = "g"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DGCListModify.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGCListModify.HeaderText = "Last Modified"
        Me.DGCListModify.Name = "DGCListModify"
        Me.DGCListModify.ReadOnly = True
        '
        'DGCListDDate
        '
        Me.DGCListDDate.DataPropertyName = "DDate"
        DataGridViewCellStyle9.Format = "d"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.DGCListDDate.DefaultCellStyle = DataGridViewCellStyle9
        Me.DGCListDDate.HeaderText = "DDate"
        Me.DGCListDDate.Name = "DGCListDDate"
        Me.DGCListDDate.ReadOnly = True
        '
        'DGCListA1L1
        '
        Me.DGCListA1L1.DataPropertyName = "Addr1Line1"
        Me.DGCListA1L1.HeaderText = "Addr1Line1"
        Me.DGCListA1L1.Name = "DGCListA1L1"
        Me.DGCListA1L1.ReadOnly = True
        Me.DGCListA1L1.Visible = False
        '
        'DGCListA1L2
        '
        Me.DGCListA1L2.DataPropertyName = "Addr1Line2"
        Me.DGCListA1L2.HeaderText = "Addr1Line2"
        Me.DGCListA1L2.Name = "DGCListA1L2"
        Me.DGCListA1L2.ReadOnly = True
        Me.DGCListA1L2.Visible = False
        '
        'DGCListA1L3
        '
        Me.DGCListA1L3.DataPropertyName = "Addr1Line3"
        Me.DGCListA1L3.HeaderText = "Addr1Line3"
        Me.DGCListA1L3.Name = "DGCListA1L3"
        Me.DGCListA1L3.ReadOnly = True
        Me.DGCListA1L3.Visible = False
        '
        'DGCListA1L4
        '
        Me.DGCListA1L4.DataPropertyName = "Addr1Line4"
        Me.DGCListA1L4.HeaderText = "Addr1Line4"
        Me.DGCListA1L4.Name = "DGCListA1L4"
        Me.DGCListA1L4.ReadOnly = True
        Me.DGCListA1L4.Visible = False
        '
        'DGCListA1City
        '
        Me.DGCListA1City.DataPropertyName = "Addr1City"
        Me.DGCListA1City.HeaderText = "Addr1City"
        Me.DGCListA1City.Name = "DGCListA1City"
        Me.DGCListA1City.ReadOnly = True
        Me.DGCListA1City.Visible = False
        '
        'DGCListA1State
        '
        Me.DGCListA1State.DataPropertyName = "Addr1State"
        Me.DGCListA1State.HeaderText = "Addr1State"
        Me.DGCListA1State.Name = "DGCListA1State"
        Me.DGCListA1State.ReadOnly = True
        Me.DGCListA1State.Visible = False
        '
        'DGCListA1Zip
        '
        Me.DGCListA1Zip.DataPropertyName = "Addr1Zip"
        Me.DGCListA1Zip.HeaderText = "Addr1Zip"
        Me.DGCListA1Zip.Name = "DGCListA1Zip"
        Me.DGCListA1Zip.ReadOnly = True
        Me.DGCListA1Zip.Visible = False
        '
        'DGCListA2L1
        '
        Me.DGCListA2L1.DataPropertyName = "Addr2Line1"
        Me.DGCListA2L1.HeaderText = "Addr2Line1"
        Me.DGCListA2L1.Name = "DGCListA2L1"
        Me.DGCListA2L1.ReadOnly = True
        Me.DGCListA2L1.Visible = False
        '
        'DGCListA2L2
        '
        Me.DGCListA2L2.DataPropertyName = "Addr2Line2"
        Me.DGCListA2L2.HeaderText = "Addr2Line2"
        Me.DGCListA2L2.Name = "DGCListA2L2"
        Me.DGCListA2L2.ReadOnly = True
        Me.DGCListA2L2.Visible = False
        '
        'DGCListA2L3
        '
        Me.DGCListA2L3.DataPropertyName = "Addr2Line3"
        Me.DGCListA2L3.HeaderText = "Addr2Line3"
        Me.DGCListA2L3.Name = "DGCListA2L3"
        Me.DGCListA2L3.ReadOnly = True
        Me.DGCListA2L3.Visible = False
        '
        'DGCListA2L4
        '
        Me.DGCListA2L4.DataPropertyName = "Addr2Line4"
        Me.DGCListA2L4.HeaderText = "Addr2Line4"
        Me.DGCListA2L4.Name = "DGCListA2L4"
        Me.DGCListA2L4.ReadOnly = True
        Me.DGCListA2L4.Visible = False
        '
        'DGCListA2City
        '
        Me.DGCListA2City.DataPropertyName = "Addr2City"
        Me.DGCListA2City.HeaderText = "Addr2City"
        Me.DGCListA2City.Name = "DGCListA2City"
        Me.DGCListA2City.ReadOnly = True
        Me.DGCListA2City.Visible = False
        '
        'DGCListA2State
        '
        Me.DGCListA2State.DataPropertyName = "Addr2State"
        Me.DGCListA2State.HeaderText = "Addr2State"
        Me.DGCListA2State.Name = "DGCListA2State"
        Me.DGCListA2State.ReadOnly = True
        Me.DGCListA2State.Visible = False
        '
        'DGCListA2Zip
        '
        Me.DGCListA2Zip.DataPropertyName = "Addr2Zip"
        Me.DGCListA2Zip.HeaderText = "Addr2Zip"
        Me.DGCListA2Zip.Name = "DGCListA2Zip"
        Me.DGCListA2Zip.ReadOnly = True
        Me.DGCListA2Zip.Visible = False
        '
        'DGCListDueDate
        '
        Me.DGCListDueDate.DataPropertyName = "DueDate"
        DataGridViewCellStyle10.Format = "d"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.DGCListDueDate.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGCListDueDate.HeaderText = "Due Date"
        Me.DGCListDueDate.Name = "DGCListDueDate"
        Me.DGCListDueDate.ReadOnly = True
        '
        'DGCListMemo
        '
        Me.DGCListMemo.DataPropertyName = "Memo"
        Me.DGCListMemo.HeaderText = "Memo"
        Me.DGCListMemo.Name = "DGCListMemo"
        Me.DGCListMemo.ReadOnly = True
        '
        'DGCListMsg
        '
        Me.DGCListMsg.DataPropertyName = "Msg"
        Me.DGCListMsg.HeaderText = "Msg"
        Me.DGCListMsg.Name = "DGCListMsg"
        Me.DGCListMsg.ReadOnly = True
        '
        'DGCListItemCount
        '
        Me.DGCListItemCount.DataPropertyName = "ItemCount"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "0.####"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.DGCListItemCount.DefaultCellStyle = DataGridViewCellStyle11
        Me.DGCListItemCount.HeaderText = "Total Items"
        Me.DGCListItemCount.Name = "DGCListItemCount"
        Me.DGCListItemCount.ReadOnly = True
        '
        'DGCListTotalAmount
        '
        Me.DGCListTotalAmount.DataPropertyName = "TotalAmount"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "C2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.DGCListTotalAmount.DefaultCellStyle = DataGridViewCellStyle12
        Me.DGCListTotalAmount.HeaderText = "Total Amount"
        Me.DGCListTotalAmount.Name = "DGCListTotalAmount"
        Me.DGCListTotalAmount.ReadOnly = True
        '
        'DGCListStatus
        '
        Me.DGCListStatus.DataPropertyName = "Status"
        Me.DGCListStatus.HeaderText = "Status"
        Me.DGCListStatus.Name = "DGCListStatus"
        Me.DGCListStatus.ReadOnly = True
        Me.DGCListStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGCListStatus.ShowNonScan = True
        '
        'DGCListOther
        '
        Me.DGCListOther.DataPropertyName = "Other"
        Me.DGCListOther.HeaderText = "Other"
        Me.DGCListOther.Name = "DGCListOther"
        Me.DGCListOther.ReadOnly = True
        '
        'DVList
        '
        Me.DVList.AllowDelete = False
        Me.DVList.AllowNew = False
        Me.DVList.RowStateFilter = System.Data.DataViewRowState.Unchanged
        Me.DVList.Table = Me.DsQbData.Transaction
        '
        'DsQbData
        '
        Me.DsQbData.DataSetName = "QBData"
        Me.DsQbData.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DsQbData.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TabPageDetail
        '
        Me.TabPageDetail.Controls.Add(Me.TableLayoutPanel2)
        Me.HelpProvider.SetHelpNavigator(Me.TabPageDetail, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.TabPageDetail, "Scan Items")
        Me.TabPageDetail.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDetail.Name = "TabPageDetail"
        Me.HelpProvider.SetShowHelp(Me.TabPageDetail, True)
        Me.TabPageDetail.Size = New System.Drawing.Size(621, 211)
        Me.TabPageDetail.TabIndex = 1
        Me.TabPageDetail.Text = " Detail  "
        Me.ToolTip.SetToolTip(Me.TabPageDetail, "Scan Items")
        Me.TabPageDetail.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GridErrors, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.GridDetail, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PanScanCode, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PanDetailQty, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BtDone, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BtCancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ChDetailHideCleared, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.PanAddRem, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblDetailSiteLbl, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblDetailSite, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(621, 211)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'GridErrors
        '
        Me.GridErrors.AllowUserToAddRows = False
        Me.GridErrors.AllowUserToDeleteRows = False
        Me.GridErrors.AllowUserToResizeColumns = False
        Me.GridErrors.AllowUserToResizeRows = False
        Me.GridErrors.AutoGenerateColumns = False
        Me.GridErrors.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridErrors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridErrors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCDetailErrorsItem, Me.DGCDetailErrorsStatus, Me.DGCDetailErrorsDesc})
        Me.TableLayoutPanel2.SetColumnSpan(Me.GridErrors, 6)
        Me.GridErrors.DataSource = Me.DVDetailErrors
        Me.GridErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridErrors.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.HelpProvider.SetHelpNavigator(Me.GridErrors, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridErrors, "View Scan Errors")
        Me.GridErrors.Location = New System.Drawing.Point(3, 134)
        Me.GridErrors.MultiSelect = False
        Me.GridErrors.Name = "GridErrors"
        Me.GridErrors.ReadOnly = True
        Me.GridErrors.RowHeadersVisible = False
        Me.GridErrors.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridErrors.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridErrors, True)
        Me.GridErrors.Size = New System.Drawing.Size(615, 74)
        Me.GridErrors.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.GridErrors, "View Scan Errors")
        '
        'DGCDetailErrorsItem
        '
        Me.DGCDetailErrorsItem.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCDetailErrorsItem.DataPropertyName = "ItemName"
        Me.DGCDetailErrorsItem.HeaderText = "Item"
        Me.DGCDetailErrorsItem.Name = "DGCDetailErrorsItem"
        Me.DGCDetailErrorsItem.ReadOnly = True
        Me.DGCDetailErrorsItem.Width = 52
        '
        'DGCDetailErrorsStatus
        '
        Me.DGCDetailErrorsStatus.DataPropertyName = "Status"
        Me.DGCDetailErrorsStatus.HeaderText = "Status"
        Me.DGCDetailErrorsStatus.Name = "DGCDetailErrorsStatus"
        Me.DGCDetailErrorsStatus.ReadOnly = True
        Me.DGCDetailErrorsStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGCDetailErrorsStatus.ShowNonScan = True
        Me.DGCDetailErrorsStatus.Visible = False
        '
        'DGCDetailErrorsDesc
        '
        Me.DGCDetailErrorsDesc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCDetailErrorsDesc.DataPropertyName = "Desc"
        Me.DGCDetailErrorsDesc.HeaderText = "Message"
        Me.DGCDetailErrorsDesc.Name = "DGCDetailErrorsDesc"
        Me.DGCDetailErrorsDesc.ReadOnly = True
        '
        'DVDetailErrors
        '
        Me.DVDetailErrors.AllowDelete = False
        Me.DVDetailErrors.AllowEdit = False
        Me.DVDetailErrors.AllowNew = False
        Me.DVDetailErrors.Table = Me.DsQbData.ScanErrors
        '
        'GridDetail
        '
        Me.GridDetail.AllowUserToAddRows = False
        Me.GridDetail.AllowUserToDeleteRows = False
        Me.GridDetail.AllowUserToResizeRows = False
        Me.GridDetail.AutoGenerateColumns = False
        Me.GridDetail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCDetailName, Me.DGCDetailDesc, Me.DGCDetailType, Me.DGCDetailOther1, Me.DGCDetailOther2, Me.DGCDetailStatus, Me.DGCDetailLoc, Me.DGCDetailBarcode, Me.DGCDetailLineQty, Me.DGCDetailPrevQty, Me.DGCDetailScanQty, Me.DGCDetailRemQty, Me.Unit, Me.DGCDetailButton})
        Me.TableLayoutPanel2.SetColumnSpan(Me.GridDetail, 6)
        Me.GridDetail.DataSource = Me.DVDetail
        Me.GridDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.HelpProvider.SetHelpNavigator(Me.GridDetail, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridDetail, "View Line Items & Select Current Line Item for the Line Item Details Screen")
        Me.GridDetail.Location = New System.Drawing.Point(3, 51)
        Me.GridDetail.MultiSelect = False
        Me.GridDetail.Name = "GridDetail"
        Me.GridDetail.ReadOnly = True
        Me.GridDetail.RowHeadersVisible = False
        Me.GridDetail.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridDetail.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridDetail, True)
        Me.GridDetail.Size = New System.Drawing.Size(615, 61)
        Me.GridDetail.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.GridDetail, "View Line Items & Select Current Line Item for the Line Item Details Screen")
        '
        'DGCDetailName
        '
        Me.DGCDetailName.DataPropertyName = "Name"
        Me.DGCDetailName.HeaderText = "Item Name"
        Me.DGCDetailName.Name = "DGCDetailName"
        Me.DGCDetailName.ReadOnly = True
        '
        'DGCDetailDesc
        '
        Me.DGCDetailDesc.DataPropertyName = "Description"
        Me.DGCDetailDesc.HeaderText = "Description"
        Me.DGCDetailDesc.Name = "DGCDetailDesc"
        Me.DGCDetailDesc.ReadOnly = True
        '
        'DGCDetailType
        '
        Me.DGCDetailType.DataPropertyName = "Type"
        Me.DGCDetailType.HeaderText = "Type"
        Me.DGCDetailType.Name = "DGCDetailType"
        Me.DGCDetailType.ReadOnly = True
        '
        'DGCDetailOther1
        '
        Me.DGCDetailOther1.DataPropertyName = "Other1"
        Me.DGCDetailOther1.HeaderText = "Other 1"
        Me.DGCDetailOther1.Name = "DGCDetailOther1"
        Me.DGCDetailOther1.ReadOnly = True
        '
        'DGCDetailOther2
        '
        Me.DGCDetailOther2.DataPropertyName = "Other2"
        Me.DGCDetailOther2.HeaderText = "Other 2"
        Me.DGCDetailOther2.Name = "DGCDetailOther2"
        Me.DGCDetailOther2.ReadOnly = True
        '
        'DGCDetailStatus
        '
        Me.DGCDetailStatus.ColorColumns = Nothing
        Me.DGCDetailStatus.DataPropertyName = "Status"
        Me.DGCDetailStatus.HeaderText = "Status"
        Me.DGCDetailStatus.Name = "DGCDetailStatus"
        Me.DGCDetailStatus.ReadOnly = True
        Me.DGCDetailStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGCDetailStatus.ShowColors = False
        Me.DGCDetailStatus.ShowNonScan = True
        '
        'DGCDetailLoc
        '
        Me.DGCDetailLoc.DataPropertyName = "Location"
        Me.DGCDetailLoc.HeaderText = "Location"
        Me.DGCDetailLoc.Name = "DGCDetailLoc"
        Me.DGCDetailLoc.ReadOnly = True
        '
        'DGCDetailBarcode
        '
        Me.DGCDetailBarcode.DataPropertyName = "Barcode"
        Me.DGCDetailBarcode.HeaderText = "Barcode"
        Me.DGCDetailBarcode.Name = "DGCDetailBarcode"
        Me.DGCDetailBarcode.ReadOnly = True
        '
        'DGCDetailLineQty
        '
        Me.DGCDetailLineQty.DataPropertyName = "LineQty"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "0.####"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.DGCDetailLineQty.DefaultCellStyle = DataGridViewCellStyle13
        Me.DGCDetailLineQty.HeaderText = "LineQty"
        Me.DGCDetailLineQty.Name = "DGCDetailLineQty"
        Me.DGCDetailLineQty.ReadOnly = True
        '
        'DGCDetailPrevQty
        '
        Me.DGCDetailPrevQty.DataPropertyName = "PrevQty"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "0.####"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.DGCDetailPrevQty.DefaultCellStyle = DataGridViewCellStyle14
        Me.DGCDetailPrevQty.HeaderText = "PrevQty"
        Me.DGCDetailPrevQty.Name = "DGCDetailPrevQty"
        Me.DGCDetailPrevQty.ReadOnly = True
        '
        'DGCDetailScanQty
        '
        Me.DGCDetailScanQty.DataPropertyName = "ScanQty"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "0.####"
        Me.DGCDetailScanQty.DefaultCellStyle = DataGridViewCellStyle15
        Me.DGCDetailScanQty.HeaderText = "ScanQty"
        Me.DGCDetailScanQty.Name = "DGCDetailScanQty"
        Me.DGCDetailScanQty.ReadOnly = True
        Me.DGCDetailScanQty.Visible = False
        '
        'DGCDetailRemQty
        '
        Me.DGCDetailRemQty.DataPropertyName = "RemQty"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "0.####"
        Me.DGCDetailRemQty.DefaultCellStyle = DataGridViewCellStyle16
        Me.DGCDetailRemQty.HeaderText = "RemQty"
        Me.DGCDetailRemQty.Name = "DGCDetailRemQty"
        Me.DGCDetailRemQty.ReadOnly = True
        '
        'Unit
        '
        Me.Unit.DataPropertyName = "Unit"
        Me.Unit.HeaderText = "Unit"
        Me.Unit.Name = "Unit"
        Me.Unit.ReadOnly = True
        '
        'DGCDetailButton
        '
        Me.DGCDetailButton.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.DGCDetailButton.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGCDetailButton.HeaderText = ""
        Me.DGCDetailButton.Name = "DGCDetailButton"
        Me.DGCDetailButton.ReadOnly = True
        Me.DGCDetailButton.Text = "+"
        Me.DGCDetailButton.UseColumnTextForButtonValue = True
        Me.DGCDetailButton.Width = 5
        '
        'DVDetail
        '
        Me.DVDetail.AllowDelete = False
        Me.DVDetail.AllowNew = False
        Me.DVDetail.Table = Me.DsQbData.TxnLineTotal
        '
        'PanScanCode
        '
        Me.PanScanCode.Controls.Add(Me.TxtScanCode)
        Me.PanScanCode.Controls.Add(Me.Label1)
        Me.PanScanCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.PanScanCode, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.PanScanCode, "Enter Scan Code")
        Me.PanScanCode.Location = New System.Drawing.Point(200, 0)
        Me.PanScanCode.Margin = New System.Windows.Forms.Padding(0)
        Me.PanScanCode.Name = "PanScanCode"
        Me.HelpProvider.SetShowHelp(Me.PanScanCode, True)
        Me.PanScanCode.Size = New System.Drawing.Size(257, 32)
        Me.PanScanCode.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.PanScanCode, "Enter Scan Code")
        '
        'TxtScanCode
        '
        Me.TxtScanCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpNavigator(Me.TxtScanCode, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.TxtScanCode, "Enter Scan Code")
        Me.TxtScanCode.Location = New System.Drawing.Point(62, 3)
        Me.TxtScanCode.Name = "TxtScanCode"
        Me.HelpProvider.SetShowHelp(Me.TxtScanCode, True)
        Me.TxtScanCode.Size = New System.Drawing.Size(192, 20)
        Me.TxtScanCode.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.TxtScanCode, "Enter Scan Code")
        '
        'Label1
        '
        Me.HelpProvider.SetHelpNavigator(Me.Label1, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Label1, "Enter Scan Code")
        Me.Label1.Location = New System.Drawing.Point(0, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.HelpProvider.SetShowHelp(Me.Label1, True)
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Scan Code:"
        Me.ToolTip.SetToolTip(Me.Label1, "Enter Scan Code")
        '
        'PanDetailQty
        '
        Me.PanDetailQty.Controls.Add(Me.NUDDetail)
        Me.PanDetailQty.Controls.Add(Me.LblScanQty)
        Me.PanDetailQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.PanDetailQty, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.PanDetailQty, "Enter Scan Qty")
        Me.PanDetailQty.Location = New System.Drawing.Point(71, 0)
        Me.PanDetailQty.Margin = New System.Windows.Forms.Padding(0)
        Me.PanDetailQty.Name = "PanDetailQty"
        Me.HelpProvider.SetShowHelp(Me.PanDetailQty, True)
        Me.PanDetailQty.Size = New System.Drawing.Size(129, 32)
        Me.PanDetailQty.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.PanDetailQty, "Enter Scan Qty")
        '
        'NUDDetail
        '
        Me.NUDDetail.DecimalPlaces = 2
        Me.NUDDetail.Location = New System.Drawing.Point(55, 4)
        Me.NUDDetail.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NUDDetail.Name = "NUDDetail"
        Me.NUDDetail.Size = New System.Drawing.Size(74, 20)
        Me.NUDDetail.TabIndex = 14
        Me.NUDDetail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUDDetail.ThousandsSeparator = True
        Me.NUDDetail.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LblScanQty
        '
        Me.HelpProvider.SetHelpNavigator(Me.LblScanQty, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblScanQty, "Enter Scan Qty")
        Me.LblScanQty.Location = New System.Drawing.Point(0, 6)
        Me.LblScanQty.Name = "LblScanQty"
        Me.HelpProvider.SetShowHelp(Me.LblScanQty, True)
        Me.LblScanQty.Size = New System.Drawing.Size(56, 16)
        Me.LblScanQty.TabIndex = 1
        Me.LblScanQty.Text = "Scan Qty:"
        Me.ToolTip.SetToolTip(Me.LblScanQty, "Enter Scan Qty")
        '
        'BtDone
        '
        Me.BtDone.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtDone.Enabled = False
        Me.HelpProvider.SetHelpNavigator(Me.BtDone, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtDone, "Press Save the Scan Session")
        Me.BtDone.Location = New System.Drawing.Point(543, 3)
        Me.BtDone.Name = "BtDone"
        Me.HelpProvider.SetShowHelp(Me.BtDone, True)
        Me.BtDone.Size = New System.Drawing.Size(75, 24)
        Me.BtDone.TabIndex = 6
        Me.BtDone.Text = "&Done"
        Me.ToolTip.SetToolTip(Me.BtDone, "Press Save the Scan Session")
        '
        'BtCancel
        '
        Me.BtCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtCancel.Enabled = False
        Me.HelpProvider.SetHelpNavigator(Me.BtCancel, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtCancel, "Press Clear the Scan Session")
        Me.BtCancel.Location = New System.Drawing.Point(460, 3)
        Me.BtCancel.Name = "BtCancel"
        Me.HelpProvider.SetShowHelp(Me.BtCancel, True)
        Me.BtCancel.Size = New System.Drawing.Size(77, 24)
        Me.BtCancel.TabIndex = 7
        Me.BtCancel.Text = "&Cancel"
        Me.ToolTip.SetToolTip(Me.BtCancel, "Press Clear the Scan Session")
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.Label2, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Label2, "Check to Only Show Errors That Have Not Been Cleared")
        Me.Label2.Location = New System.Drawing.Point(0, 115)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.HelpProvider.SetShowHelp(Me.Label2, True)
        Me.Label2.Size = New System.Drawing.Size(46, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Errors:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.Label2, "Check to Only Show Errors That Have Not Been Cleared")
        '
        'ChDetailHideCleared
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.ChDetailHideCleared, 5)
        Me.ChDetailHideCleared.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.ChDetailHideCleared, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChDetailHideCleared, "Check to Only Show Errors That Have Not Been Cleared")
        Me.ChDetailHideCleared.Location = New System.Drawing.Point(46, 115)
        Me.ChDetailHideCleared.Margin = New System.Windows.Forms.Padding(0)
        Me.ChDetailHideCleared.Name = "ChDetailHideCleared"
        Me.HelpProvider.SetShowHelp(Me.ChDetailHideCleared, True)
        Me.ChDetailHideCleared.Size = New System.Drawing.Size(575, 16)
        Me.ChDetailHideCleared.TabIndex = 14
        Me.ChDetailHideCleared.Text = "Only Show Errors That Have Not Been Cleared"
        Me.ToolTip.SetToolTip(Me.ChDetailHideCleared, "Check to Only Show Errors That Have Not Been Cleared")
        '
        'PanAddRem
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.PanAddRem, 2)
        Me.PanAddRem.Controls.Add(Me.RBDetailRemove)
        Me.PanAddRem.Controls.Add(Me.RbDetailAdd)
        Me.PanAddRem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanAddRem.Location = New System.Drawing.Point(0, 0)
        Me.PanAddRem.Margin = New System.Windows.Forms.Padding(0)
        Me.PanAddRem.Name = "PanAddRem"
        Me.PanAddRem.Size = New System.Drawing.Size(71, 32)
        Me.PanAddRem.TabIndex = 17
        '
        'RBDetailRemove
        '
        Me.RBDetailRemove.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HelpProvider.SetHelpNavigator(Me.RBDetailRemove, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.RBDetailRemove, "Select to Remove when Scanning")
        Me.RBDetailRemove.Location = New System.Drawing.Point(0, 15)
        Me.RBDetailRemove.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RBDetailRemove.Name = "RBDetailRemove"
        Me.HelpProvider.SetShowHelp(Me.RBDetailRemove, True)
        Me.RBDetailRemove.Size = New System.Drawing.Size(71, 17)
        Me.RBDetailRemove.TabIndex = 5
        Me.RBDetailRemove.Text = "&Remove"
        Me.ToolTip.SetToolTip(Me.RBDetailRemove, "Select to Remove when Scanning")
        '
        'RbDetailAdd
        '
        Me.RbDetailAdd.Checked = True
        Me.RbDetailAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpProvider.SetHelpNavigator(Me.RbDetailAdd, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.RbDetailAdd, "Select to Add when Scanning")
        Me.RbDetailAdd.Location = New System.Drawing.Point(0, 0)
        Me.RbDetailAdd.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RbDetailAdd.Name = "RbDetailAdd"
        Me.HelpProvider.SetShowHelp(Me.RbDetailAdd, True)
        Me.RbDetailAdd.Size = New System.Drawing.Size(71, 17)
        Me.RbDetailAdd.TabIndex = 4
        Me.RbDetailAdd.TabStop = True
        Me.RbDetailAdd.Text = "&Add"
        Me.ToolTip.SetToolTip(Me.RbDetailAdd, "Select to Add when Scanning")
        '
        'LblDetailSiteLbl
        '
        Me.LblDetailSiteLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDetailSiteLbl.Location = New System.Drawing.Point(3, 32)
        Me.LblDetailSiteLbl.Name = "LblDetailSiteLbl"
        Me.LblDetailSiteLbl.Size = New System.Drawing.Size(40, 16)
        Me.LblDetailSiteLbl.TabIndex = 18
        Me.LblDetailSiteLbl.Text = "Site:"
        Me.LblDetailSiteLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblDetailSite
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.LblDetailSite, 5)
        Me.LblDetailSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDetailSite.Location = New System.Drawing.Point(49, 32)
        Me.LblDetailSite.Name = "LblDetailSite"
        Me.LblDetailSite.Size = New System.Drawing.Size(569, 16)
        Me.LblDetailSite.TabIndex = 19
        Me.LblDetailSite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPageLineItems
        '
        Me.TabPageLineItems.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPageLineItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpNavigator(Me.TabPageLineItems, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.TabPageLineItems, "Scan Line Items Details")
        Me.TabPageLineItems.Location = New System.Drawing.Point(4, 25)
        Me.TabPageLineItems.Name = "TabPageLineItems"
        Me.HelpProvider.SetShowHelp(Me.TabPageLineItems, True)
        Me.TabPageLineItems.Size = New System.Drawing.Size(621, 211)
        Me.TabPageLineItems.TabIndex = 2
        Me.TabPageLineItems.Text = " Serial & Lot Numbers"
        Me.ToolTip.SetToolTip(Me.TabPageLineItems, "Scan Line Items Details")
        Me.TabPageLineItems.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GridLIErrors, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.LblLITypeFor, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblLIItemName, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.BtLIDelete, 4, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.LblLIScanValue, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtLIScan, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.ChLIHideCleared, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.GridLineItem, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel1, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.RowView, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.LblLITotal, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ChLIDisableAdding, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.NUDLIQty, 4, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 8
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(621, 211)
        Me.TableLayoutPanel3.TabIndex = 30
        '
        'GridLIErrors
        '
        Me.GridLIErrors.AllowUserToAddRows = False
        Me.GridLIErrors.AllowUserToDeleteRows = False
        Me.GridLIErrors.AllowUserToResizeColumns = False
        Me.GridLIErrors.AllowUserToResizeRows = False
        Me.GridLIErrors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridLIErrors.AutoGenerateColumns = False
        Me.GridLIErrors.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridLIErrors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridLIErrors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCLIErrorsStatus, Me.DGCLIErrorsValue, Me.DGCLIErrorsDesc})
        Me.TableLayoutPanel3.SetColumnSpan(Me.GridLIErrors, 5)
        Me.GridLIErrors.DataSource = Me.DVLIErrors
        Me.GridLIErrors.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.HelpProvider.SetHelpNavigator(Me.GridLIErrors, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridLIErrors, "View Errors")
        Me.GridLIErrors.Location = New System.Drawing.Point(3, 134)
        Me.GridLIErrors.MultiSelect = False
        Me.GridLIErrors.Name = "GridLIErrors"
        Me.GridLIErrors.RowHeadersVisible = False
        Me.GridLIErrors.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridLIErrors, True)
        Me.GridLIErrors.Size = New System.Drawing.Size(615, 74)
        Me.GridLIErrors.TabIndex = 29
        Me.ToolTip.SetToolTip(Me.GridLIErrors, "View Errors")
        '
        'DGCLIErrorsStatus
        '
        Me.DGCLIErrorsStatus.DataPropertyName = "Status"
        Me.DGCLIErrorsStatus.HeaderText = "Status"
        Me.DGCLIErrorsStatus.Name = "DGCLIErrorsStatus"
        Me.DGCLIErrorsStatus.ReadOnly = True
        Me.DGCLIErrorsStatus.ShowNonScan = True
        Me.DGCLIErrorsStatus.Visible = False
        '
        'DGCLIErrorsValue
        '
        Me.DGCLIErrorsValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCLIErrorsValue.DataPropertyName = "Value"
        Me.DGCLIErrorsValue.HeaderText = "Value"
        Me.DGCLIErrorsValue.Name = "DGCLIErrorsValue"
        Me.DGCLIErrorsValue.ReadOnly = True
        Me.DGCLIErrorsValue.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCLIErrorsValue.Width = 59
        '
        'DGCLIErrorsDesc
        '
        Me.DGCLIErrorsDesc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCLIErrorsDesc.DataPropertyName = "Desc"
        Me.DGCLIErrorsDesc.HeaderText = "Message"
        Me.DGCLIErrorsDesc.Name = "DGCLIErrorsDesc"
        Me.DGCLIErrorsDesc.ReadOnly = True
        Me.DGCLIErrorsDesc.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DVLIErrors
        '
        Me.DVLIErrors.AllowDelete = False
        Me.DVLIErrors.AllowEdit = False
        Me.DVLIErrors.AllowNew = False
        Me.DVLIErrors.Table = Me.DsQbData.ScanErrors
        '
        'LblLITypeFor
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.LblLITypeFor, 2)
        Me.LblLITypeFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.LblLITypeFor, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblLITypeFor, "View Line Item")
        Me.LblLITypeFor.Location = New System.Drawing.Point(3, 0)
        Me.LblLITypeFor.Name = "LblLITypeFor"
        Me.HelpProvider.SetShowHelp(Me.LblLITypeFor, True)
        Me.LblLITypeFor.Size = New System.Drawing.Size(110, 20)
        Me.LblLITypeFor.TabIndex = 19
        Me.LblLITypeFor.Text = "Item Detail For:"
        Me.LblLITypeFor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblLITypeFor, "View Line Item")
        '
        'LblLIItemName
        '
        Me.LblLIItemName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.LblLIItemName, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblLIItemName, "View Line Item")
        Me.LblLIItemName.Location = New System.Drawing.Point(119, 0)
        Me.LblLIItemName.Name = "LblLIItemName"
        Me.HelpProvider.SetShowHelp(Me.LblLIItemName, True)
        Me.LblLIItemName.Size = New System.Drawing.Size(259, 20)
        Me.LblLIItemName.TabIndex = 25
        Me.LblLIItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblLIItemName, "View Line Item")
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.Label4, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Label4, "Enter Scan Qty")
        Me.Label4.Location = New System.Drawing.Point(384, 20)
        Me.Label4.Name = "Label4"
        Me.HelpProvider.SetShowHelp(Me.Label4, True)
        Me.Label4.Size = New System.Drawing.Size(144, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Scan Qty:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.Label4, "Enter Scan Qty")
        '
        'BtLIDelete
        '
        Me.BtLIDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtLIDelete.Enabled = False
        Me.BtLIDelete.Location = New System.Drawing.Point(534, 98)
        Me.BtLIDelete.Name = "BtLIDelete"
        Me.TableLayoutPanel3.SetRowSpan(Me.BtLIDelete, 2)
        Me.BtLIDelete.Size = New System.Drawing.Size(84, 30)
        Me.BtLIDelete.TabIndex = 27
        Me.BtLIDelete.Text = "Delete"
        '
        'LblLIScanValue
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.LblLIScanValue, 2)
        Me.LblLIScanValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.LblLIScanValue, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.LblLIScanValue, "Enter Scan Value")
        Me.LblLIScanValue.Location = New System.Drawing.Point(384, 40)
        Me.LblLIScanValue.Name = "LblLIScanValue"
        Me.HelpProvider.SetShowHelp(Me.LblLIScanValue, True)
        Me.LblLIScanValue.Size = New System.Drawing.Size(234, 12)
        Me.LblLIScanValue.TabIndex = 17
        Me.LblLIScanValue.Text = "Scan Value:"
        Me.LblLIScanValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.LblLIScanValue, "Enter Scan Value")
        '
        'TxtLIScan
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.TxtLIScan, 2)
        Me.TxtLIScan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.TxtLIScan, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.TxtLIScan, "Enter Scan Value")
        Me.TxtLIScan.Location = New System.Drawing.Point(384, 55)
        Me.TxtLIScan.MaxLength = 40
        Me.TxtLIScan.Name = "TxtLIScan"
        Me.HelpProvider.SetShowHelp(Me.TxtLIScan, True)
        Me.TxtLIScan.Size = New System.Drawing.Size(234, 20)
        Me.TxtLIScan.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.TxtLIScan, "Enter Scan Value")
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.Label3, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Label3, "Check to Only Show Errors That Have Not Been Cleared")
        Me.Label3.Location = New System.Drawing.Point(0, 115)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.HelpProvider.SetShowHelp(Me.Label3, True)
        Me.Label3.Size = New System.Drawing.Size(46, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Errors:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.Label3, "Check to Only Show Errors That Have Not Been Cleared")
        '
        'ChLIHideCleared
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.ChLIHideCleared, 2)
        Me.ChLIHideCleared.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.ChLIHideCleared, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChLIHideCleared, "Check to Only Show Errors That Have Not Been Cleared")
        Me.ChLIHideCleared.Location = New System.Drawing.Point(46, 115)
        Me.ChLIHideCleared.Margin = New System.Windows.Forms.Padding(0)
        Me.ChLIHideCleared.Name = "ChLIHideCleared"
        Me.HelpProvider.SetShowHelp(Me.ChLIHideCleared, True)
        Me.ChLIHideCleared.Size = New System.Drawing.Size(335, 16)
        Me.ChLIHideCleared.TabIndex = 26
        Me.ChLIHideCleared.Text = "Only Show Errors That Have Not Been Cleared"
        Me.ToolTip.SetToolTip(Me.ChLIHideCleared, "Check to Only Show Errors That Have Not Been Cleared")
        '
        'GridLineItem
        '
        Me.GridLineItem.AllowUserToAddRows = False
        Me.GridLineItem.AllowUserToDeleteRows = False
        Me.GridLineItem.AllowUserToResizeColumns = False
        Me.GridLineItem.AllowUserToResizeRows = False
        Me.GridLineItem.AutoGenerateColumns = False
        Me.GridLineItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridLineItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridLineItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCLIValue, Me.DGCLIQty})
        Me.TableLayoutPanel3.SetColumnSpan(Me.GridLineItem, 3)
        Me.GridLineItem.DataSource = Me.DVLineItem
        Me.GridLineItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLineItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.HelpProvider.SetHelpNavigator(Me.GridLineItem, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridLineItem, "View Line Item Details")
        Me.GridLineItem.Location = New System.Drawing.Point(3, 23)
        Me.GridLineItem.MultiSelect = False
        Me.GridLineItem.Name = "GridLineItem"
        Me.GridLineItem.ReadOnly = True
        Me.GridLineItem.RowHeadersVisible = False
        Me.GridLineItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.TableLayoutPanel3.SetRowSpan(Me.GridLineItem, 5)
        Me.GridLineItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridLineItem.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridLineItem, True)
        Me.GridLineItem.Size = New System.Drawing.Size(375, 89)
        Me.GridLineItem.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.GridLineItem, "View Line Item Details")
        '
        'DGCLIValue
        '
        Me.DGCLIValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCLIValue.DataPropertyName = "Value"
        Me.DGCLIValue.HeaderText = "Value"
        Me.DGCLIValue.Name = "DGCLIValue"
        Me.DGCLIValue.ReadOnly = True
        '
        'DGCLIQty
        '
        Me.DGCLIQty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCLIQty.DataPropertyName = "Qty"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "0.##"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DGCLIQty.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGCLIQty.HeaderText = "Qty"
        Me.DGCLIQty.Name = "DGCLIQty"
        Me.DGCLIQty.ReadOnly = True
        Me.DGCLIQty.Width = 48
        '
        'DVLineItem
        '
        Me.DVLineItem.AllowDelete = False
        Me.DVLineItem.AllowEdit = False
        Me.DVLineItem.AllowNew = False
        Me.DVLineItem.Table = Me.DsQbData.LineDetailData
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.RBLINone)
        Me.FlowLayoutPanel1.Controls.Add(Me.RBLISerial)
        Me.FlowLayoutPanel1.Controls.Add(Me.RBLILot)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(381, 95)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.TableLayoutPanel3.SetRowSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(180, 36)
        Me.FlowLayoutPanel1.TabIndex = 30
        '
        'RBLINone
        '
        Me.RBLINone.AutoSize = True
        Me.RBLINone.Location = New System.Drawing.Point(0, 0)
        Me.RBLINone.Margin = New System.Windows.Forms.Padding(0)
        Me.RBLINone.Name = "RBLINone"
        Me.RBLINone.Size = New System.Drawing.Size(51, 17)
        Me.RBLINone.TabIndex = 0
        Me.RBLINone.TabStop = True
        Me.RBLINone.Text = "None"
        Me.RBLINone.UseVisualStyleBackColor = True
        '
        'RBLISerial
        '
        Me.RBLISerial.AutoSize = True
        Me.RBLISerial.Location = New System.Drawing.Point(51, 0)
        Me.RBLISerial.Margin = New System.Windows.Forms.Padding(0)
        Me.RBLISerial.Name = "RBLISerial"
        Me.RBLISerial.Size = New System.Drawing.Size(96, 17)
        Me.RBLISerial.TabIndex = 1
        Me.RBLISerial.TabStop = True
        Me.RBLISerial.Text = "Serial Numbers"
        Me.RBLISerial.UseVisualStyleBackColor = True
        '
        'RBLILot
        '
        Me.RBLILot.AutoSize = True
        Me.RBLILot.Location = New System.Drawing.Point(0, 17)
        Me.RBLILot.Margin = New System.Windows.Forms.Padding(0)
        Me.RBLILot.Name = "RBLILot"
        Me.RBLILot.Size = New System.Drawing.Size(85, 17)
        Me.RBLILot.TabIndex = 2
        Me.RBLILot.TabStop = True
        Me.RBLILot.Text = "Lot Numbers"
        Me.RBLILot.UseVisualStyleBackColor = True
        '
        'RowView
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.RowView, 2)
        Me.RowView.Data = Nothing
        Me.RowView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RowView.Location = New System.Drawing.Point(384, 81)
        Me.RowView.Name = "RowView"
        Me.RowView.ShowColors = False
        Me.RowView.Size = New System.Drawing.Size(234, 11)
        Me.RowView.TabIndex = 31
        '
        'LblLITotal
        '
        Me.LblLITotal.AutoSize = True
        Me.LblLITotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblLITotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLITotal.Location = New System.Drawing.Point(534, 0)
        Me.LblLITotal.Name = "LblLITotal"
        Me.LblLITotal.Size = New System.Drawing.Size(84, 20)
        Me.LblLITotal.TabIndex = 32
        Me.LblLITotal.Text = "Total: 0"
        Me.LblLITotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChLIDisableAdding
        '
        Me.ChLIDisableAdding.AutoSize = True
        Me.ChLIDisableAdding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChLIDisableAdding.Location = New System.Drawing.Point(381, 0)
        Me.ChLIDisableAdding.Margin = New System.Windows.Forms.Padding(0)
        Me.ChLIDisableAdding.Name = "ChLIDisableAdding"
        Me.ChLIDisableAdding.Size = New System.Drawing.Size(150, 20)
        Me.ChLIDisableAdding.TabIndex = 33
        Me.ChLIDisableAdding.Text = "Disable Detail Updates"
        Me.ChLIDisableAdding.UseVisualStyleBackColor = True
        Me.ChLIDisableAdding.Visible = False
        '
        'NUDLIQty
        '
        Me.NUDLIQty.DecimalPlaces = 2
        Me.NUDLIQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NUDLIQty.Location = New System.Drawing.Point(531, 20)
        Me.NUDLIQty.Margin = New System.Windows.Forms.Padding(0)
        Me.NUDLIQty.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NUDLIQty.Name = "NUDLIQty"
        Me.NUDLIQty.Size = New System.Drawing.Size(90, 20)
        Me.NUDLIQty.TabIndex = 34
        Me.NUDLIQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUDLIQty.ThousandsSeparator = True
        Me.NUDLIQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TabPageReport
        '
        Me.TabPageReport.Controls.Add(Me.TableLayoutPanel4)
        Me.HelpProvider.SetHelpNavigator(Me.TabPageReport, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.TabPageReport, "Send Reports")
        Me.TabPageReport.Location = New System.Drawing.Point(4, 25)
        Me.TabPageReport.Name = "TabPageReport"
        Me.HelpProvider.SetShowHelp(Me.TabPageReport, True)
        Me.TabPageReport.Size = New System.Drawing.Size(621, 211)
        Me.TabPageReport.TabIndex = 3
        Me.TabPageReport.Text = " Reporting  "
        Me.ToolTip.SetToolTip(Me.TabPageReport, "Send Reports")
        Me.TabPageReport.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.GridSelectedMessages, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.GridMessages, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ChReportSelectCurrent, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ChReportShowCurrent, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(621, 211)
        Me.TableLayoutPanel4.TabIndex = 14
        '
        'GridSelectedMessages
        '
        Me.GridSelectedMessages.AllowUserToAddRows = False
        Me.GridSelectedMessages.AllowUserToDeleteRows = False
        Me.GridSelectedMessages.AllowUserToResizeColumns = False
        Me.GridSelectedMessages.AllowUserToResizeRows = False
        Me.GridSelectedMessages.AutoGenerateColumns = False
        Me.GridSelectedMessages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridSelectedMessages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSelectedMessages.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCUpdate2RefN, Me.DGCUpdate2SiteName, Me.DGCUpdate2Entity, Me.DGCUpdate2Item, Me.DGCUpdate2Qty, Me.DGCUpdate2Who, Me.DGCUpdate2Time})
        Me.TableLayoutPanel4.SetColumnSpan(Me.GridSelectedMessages, 2)
        Me.GridSelectedMessages.DataSource = Me.DVReportSelected
        Me.GridSelectedMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSelectedMessages.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.HelpProvider.SetHelpNavigator(Me.GridSelectedMessages, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridSelectedMessages, "View Select Unsent Update Messages")
        Me.GridSelectedMessages.Location = New System.Drawing.Point(3, 124)
        Me.GridSelectedMessages.MultiSelect = False
        Me.GridSelectedMessages.Name = "GridSelectedMessages"
        Me.GridSelectedMessages.ReadOnly = True
        Me.GridSelectedMessages.RowHeadersVisible = False
        Me.GridSelectedMessages.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridSelectedMessages.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridSelectedMessages, True)
        Me.GridSelectedMessages.Size = New System.Drawing.Size(503, 84)
        Me.GridSelectedMessages.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.GridSelectedMessages, "View Select Unsent Update Messages")
        '
        'DGCUpdate2RefN
        '
        Me.DGCUpdate2RefN.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2RefN.DataPropertyName = "RefN"
        Me.DGCUpdate2RefN.HeaderText = "RefN"
        Me.DGCUpdate2RefN.Name = "DGCUpdate2RefN"
        Me.DGCUpdate2RefN.ReadOnly = True
        Me.DGCUpdate2RefN.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2RefN.Width = 57
        '
        'DGCUpdate2SiteName
        '
        Me.DGCUpdate2SiteName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2SiteName.DataPropertyName = "SiteName"
        Me.DGCUpdate2SiteName.HeaderText = "Site"
        Me.DGCUpdate2SiteName.Name = "DGCUpdate2SiteName"
        Me.DGCUpdate2SiteName.ReadOnly = True
        Me.DGCUpdate2SiteName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2SiteName.Width = 50
        '
        'DGCUpdate2Entity
        '
        Me.DGCUpdate2Entity.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2Entity.DataPropertyName = "Entity"
        Me.DGCUpdate2Entity.HeaderText = "Entity"
        Me.DGCUpdate2Entity.Name = "DGCUpdate2Entity"
        Me.DGCUpdate2Entity.ReadOnly = True
        Me.DGCUpdate2Entity.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2Entity.Width = 58
        '
        'DGCUpdate2Item
        '
        Me.DGCUpdate2Item.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2Item.DataPropertyName = "_Item"
        Me.DGCUpdate2Item.HeaderText = "Item"
        Me.DGCUpdate2Item.Name = "DGCUpdate2Item"
        Me.DGCUpdate2Item.ReadOnly = True
        Me.DGCUpdate2Item.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2Item.Width = 52
        '
        'DGCUpdate2Qty
        '
        Me.DGCUpdate2Qty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2Qty.DataPropertyName = "Qty"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "0.##"
        Me.DGCUpdate2Qty.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGCUpdate2Qty.HeaderText = "Qty"
        Me.DGCUpdate2Qty.Name = "DGCUpdate2Qty"
        Me.DGCUpdate2Qty.ReadOnly = True
        Me.DGCUpdate2Qty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2Qty.Width = 48
        '
        'DGCUpdate2Who
        '
        Me.DGCUpdate2Who.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2Who.DataPropertyName = "Who"
        Me.DGCUpdate2Who.HeaderText = "Scanned By"
        Me.DGCUpdate2Who.Name = "DGCUpdate2Who"
        Me.DGCUpdate2Who.ReadOnly = True
        Me.DGCUpdate2Who.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2Who.Width = 90
        '
        'DGCUpdate2Time
        '
        Me.DGCUpdate2Time.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate2Time.DataPropertyName = "tStamp"
        DataGridViewCellStyle4.Format = "G"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DGCUpdate2Time.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGCUpdate2Time.HeaderText = "Time"
        Me.DGCUpdate2Time.Name = "DGCUpdate2Time"
        Me.DGCUpdate2Time.ReadOnly = True
        Me.DGCUpdate2Time.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate2Time.Width = 55
        '
        'DVReportSelected
        '
        Me.DVReportSelected.AllowNew = False
        Me.DVReportSelected.RowFilter = "Selected = True"
        Me.DVReportSelected.Sort = "TxnID, Who, Site,  _Item"
        Me.DVReportSelected.Table = Me.DsQbData.Update
        '
        'GridMessages
        '
        Me.GridMessages.AllowUserToAddRows = False
        Me.GridMessages.AllowUserToDeleteRows = False
        Me.GridMessages.AllowUserToResizeColumns = False
        Me.GridMessages.AllowUserToResizeRows = False
        Me.GridMessages.AutoGenerateColumns = False
        Me.GridMessages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridMessages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridMessages.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCUpdate1RefN, Me.DGCUpdate1SiteName, Me.DGCUpdate1Entity, Me.DGCUpdate1Item, Me.DGCUpdate1Qty, Me.DGCUpdate1Who, Me.DGCUpdate1Time})
        Me.TableLayoutPanel4.SetColumnSpan(Me.GridMessages, 2)
        Me.GridMessages.DataSource = Me.DVReportMessages
        Me.GridMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMessages.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridMessages.EnableHeadersVisualStyles = False
        Me.HelpProvider.SetHelpNavigator(Me.GridMessages, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.GridMessages, "View Unsent Update Messages")
        Me.GridMessages.Location = New System.Drawing.Point(3, 19)
        Me.GridMessages.MultiSelect = False
        Me.GridMessages.Name = "GridMessages"
        Me.GridMessages.ReadOnly = True
        Me.GridMessages.RowHeadersVisible = False
        Me.GridMessages.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridMessages.ShowEditingIcon = False
        Me.HelpProvider.SetShowHelp(Me.GridMessages, True)
        Me.GridMessages.Size = New System.Drawing.Size(503, 83)
        Me.GridMessages.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.GridMessages, "View Unsent Update Messages")
        '
        'DGCUpdate1RefN
        '
        Me.DGCUpdate1RefN.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1RefN.DataPropertyName = "RefN"
        Me.DGCUpdate1RefN.HeaderText = "RefN"
        Me.DGCUpdate1RefN.Name = "DGCUpdate1RefN"
        Me.DGCUpdate1RefN.ReadOnly = True
        Me.DGCUpdate1RefN.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1RefN.Width = 57
        '
        'DGCUpdate1SiteName
        '
        Me.DGCUpdate1SiteName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1SiteName.DataPropertyName = "SiteName"
        Me.DGCUpdate1SiteName.HeaderText = "Site"
        Me.DGCUpdate1SiteName.Name = "DGCUpdate1SiteName"
        Me.DGCUpdate1SiteName.ReadOnly = True
        Me.DGCUpdate1SiteName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1SiteName.Width = 50
        '
        'DGCUpdate1Entity
        '
        Me.DGCUpdate1Entity.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1Entity.DataPropertyName = "Entity"
        Me.DGCUpdate1Entity.HeaderText = "Entity"
        Me.DGCUpdate1Entity.Name = "DGCUpdate1Entity"
        Me.DGCUpdate1Entity.ReadOnly = True
        Me.DGCUpdate1Entity.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1Entity.Width = 58
        '
        'DGCUpdate1Item
        '
        Me.DGCUpdate1Item.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1Item.DataPropertyName = "_Item"
        Me.DGCUpdate1Item.HeaderText = "Item"
        Me.DGCUpdate1Item.Name = "DGCUpdate1Item"
        Me.DGCUpdate1Item.ReadOnly = True
        Me.DGCUpdate1Item.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1Item.Width = 52
        '
        'DGCUpdate1Qty
        '
        Me.DGCUpdate1Qty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1Qty.DataPropertyName = "Qty"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "0.##"
        Me.DGCUpdate1Qty.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGCUpdate1Qty.HeaderText = "Qty"
        Me.DGCUpdate1Qty.Name = "DGCUpdate1Qty"
        Me.DGCUpdate1Qty.ReadOnly = True
        Me.DGCUpdate1Qty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1Qty.Width = 48
        '
        'DGCUpdate1Who
        '
        Me.DGCUpdate1Who.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1Who.DataPropertyName = "Who"
        Me.DGCUpdate1Who.HeaderText = "Scanned By"
        Me.DGCUpdate1Who.Name = "DGCUpdate1Who"
        Me.DGCUpdate1Who.ReadOnly = True
        Me.DGCUpdate1Who.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1Who.Width = 90
        '
        'DGCUpdate1Time
        '
        Me.DGCUpdate1Time.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCUpdate1Time.DataPropertyName = "tStamp"
        DataGridViewCellStyle7.Format = "G"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DGCUpdate1Time.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGCUpdate1Time.HeaderText = "Time"
        Me.DGCUpdate1Time.Name = "DGCUpdate1Time"
        Me.DGCUpdate1Time.ReadOnly = True
        Me.DGCUpdate1Time.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGCUpdate1Time.Width = 55
        '
        'DVReportMessages
        '
        Me.DVReportMessages.AllowNew = False
        Me.DVReportMessages.Sort = "TxnID, Who, Site,_Item"
        Me.DVReportMessages.Table = Me.DsQbData.Update
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.Label5, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Label5, "Check to Show Only Message for the Current Document")
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.HelpProvider.SetShowHelp(Me.Label5, True)
        Me.Label5.Size = New System.Drawing.Size(113, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Update Messages:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.Label5, "Check to Show Only Message for the Current Document")
        '
        'ChReportSelectCurrent
        '
        Me.ChReportSelectCurrent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.ChReportSelectCurrent, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChReportSelectCurrent, "Check to Automatically Select Messages for the Current Document")
        Me.ChReportSelectCurrent.Location = New System.Drawing.Point(119, 0)
        Me.ChReportSelectCurrent.Margin = New System.Windows.Forms.Padding(0)
        Me.ChReportSelectCurrent.Name = "ChReportSelectCurrent"
        Me.HelpProvider.SetShowHelp(Me.ChReportSelectCurrent, True)
        Me.ChReportSelectCurrent.Size = New System.Drawing.Size(390, 16)
        Me.ChReportSelectCurrent.TabIndex = 11
        Me.ChReportSelectCurrent.Text = "Auto-select Current #TxnLong#"
        Me.ToolTip.SetToolTip(Me.ChReportSelectCurrent, "Check to Automatically Select Messages for the Current Document")
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.BtReportDelete, 0, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.BtReportSelectAll, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.BtReportSelect, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtReportUnselect, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.BtReportUnselectAll, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.BtReportSend, 0, 5)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(509, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 7
        Me.TableLayoutPanel4.SetRowSpan(Me.TableLayoutPanel5, 4)
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(112, 211)
        Me.TableLayoutPanel5.TabIndex = 12
        '
        'BtReportDelete
        '
        Me.BtReportDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.BtReportDelete, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtReportDelete, "Press to Delete All Selected Message")
        Me.BtReportDelete.Location = New System.Drawing.Point(3, 182)
        Me.BtReportDelete.Name = "BtReportDelete"
        Me.HelpProvider.SetShowHelp(Me.BtReportDelete, True)
        Me.BtReportDelete.Size = New System.Drawing.Size(106, 26)
        Me.BtReportDelete.TabIndex = 6
        Me.BtReportDelete.Text = "Delete Selected"
        Me.ToolTip.SetToolTip(Me.BtReportDelete, "Press to Delete All Selected Message")
        '
        'BtReportSelectAll
        '
        Me.BtReportSelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.BtReportSelectAll, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtReportSelectAll, "Press to Add All Messages to the Selected Message List")
        Me.BtReportSelectAll.Location = New System.Drawing.Point(3, 35)
        Me.BtReportSelectAll.Name = "BtReportSelectAll"
        Me.HelpProvider.SetShowHelp(Me.BtReportSelectAll, True)
        Me.BtReportSelectAll.Size = New System.Drawing.Size(106, 26)
        Me.BtReportSelectAll.TabIndex = 9
        Me.BtReportSelectAll.Text = "Select All"
        Me.ToolTip.SetToolTip(Me.BtReportSelectAll, "Press to Add All Messages to the Selected Message List")
        '
        'BtReportSelect
        '
        Me.BtReportSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.BtReportSelect, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtReportSelect, "Press to Add a Message to the Selected Message List")
        Me.BtReportSelect.Location = New System.Drawing.Point(3, 3)
        Me.BtReportSelect.Name = "BtReportSelect"
        Me.HelpProvider.SetShowHelp(Me.BtReportSelect, True)
        Me.BtReportSelect.Size = New System.Drawing.Size(106, 26)
        Me.BtReportSelect.TabIndex = 8
        Me.BtReportSelect.Text = "Select"
        Me.ToolTip.SetToolTip(Me.BtReportSelect, "Press to Add a Message to the Selected Message List")
        '
        'BtReportUnselect
        '
        Me.BtReportUnselect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.BtReportUnselect, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtReportUnselect, "Press to Remove a Message from the Selected Message List")
        Me.BtReportUnselect.Location = New System.Drawing.Point(3, 86)
        Me.BtReportUnselect.Name = "BtReportUnselect"
        Me.HelpProvider.SetShowHelp(Me.BtReportUnselect, True)
        Me.BtReportUnselect.Size = New System.Drawing.Size(106, 26)
        Me.BtReportUnselect.TabIndex = 7
        Me.BtReportUnselect.Text = "Unselect"
        Me.ToolTip.SetToolTip(Me.BtReportUnselect, "Press to Remove a Message from the Selected Message List")
        '
        'BtReportUnselectAll
        '
        Me.BtReportUnselectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.BtReportUnselectAll, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtReportUnselectAll, "Press to Remove All Messages from the Selected Message List")
        Me.BtReportUnselectAll.Location = New System.Drawing.Point(3, 118)
        Me.BtReportUnselectAll.Name = "BtReportUnselectAll"
        Me.HelpProvider.SetShowHelp(Me.BtReportUnselectAll, True)
        Me.BtReportUnselectAll.Size = New System.Drawing.Size(106, 26)
        Me.BtReportUnselectAll.TabIndex = 5
        Me.BtReportUnselectAll.Text = "Unselect All"
        Me.ToolTip.SetToolTip(Me.BtReportUnselectAll, "Press to Remove All Messages from the Selected Message List")
        '
        'BtReportSend
        '
        Me.BtReportSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.BtReportSend, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.BtReportSend, "Press to Send All Selected Messages")
        Me.BtReportSend.Location = New System.Drawing.Point(3, 150)
        Me.BtReportSend.Name = "BtReportSend"
        Me.HelpProvider.SetShowHelp(Me.BtReportSend, True)
        Me.BtReportSend.Size = New System.Drawing.Size(106, 26)
        Me.BtReportSend.TabIndex = 4
        Me.BtReportSend.Text = "Send Selected"
        Me.ToolTip.SetToolTip(Me.BtReportSend, "Press to Send All Selected Messages")
        '
        'ChReportShowCurrent
        '
        Me.ChReportShowCurrent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.ChReportShowCurrent, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.ChReportShowCurrent, "Check to Show Only Message for the Current Document")
        Me.ChReportShowCurrent.Location = New System.Drawing.Point(119, 105)
        Me.ChReportShowCurrent.Margin = New System.Windows.Forms.Padding(0)
        Me.ChReportShowCurrent.Name = "ChReportShowCurrent"
        Me.HelpProvider.SetShowHelp(Me.ChReportShowCurrent, True)
        Me.ChReportShowCurrent.Size = New System.Drawing.Size(390, 16)
        Me.ChReportShowCurrent.TabIndex = 10
        Me.ChReportShowCurrent.Text = "Only Show Current #TxnLong#"
        Me.ToolTip.SetToolTip(Me.ChReportShowCurrent, "Check to Show Only Message for the Current Document")
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpNavigator(Me.Label9, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me.Label9, "Check to Automatically Select Messages for the Current Document")
        Me.Label9.Location = New System.Drawing.Point(3, 105)
        Me.Label9.Name = "Label9"
        Me.HelpProvider.SetShowHelp(Me.Label9, True)
        Me.Label9.Size = New System.Drawing.Size(113, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Selected Messages:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.Label9, "Check to Automatically Select Messages for the Current Document")
        '
        'FSWRemote
        '
        Me.FSWRemote.EnableRaisingEvents = True
        Me.FSWRemote.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FSWRemote.SynchronizingObject = Me
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MuFile, Me.MuView, Me.MuSettings, Me.MuHelp})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(635, 24)
        Me.MainMenu.TabIndex = 2
        Me.MainMenu.Text = "MainMenu"
        '
        'DAUpdateLI
        '
        Me.DAUpdateLI.DeleteCommand = Me.OleDbCommand1
        Me.DAUpdateLI.InsertCommand = Me.OleDbCommand2
        Me.DAUpdateLI.SelectCommand = Me.OleDbCommand3
        Me.DAUpdateLI.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "UpdateLI", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Value", "Value"), New System.Data.Common.DataColumnMapping("Qty", "Qty"), New System.Data.Common.DataColumnMapping("SLType", "SLType")})})
        Me.DAUpdateLI.UpdateCommand = Me.OleDbCommand4
        '
        'OleDbCommand1
        '
        Me.OleDbCommand1.CommandText = "DELETE FROM UpdateLI WHERE (ID = ? AND [Value] = ?)"
        Me.OleDbCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.Integer, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Value", System.Data.OleDb.OleDbType.VarWChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbCommand2
        '
        Me.OleDbCommand2.CommandText = "INSERT INTO UpdateLI (ID, [Value], Qty, SLType) VALUES ( ?, ?, ?, ?)"
        Me.OleDbCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.Integer, 0, "ID"), New System.Data.OleDb.OleDbParameter("Value", System.Data.OleDb.OleDbType.VarWChar, 40, "Value"), New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, "Qty"), New System.Data.OleDb.OleDbParameter("SLType", System.Data.OleDb.OleDbType.UnsignedTinyInt, 0, "SLType")})
        '
        'OleDbCommand3
        '
        Me.OleDbCommand3.CommandText = "SELECT ID, [Value], Qty, SLType FROM UpdateLI"
        '
        'OleDbCommand4
        '
        Me.OleDbCommand4.CommandText = "UPDATE UpdateLI SET Qty = ?, SLType = ? WHERE (ID = ? AND [Value] = ?)"
        Me.OleDbCommand4.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, "Qty"), New System.Data.OleDb.OleDbParameter("SLType", System.Data.OleDb.OleDbType.UnsignedTinyInt, 0, "SLType"), New System.Data.OleDb.OleDbParameter("Original_ID", System.Data.OleDb.OleDbType.Integer, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_Value", System.Data.OleDb.OleDbType.VarWChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DAUom
        '
        Me.DAUom.DeleteCommand = Me.OleDbCommand5
        Me.DAUom.InsertCommand = Me.OleDbCommand6
        Me.DAUom.SelectCommand = Me.OleDbCommand7
        Me.DAUom.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "UOM", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ListID", "ListID"), New System.Data.Common.DataColumnMapping("UnitName", "UnitName"), New System.Data.Common.DataColumnMapping("Abbreviation", "Abbreviation"), New System.Data.Common.DataColumnMapping("Qty", "Ratio")})})
        Me.DAUom.UpdateCommand = Me.OleDbCommand8
        '
        'OleDbCommand5
        '
        Me.OleDbCommand5.CommandText = "DELETE FROM UOM WHERE ListID = ? AND UnitName = ?"
        Me.OleDbCommand5.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ListID", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ListID", System.Data.DataRowVersion.Original, False, Nothing), New System.Data.OleDb.OleDbParameter("UnitName", System.Data.OleDb.OleDbType.VarWChar, 31, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbCommand6
        '
        Me.OleDbCommand6.CommandText = "INSERT INTO UOM (ListID, UnitName, Abbreviation, Qty)  VALUES     (?, ?, ?, ?)"
        Me.OleDbCommand6.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ListID", System.Data.OleDb.OleDbType.VarWChar, 50, "ListID"), New System.Data.OleDb.OleDbParameter("UnitName", System.Data.OleDb.OleDbType.VarWChar, 31, "UnitName"), New System.Data.OleDb.OleDbParameter("Abbreviation", System.Data.OleDb.OleDbType.VarWChar, 31, "Abbreviation"), New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "Ratio", System.Data.DataRowVersion.Current, Nothing)})
        '
        'OleDbCommand7
        '
        Me.OleDbCommand7.CommandText = "SELECT ListID, UnitName, Abbreviation, Qty  FROM UOM"
        '
        'OleDbCommand8
        '
        Me.OleDbCommand8.CommandText = "UPDATE UOM SET Abbreviation = ?, Qty = ?  WHERE (ListID = ? AND UnitName = ?)"
        Me.OleDbCommand8.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Abbreviation", System.Data.OleDb.OleDbType.VarWChar, 31, "Abbreviation"), New System.Data.OleDb.OleDbParameter("Qty", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "Ratio", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("ListID", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("UnitName", System.Data.OleDb.OleDbType.VarWChar, 31, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT ListID, Name FROM Sites"
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = "INSERT INTO Sites (ListID, Name) VALUES (?, ?)"
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ListID", System.Data.OleDb.OleDbType.VarWChar, 0, "ListID"), New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 0, "Name")})
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = "UPDATE Sites SET NAME = ? WHERE ListID = ?"
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 0, "Name"), New System.Data.OleDb.OleDbParameter("ListID", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM Sites WHERE ListID = ?"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ListID", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DASite
        '
        Me.DASite.DeleteCommand = Me.OleDbDeleteCommand1
        Me.DASite.InsertCommand = Me.OleDbInsertCommand1
        Me.DASite.SelectCommand = Me.OleDbSelectCommand1
        Me.DASite.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Sites", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ListID", "ListID"), New System.Data.Common.DataColumnMapping("Name", "Name")})})
        Me.DASite.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'DVQBFileInfo
        '
        Me.DVQBFileInfo.AllowDelete = False
        Me.DVQBFileInfo.AllowEdit = False
        Me.DVQBFileInfo.AllowNew = False
        Me.DVQBFileInfo.Table = Me.DsQbData.QBFileInfo
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(635, 423)
        Me.Controls.Add(Me.PanTxnStatus)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.MainMenu)
        Me.HelpButton = True
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider.SetHelpString(Me, "Program Window")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(500, 450)
        Me.Name = "MainForm"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ToolTip.SetToolTip(Me, "Program Window")
        Me.PanTxnStatus.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DVScanChanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVScanErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tabs.ResumeLayout(False)
        Me.TabPageList.ResumeLayout(False)
        CType(Me.GridList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsQbData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDetail.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.GridErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVDetailErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanScanCode.ResumeLayout(False)
        Me.PanScanCode.PerformLayout()
        Me.PanDetailQty.ResumeLayout(False)
        CType(Me.NUDDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanAddRem.ResumeLayout(False)
        Me.TabPageLineItems.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.GridLIErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVLIErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLineItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVLineItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.NUDLIQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageReport.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.GridSelectedMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVReportSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DVReportMessages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.FSWRemote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.DVQBFileInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
