Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.OleDB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Imports BausRegisterLib
Imports BausRapiLib
Imports System.Threading.Thread

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    Private WithEvents MuLogOff As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PanScanCode As System.Windows.Forms.Panel
    ''' <summary>
    ''' Restored at startup from the HideClearedErrors setting, after the loading flag is back to
    ''' False.
    ''' </summary>
    Private WithEvents ChDetailHideCleared As System.Windows.Forms.CheckBox
    Private WithEvents LblLIItemName As System.Windows.Forms.Label
    Private WithEvents LblLIScanValue As System.Windows.Forms.Label
    Private WithEvents PanDetailQty As System.Windows.Forms.Panel
    ''' <summary>
    ''' Restored from the HideSLClearErrors setting at the same point as the detail box.
    ''' </summary>
    Private WithEvents ChLIHideCleared As System.Windows.Forms.CheckBox
    Private WithEvents MuReportHeader As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its submenu is built at startup by base.SetUpPrintMenus, with MuPrint_Click as the handler
    ''' for its items.
    ''' </summary>
    Private WithEvents MuPrint As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Set up the same way as MuPrint, but with MuPrev_Click as the handler.
    ''' </summary>
    Private WithEvents MuPrev As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Send, Unselect All and Delete are enabled together only while GridSelectedMessages has at
    ''' least one row. Unselect follows whether that grid has a current row, and Select follows
    ''' whether GridMessages has one.
    ''' </summary>
    Private WithEvents BtReportSend As System.Windows.Forms.Button
    Private WithEvents BtReportUnselectAll As System.Windows.Forms.Button
    Private WithEvents BtReportDelete As System.Windows.Forms.Button
    Private WithEvents BtReportUnselect As System.Windows.Forms.Button
    Private WithEvents BtReportSelect As System.Windows.Forms.Button
    Private WithEvents BtReportSelectAll As System.Windows.Forms.Button
    ''' <summary>
    ''' When checked, it sets Selected on exactly the rows whose TxnID equals txn. Each manual
    ''' select or unselect button clears it again. At startup, #TxnLong# in its caption is replaced
    ''' and it is checked from the RepShowCurrent setting.
    ''' </summary>
    Private WithEvents ChReportSelectCurrent As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Shown at startup only when RAPI or Windows Mobile Device Center is detected.
    ''' </summary>
    Private WithEvents MuTransfers As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OleDbInsertCommand2 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbUpdateCommand2 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbDeleteCommand2 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbSelectCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbInsertCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbUpdateCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbDeleteCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbSelectCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbUpdateCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbDeleteCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents FSWRemote As System.IO.FileSystemWatcher
    Private WithEvents MuRemoteScanTerminal As System.Windows.Forms.ToolStripMenuItem
End Class
