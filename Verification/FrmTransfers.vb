' Sets up a transfer form from filter flags, a user name and a transaction dataset, and frees its
' drawing surface, remote-device object and timers when disposed. The constructor fills in
' placeholder tokens in captions from the shared base object's wording. It points every data
' command at the shared connection. It then builds a view of transactions that are not yet checked
' out, and derives a file pattern, a scan pattern and a row filter from user settings. Dispose
' releases what the constructor and other members created.
Imports System.ComponentModel
Imports System.Threading
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports IxrorelRapiLib.Rapi.Status

Partial Friend Class FrmTransfers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LVCHHTxnN As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCHHStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCTxnNum As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCTxnID As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCHHTxnID As System.Windows.Forms.ColumnHeader
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents LblStatus As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Export As System.Windows.Forms.Button
    Private WithEvents LVTxns As System.Windows.Forms.ListView
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents PBar As System.Windows.Forms.ProgressBar
    Private WithEvents TxtAction As Verification.AutoTextBox
    Private WithEvents Import As System.Windows.Forms.Button
    Private WithEvents LVTxnsOut As System.Windows.Forms.ListView
    Private WithEvents DsDeviceData As DeviceData
    Private WithEvents DADeviceList As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbConnection1 As System.Data.OleDb.OleDbConnection
    Private WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Private WithEvents LblProgram As System.Windows.Forms.Label
    Private WithEvents DVTxns As System.Data.DataView
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents OleDbSelectCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents comGetIDValue As System.Data.OleDb.OleDbCommand
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OleDbDeleteCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtShort As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtFilled As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtOver As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtClosed As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtName As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtInstall As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtRun As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DPShip As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChShipDateFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblDeviceType As System.Windows.Forms.Label

    Private m_shipdateon As Boolean = False
    Private m_isloaded As Boolean = False
    Private TxnsHeight As Integer = 38

    ''' <summary>
    ''' Bound WithEvents to the same instance as Globals.base, so this form can handle events that
    ''' the shared object raises while the constructor also reads its wording.
    ''' </summary>
    Private WithEvents base As AccountBaseClass = Globals.base

    Private Pattern As String
    Private DeviceName As String
    Private m_DeviceId As String
    Private MobileName As String
    Private MobilePath As String
    Private m_user As String
    Private g As Drawing.Graphics
    Private qbd As QBData
    Private ScnPat As String
    Private m_sitelist As String
    Private TxnFilter As String

    Private m_CurDevice As DeviceData.DeviceTypeRow

    ''' <summary>
    ''' The five status flags become the Checked states of the toolbar buttons, and showshipdate and
    ''' shipdate seed the check box and date picker; DsQB is only stored in qbd, never reassigned.
    ''' </summary>
    Public Sub New(ByRef DsQB As QBData, ByVal Open As Boolean, ByVal [Short] As Boolean, ByVal Over As Boolean, ByVal Completed As Boolean, ByVal Closed As Boolean, ByVal User As String, ByVal showshipdate As Boolean, ByVal shipdate As DateTime)
        m_user = User
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()
        ' Called after InitializeComponent, so the designer-created components already exist when
        ' the device types load.
        LoadDeviceTypes()


        ' Replace leaves a caption unchanged when it lacks the token; for example, "#TxnShort#
        ' Status" with TxnShort "Order" reads "Order Status".
        Import.Text = Import.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        Export.Text = Export.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        Label5.Text = Label5.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        Label6.Text = Label6.Text.Replace("#TxnShort#", Globals.base.TxnShort)

        LVCHHStatus.Text = LVCHHStatus.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        LVCHHTxnN.Text = LVCHHTxnN.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        LVCStatus.Text = LVCStatus.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        LVCTxnNum.Text = LVCTxnNum.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        BtClosed.Text = BtClosed.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        ' The button is hidden unless ShowClosed is set, but its Checked state still follows the
        ' Closed argument, so a hidden button can start checked.
        BtClosed.Visible = Globals.base.ShowClosed
        BtClosed.Checked = Closed


        BtShort.Text = BtShort.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        BtShort.Checked = [Short]
        BtOver.Text = BtOver.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        BtOver.Checked = Over
        BtOpen.Text = BtOpen.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        BtOpen.Checked = Open
        BtFilled.Text = BtFilled.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        ' This caption carries two tokens, and each is replaced in turn; the order does not matter
        ' because neither replacement introduces the other token.
        BtFilled.Text = BtFilled.Text.Replace("#Completed#", Globals.base.Completed)
        BtFilled.Checked = Completed

        ChShipDateFilter.Text = ChShipDateFilter.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        ' Both the transaction wording and the base object's Date text are substituted before the
        ' saved check state is applied.
        ChShipDateFilter.Text = ChShipDateFilter.Text.Replace("#DATE#", Globals.base.Date)
        ChShipDateFilter.Checked = showshipdate
        DPShip.Value = shipdate

        objRapi = New IxrorelRapiLib.Rapi
        ' If the calling thread does not own the form's handle, Action is marshalled through
        ' Invoke with an adel delegate; otherwise it runs directly on this thread.
        If Me.InvokeRequired Then
            Invoke(New adel(AddressOf Action))
        Else
            Action()
        End If

        ' These assignments override whatever connection InitializeComponent set, so every adapter
        ' command and plain command on this form shares Globals.DbConn.
        OleDbDeleteCommand1.Connection = Globals.DbConn
        OleDbInsertCommand1.Connection = Globals.DbConn
        OleDbSelectCommand1.Connection = Globals.DbConn
        OleDbUpdateCommand1.Connection = Globals.DbConn

        OleDbDeleteCommand2.Connection = Globals.DbConn
        OleDbInsertCommand2.Connection = Globals.DbConn
        OleDbSelectCommand2.Connection = Globals.DbConn
        OleDbUpdateCommand2.Connection = Globals.DbConn

        OleDbDeleteCommand3.Connection = Globals.DbConn
        OleDbInsertCommand3.Connection = Globals.DbConn
        OleDbSelectCommand3.Connection = Globals.DbConn
        OleDbUpdateCommand3.Connection = Globals.DbConn

        OleDbDeleteCommand4.Connection = Globals.DbConn
        OleDbInsertCommand4.Connection = Globals.DbConn
        OleDbSelectCommand4.Connection = Globals.DbConn
        OleDbUpdateCommand4.Connection = Globals.DbConn

        OleDbDeleteCommand5.Connection = Globals.DbConn
        OleDbInsertCommand5.Connection = Globals.DbConn
        OleDbSelectCommand5.Connection = Globals.DbConn
        OleDbUpdateCommand5.Connection = Globals.DbConn

        OleDbCommand1.Connection = Globals.DbConn
        OleDbCommand2.Connection = Globals.DbConn
        OleDbCommand3.Connection = Globals.DbConn
        OleDbCommand4.Connection = Globals.DbConn
        OleDbCommand5.Connection = Globals.DbConn
        OleDbCommand6.Connection = Globals.DbConn
        OleDbCommand7.Connection = Globals.DbConn
        OleDbCommand8.Connection = Globals.DbConn

        comGetIDValue.Connection = Globals.DbConn


        ' Builds a device-side path from TxnLong; with TxnLong "Order", the folder is "\Program
        ' Files\Mobile Order Verification" and the executable is that folder plus "\Mobile Order
        ' Verification.exe".
        MobilePath = "\Program Files\Mobile " + Globals.base.TxnLong + " Verification"
        MobileName = MobilePath + "\Mobile " + Globals.base.TxnLong + " Verification.exe"
        ' Reading TxtAction.Handle forces the text box's window to exist, so the text box can be
        ' measured; Dispose releases this Graphics object.
        g = Drawing.Graphics.FromHwnd(TxtAction.Handle)
        ' qbd must be set before SetShowAllSites and DVTxns use it on the following lines.
        qbd = DsQB
        LoadSites()
        base.SetShowAllSites(qbd, False)
        DVTxns.Table = qbd.Transaction
        ' The view keeps only rows whose Status is below CheckedOut and orders them by Status,
        ' then by RefN within each status.
        DVTxns.RowFilter = "Status < " & ScanStatus.CheckedOut
        DVTxns.Sort = "Status, RefN"
        ' Takes the first letter of TxnShort, so "Order" gives "O*.txt"; an empty TxnShort makes
        ' Substring throw ArgumentOutOfRangeException.
        Pattern = Globals.base.TxnShort.Substring(0, 1) + "*.txt"

        ' ScnPat stays Nothing unless quantity barcodes are enabled; with prefix "Q" and suffix
        ' "#" it becomes "Q*#".
        If My.Settings.QtyBarcode Then
            ScnPat = My.Settings.QtyPrefix + "*" + My.Settings.QtySuffix
        End If

        ' TxnFilter starts as Nothing, and VB treats Nothing as equal to "", so " AND " is added
        ' only when the ship-method clause is already present.
        If My.Settings.ShipVia Then
            TxnFilter = "(Not ShipMethod Is Null)"
        End If
        If My.Settings.TBPrint Then
            If TxnFilter <> "" Then
                TxnFilter += " AND "
            End If
            ' With both settings on, the result is "(Not ShipMethod Is Null) AND IsToBePrinted = "
            ' followed by the string form of TBPrintDir.
            TxnFilter += "IsToBePrinted = " & My.Settings.TBPrintDir

        End If

        ' The saved setting decides whether the ship date filter shows.
        ShipDateOn = My.Settings.ShowFilterShipDate

        ' Hands the HelpProvider and this form to the shared base object for help setup.
        base.SetupHelp(HelpProvider, Me)

        Me.TopMost = False
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose call, while the
        ' Graphics, remote-device object and timers below are released on both the disposing and
        ' the finalizer paths.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        If Not (g Is Nothing) Then
            g.Dispose()
        End If

        ' Each object is checked for Nothing because a timer or other object may never have been
        ' created before the form closes.
        If Not objRapi Is Nothing Then
            objRapi.Dispose()
        End If

        If Not ActionTimer Is Nothing Then
            ActionTimer.Dispose()
        End If
        If Not DisplayTimer Is Nothing Then
            DisplayTimer.Dispose()
        End If

        ' Called last, so the base Form still exists while this form's own resources are being
        ' released.
        MyBase.Dispose(disposing)
    End Sub

End Class
