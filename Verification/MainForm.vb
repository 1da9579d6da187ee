Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports IxrorelRapiLib.MobileScan
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports IxrorelInterProcessCommunication
Imports System.IO.Ports


Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    Private m_Title As String
    Private m_File As String
    Private m_User As String
    ''' <summary>
    ''' Transaction ID the report tab compares against. Show Current filters the message view to
    ''' rows whose TxnID equals it, with single quotes doubled. Select Current marks exactly those
    ''' rows as Selected and clears Selected on the rest.
    ''' </summary>
    Private txn As String
    Private m_ShowNS As Boolean
    Private m_ShowColors As Boolean
    Private m_Filter As Short
    Private m_Beeps As Boolean
    Private m_Permitions() As Boolean
    Private m_ScanLock As Boolean
    ''' <summary>
    ''' True only while LoadOnceSettings restores the seven list-filter checkboxes from My.Settings.
    ''' The hide-cleared and report checkboxes are set after it returns to False.
    ''' </summary>
    Private loading As Boolean
    Private m_BreakCRLF As Boolean

    Private m_SendAck As Boolean

    Private m_QtyBarcode As Boolean
    Private m_UpdateType As Short
    Private m_ShipDateSrc As Short
    Private m_QtyBegin As String
    Private m_QtyEnd As String
    Private m_showsites As Boolean


    'Serial
    Private counter As Integer
    Private portout As String

    'for the drawing optimization
    Private disableredraw As Boolean

#Region " Windows Form Designer generated code "

    Friend WithEvents GridList As System.Windows.Forms.DataGridView
    Friend WithEvents GridDetail As System.Windows.Forms.DataGridView
    Friend WithEvents GridErrors As System.Windows.Forms.DataGridView
    Friend WithEvents DGCDetailErrorsItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailErrorsStatus As Verification.DataGridViewStatusTextColumn
    Friend WithEvents DGCDetailErrorsDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GridLIErrors As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Adding or removing rows here, or changing its current row, recomputes the Send, Delete,
    ''' Unselect All and Unselect buttons. Unselect sets Selected to False on the DataRow behind
    ''' this grid's current row.
    ''' </summary>
    Friend WithEvents GridSelectedMessages As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Its current row enables Select, which sets Selected to True on the bound DataRow. Its row
    ''' count, taken after the Show Current filter is applied, decides whether Select All is
    ''' enabled.
    ''' </summary>
    Friend WithEvents GridMessages As System.Windows.Forms.DataGridView

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RBLINone As System.Windows.Forms.RadioButton
    Friend WithEvents RBLISerial As System.Windows.Forms.RadioButton
    Friend WithEvents RBLILot As System.Windows.Forms.RadioButton
    Friend WithEvents GridLineItem As System.Windows.Forms.DataGridView
    Friend WithEvents DGCLIValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCLIQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PanAddRem As System.Windows.Forms.Panel
    Friend WithEvents RowView As TxnItemRowView
    Friend WithEvents LblLITotal As System.Windows.Forms.Label
    Friend WithEvents ChLIDisableAdding As System.Windows.Forms.CheckBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DGCLIErrorsStatus As Verification.DataGridViewStatusTextColumn
    Friend WithEvents DGCLIErrorsValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCLIErrorsDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NUDDetail As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUDLIQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' Filled into DsQbData at startup on the shared connection. This happens after the old
    ''' ScanData and LineDetailData rows are purged and before AcceptChanges marks every loaded row
    ''' Unchanged.
    ''' </summary>
    Friend WithEvents DASite As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents CmbSite As System.Windows.Forms.ComboBox
    Friend WithEvents DGCDetailName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailOther1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailOther2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailStatus As Verification.DataGridViewCStatusTextColumn
    Friend WithEvents DGCDetailLoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailBarcode As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header reads Qty Invoiced only when TxnLong is exactly Invoice, and Qty Ordered for any
    ''' other value.
    ''' </summary>
    Friend WithEvents DGCDetailLineQty As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header is the Completed wording followed by Qty, so a wording W gives "W Qty".
    ''' </summary>
    Friend WithEvents DGCDetailPrevQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailScanQty As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header is built from the same Completed wording, so W gives "To be W".
    ''' </summary>
    Friend WithEvents DGCDetailRemQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCDetailButton As System.Windows.Forms.DataGridViewButtonColumn
    ''' <summary>
    ''' The header is the short transaction name plus " #", the same as DGCUpdate2RefN and the
    ''' list's RefN column.
    ''' </summary>
    Friend WithEvents DGCUpdate1RefN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate1SiteName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header is the entity wording plus "'s Name", the same as DGCUpdate2Entity, and it is set
    ''' in LoadOnceSettings.
    ''' </summary>
    Friend WithEvents DGCUpdate1Entity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate1Item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate1Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate1Who As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate1Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2RefN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2SiteName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2Entity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2Item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2Who As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCUpdate2Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LblDetailSiteLbl As System.Windows.Forms.Label
    Friend WithEvents LblDetailSite As System.Windows.Forms.Label
    Friend WithEvents DPShip As System.Windows.Forms.DateTimePicker
    Friend WithEvents DGCListPON As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header shares the entity wording with the name label and with both update grids' Entity
    ''' columns.
    ''' </summary>
    Friend WithEvents DGCListName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header uses the short transaction name, as the reference-number label does.
    ''' </summary>
    Friend WithEvents DGCListRefN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListModify As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header is the date wording alone, while the date label adds a colon to it. The ship-date
    ''' checkbox replaces #DATE# in its caption with the same wording.
    ''' </summary>
    Friend WithEvents DGCListDDate As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The A1 columns take the first address wording and the A2 columns the second. Each is
    ''' followed by Addr 1 to 4, City, State or Zip.
    ''' </summary>
    Friend WithEvents DGCListA1L1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA1L2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA1L3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA1L4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA1City As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA1State As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA1Zip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2L1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2L2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2L3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2L4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2City As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2State As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListA2Zip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListDueDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListMemo As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The header is the entity wording followed by 's Msg.
    ''' </summary>
    Friend WithEvents DGCListMsg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListItemCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListTotalAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCListStatus As Verification.DataGridViewStatusTextColumn
    ''' <summary>
    ''' The header is taken unchanged from OtherColumnName.
    ''' </summary>
    Friend WithEvents DGCListOther As System.Windows.Forms.DataGridViewTextBoxColumn
    Private m_searchp As Process
    Private Addr1() As Label
    Private Addr2() As Label
    Private UpdateBt() As Button

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The caption is the long transaction name wrapped in spaces, as " X List  " for a name X.
    ''' </summary>
    Friend WithEvents TabPageList As TabPageEx
    Friend WithEvents TabPageLineItems As TabPageEx
    ''' <summary>
    ''' Captioned the same way as TabPageList, with Detail in place of List.
    ''' </summary>
    Friend WithEvents TabPageDetail As TabPageEx
    Friend WithEvents TabPageReport As TabPageEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtScanCode As System.Windows.Forms.TextBox
    Friend WithEvents LblScanQty As System.Windows.Forms.Label
    Friend WithEvents MuHelpHelp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' At startup, ## in its help string for ChShowFilled is replaced by the completed-in-full
    ''' wording. The designer text must contain ## for that wording to appear.
    ''' </summary>
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' The ChShowFilled tooltip gets the same ## replacement as the help string.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents OleDbInsertCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MuSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OleDbSelectCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents BtLIDelete As Button
#End Region

    Private m_showshipon As Boolean
    Private byDate As Boolean
    Private m_ItemRow As QBData.TxnLineTotalRow
    Private m_curLIQty As Double
    Private m_changedLIQty As Double
    ''' <summary>
    ''' Set by the Suspend handler only when the scanner port was open and is closed there. The
    ''' Resume handler reopens the port while this is True.
    ''' </summary>
    Private m_scannersuspended As Boolean

End Class
