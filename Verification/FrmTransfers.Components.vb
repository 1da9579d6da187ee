Partial Friend Class FrmTransfers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing the form stops both timers, closes the device link and removes the work folders it
    ''' can.
    ''' </summary>
    Private WithEvents BtClose As System.Windows.Forms.Button
    ''' <summary>
    ''' Runs ActionTimer_Tick, then opens, closes or aborts the link according to its status, and
    ''' its caption follows that status.
    ''' </summary>
    Private WithEvents Connect As System.Windows.Forms.Button
    ''' <summary>
    ''' Filled once in Load, sharing the connection opened there for all three fills.
    ''' </summary>
    Private WithEvents DACheckedOut As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Filtered to the connected device's ID, and DrawHHTxns mirrors its rows, in order, into
    ''' LVTxnsOut.
    ''' </summary>
    Private WithEvents DVHH As System.Data.DataView
    Private WithEvents DACheckedOutLines As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbSelectCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbInsertCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbUpdateCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbDeleteCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents DAUpdates As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbDeleteCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbInsertCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbSelectCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbUpdateCommand4 As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' Runs only while the device program is loaded, since IsLoaded switches it, and a Connect
    ''' click stops it.
    ''' </summary>
    Private WithEvents DisplayTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Enabled after each device check or disconnect and disabled when the form closes.
    ''' </summary>
    Private WithEvents ActionTimer As System.Windows.Forms.Timer

    Private WithEvents DAItemList As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbCommand1 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand2 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand4 As System.Data.OleDb.OleDbCommand
    Private WithEvents DAUpdateLI As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbCommand5 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand6 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand7 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand8 As System.Data.OleDb.OleDbCommand
    Private WithEvents DALIDetail As System.Data.OleDb.OleDbDataAdapter

End Class
