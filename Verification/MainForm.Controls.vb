Imports System.Data.OleDb
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Environment


Partial Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Locally Declared Variables - Primarily Controls "

    ''' <summary>
    ''' Dataset behind the views and grids. It is declared WithEvents so that its LIQtyChanged event
    ''' drives the quantity column and the line-item totals through Handles clauses.
    ''' </summary>
    Private WithEvents DsQbData As QBData
    Private WithEvents DVList As DataView

    Private WithEvents DVQBFileInfo As DataView
    Private WithEvents DVDetail As DataView

    Private WithEvents DACustomFields As OleDbDataAdapter
    ''' <summary>
    ''' Writes ItemList changes after the transaction lines have refreshed the item list, so the
    ''' serial and lot flags are included.
    ''' </summary>
    Private WithEvents DAItemList As OleDbDataAdapter

    Private WithEvents ComDelete As OleDbCommand

    ''' <summary>
    ''' Filtered to the current transaction's item-level errors, those with no Value. The
    ''' hide-cleared box adds the pending-status condition.
    ''' </summary>
    Private WithEvents DVDetailErrors As DataView
    ''' <summary>
    ''' The detail page shows TxnLineTotal here and the line-item page shows LineDetailData. Both
    ''' views are set to Nothing when either page hides.
    ''' </summary>
    Private WithEvents DVScanChanges As DataView
    Private WithEvents DVScanErrors As DataView

    ''' <summary>
    ''' Quiet-period timer for scanner input without CR/LF framing. Each arrival resets a countdown
    ''' of 10, and the buffer is processed when it reaches zero.
    ''' </summary>
    Private WithEvents DetailScanTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Filtered by transaction, item name and site. A change to this filter also rebuilds the
    ''' DVLIErrors filter.
    ''' </summary>
    Private WithEvents DVLineItem As DataView
    Private WithEvents DVLIErrors As DataView

    ''' <summary>
    ''' Writes the Update table. UpdateLI is cleaned up only after this write.
    ''' </summary>
    Private WithEvents DAUpdates As OleDbDataAdapter

    Private WithEvents DVReportMessages As DataView

    Private WithEvents DVReportSelected As DataView

    Private WithEvents DALIDetail As OleDbDataAdapter

    Private WithEvents comGetIDValue As OleDbCommand

    ''' <summary>
    ''' Its SelectedTab decides whether serial scans take the line-item path or the detail path.
    ''' </summary>
    Private WithEvents Tabs As TabControlEx
    Private WithEvents PanTxnStatus As Panel

    Private WithEvents LblNameLab As Label
    Private WithEvents LblName As Label
    Private WithEvents LblDateLab As Label
    Private WithEvents LblDate As Label
    ''' <summary>
    ''' The reference, name and class label texts are copied into each new LineDetailData row, so
    ''' they must show the current transaction.
    ''' </summary>
    Private WithEvents LblRefNumLab As Label
    Private WithEvents LblRefNum As Label
    Private WithEvents LblStatusLab As Label
    Private WithEvents LblStatus As Label
    Private WithEvents LblClassLab As Label
    Private WithEvents LblClass As Label

    Private WithEvents LblAddrLab1 As Label

    Private WithEvents LblAddr1 As Label
    Private WithEvents LblAddr2 As Label
    Private WithEvents LblAddr3 As Label
    Private WithEvents LblAddr4 As Label
    Private WithEvents LblAddr5 As Label
    Private WithEvents LblAddr10 As Label
    Private WithEvents LblAddr9 As Label
    Private WithEvents LblAddr8 As Label
    Private WithEvents LblAddr7 As Label
    Private WithEvents LblAddr6 As Label

    Private WithEvents LblAddrLab2 As Label

    Private WithEvents MuFile As ToolStripMenuItem
    Private WithEvents MuExit As ToolStripMenuItem
    Private WithEvents BtGetTxns As Button
    Private WithEvents MuGetTxns As ToolStripMenuItem
    Private WithEvents LblFromDateLab As Label
    Private WithEvents LblToDateLab As Label
    Private WithEvents LblToDate As Label
    Private WithEvents LblFromDate As Label

    Private WithEvents ChShowOpen As Windows.Forms.CheckBox
    Private WithEvents ChShowOver As Windows.Forms.CheckBox
    Private WithEvents ChShowShort As Windows.Forms.CheckBox
    Private WithEvents ChShowFilled As Windows.Forms.CheckBox
    Private WithEvents ChCheckedOut As Windows.Forms.CheckBox
    Private WithEvents ChShowClosed As Windows.Forms.CheckBox

    ''' <summary>
    ''' Done is refused while any scan error is pending. Cancel rejects every unsaved change.
    ''' </summary>
    Private WithEvents BtDone As Button
    Private WithEvents BtCancel As Button

    Private WithEvents Label2 As Label
    Private WithEvents Label3 As Label
    Private WithEvents Label4 As Label

    Private WithEvents LblLITypeFor As Label

    Private WithEvents TxtLIScan As TextBox

    Private WithEvents MuNewCompany As ToolStripMenuItem
    Private WithEvents MuView As ToolStripMenuItem
    Private WithEvents MuSettings As ToolStripMenuItem
    Private WithEvents MuHelp As ToolStripMenuItem
    Private WithEvents MuAbout As ToolStripMenuItem
    Private WithEvents MuRegInfo As ToolStripMenuItem
    Private WithEvents MuContactInfo As ToolStripMenuItem
    Private WithEvents MuContactUs As ToolStripMenuItem
    Private WithEvents MuSendEmail As ToolStripMenuItem
    Private WithEvents MuProperties As ToolStripMenuItem
    Private WithEvents RBDetailRemove As RadioButton
    Private WithEvents RbDetailAdd As RadioButton
    Private WithEvents MuViewItemList As ToolStripMenuItem
#End Region

End Class

#Region " UnHandled Events "
#End Region
