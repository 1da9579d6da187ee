Imports System.Collections.Specialized
Imports System.Data.OleDb

''' <summary>
''' The accounting plug-in's base (Globals.base). The plug-in overrides what talks to the accounting
''' system and what names its transactions; this class keeps the program's own rules: line and
''' transaction status, scan data, update messages, sites, packing slip and the settings behind them.
''' It is also the progress window: the plug-in shows it with Text set to the current step.
''' </summary>
Public MustInherit Class AccountBaseClass
    Inherits Form

    Public Enum MenuModeType
        NoTxns
        HasTxns
        HasScanned
    End Enum

    ''' <summary>Raised when the accounting system is taken (Lock) and released (Unlock).</summary>
    Public Event Suspend()
    Public Event [Resume]()

    Private m_Locked As Boolean
    Private m_MenuMode As MenuModeType
    Private m_InvSite As String = String.Empty
    Private m_InvSiteName As String = String.Empty
    Private m_ShowUnknownSite As Boolean
    Private m_ShowAllSites As Boolean
    Private m_CheckedOut As New List(Of String)
    Private m_ReportTime As Date = Now
    Private m_RefN As String = String.Empty

    ''' <summary>The window for the company with this id; the base keeps nothing per company.</summary>
    Public Sub New(ByVal id As Guid)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(320, 40)
        Me.ShowInTaskbar = False
        Me.TopMost = True
    End Sub

#Region "Accounting system (the plug-in overrides these)"

    Public Overridable Sub GetTxns(ByVal FromDate As Date, ByVal ToDate As Date, ByRef QBD As QBData)
    End Sub
    Public Overridable Sub GetTxns(ByVal FromRefN As String, ByVal ToRefN As String, ByRef QBD As QBData)
    End Sub
    Public Overridable Sub ClearTxns(ByVal qbd As QBData)
    End Sub
    Public Overridable Sub GetUOM(ByRef QBD As QBData)
    End Sub
    Public Overridable Sub LoadProperties(ByRef QBD As QBData)
    End Sub
    Public Overridable Sub GetItems(ByRef QBD As QBData)
    End Sub
    Public Overridable Sub GetCustomFieldNames(ByRef QBD As QBData)
    End Sub
    Public Overridable Function Open(ByVal File As String, ByVal id As Guid, Optional ByVal QMode As Boolean = False) As Boolean
        Return False
    End Function
    ''' <summary>Ends the work with the accounting system: releases the lock and hides the window.</summary>
    Public Overridable Shadows Sub Close()
        Unlock()
        Me.Hide()
    End Sub
    Public Overridable Function CompanyFilePresent(ByVal File As String) As Boolean
        Return IO.File.Exists(File)
    End Function
    Public Overridable Function Test(ByRef file As QBData.QBFileInfoRow) As Guid
        Return Guid.Empty
    End Function
    ''' <summary>Tests the company file on the first QBFileInfo row, which is made when missing.</summary>
    Public Function Test(ByVal QBD As QBData) As Guid
        If QBD.QBFileInfo.Count = 0 Then QBD.QBFileInfo.AddQBFileInfoRow(QBD.QBFileInfo.NewQBFileInfoRow)
        Return Test(QBD.QBFileInfo(0))
    End Function
    Public Overridable ReadOnly Property HasSites() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overridable ReadOnly Property UsesMultiCurrency() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>The currencies every accounting system offers: none beyond the home currency.</summary>
    Public Overridable Function GetCurrencyList(ByVal QBD As QBData) As System.Collections.Generic.List(Of String)
        Return New List(Of String)
    End Function
    Public Overridable Sub GetCompanyInfo(ByRef fileinfo As QBData.QBFileInfoRow, ByRef rd As ReportData)
    End Sub
    Protected Overridable Function SendToDo(ByVal out As String, ByRef QBD As QBData) As Boolean
        Return False
    End Function
    ''' <summary>The program's own version line; the plug-in puts its own lines in front.</summary>
    Public Overridable Function GetVersions(Optional ByVal spacer As String = "") As String
        Return ProgramName & ":" & spacer & Version & vbCrLf
    End Function
    Public Overridable ReadOnly Property AccountingSystem() As String
        Get
            Return String.Empty
        End Get
    End Property
    Public Overridable Function NewCompany(ByRef QBD As QBData) As Guid
        Return Guid.Empty
    End Function
    Public Overridable Function CompanyFileName(ByVal path As String) As String
        Return IO.Path.GetFileNameWithoutExtension(path)
    End Function
    Public Overridable Sub OpenDocument(ByRef file As QBData.QBFileInfoRow, ByVal txnid As String, ByVal type As Integer)
    End Sub
    Default Public Overridable ReadOnly Property CanOpenDocument(ByVal file As QBData.QBFileInfoRow) As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overridable Sub GetSites(ByRef QBD As QBData)
    End Sub
    Public Overridable Function RedoCompanyGUID(ByVal fileinfo As QBData.QBFileInfoRow) As Guid
        Return Guid.Empty
    End Function
    ''' <summary>Sends the update messages to the accounting system; without one there is nowhere to send them.</summary>
    Public Overridable Sub ReportUpdate(ByVal QBD As QBData)
    End Sub
    ''' <summary>The accounting system's number for its transaction window; the base has none.</summary>
    Public Overridable ReadOnly Property TxnPopupType() As Integer
        Get
            Throw New NotSupportedException("No transaction window")
        End Get
    End Property

#End Region

#Region "What the plug-in's transactions are called"

    Public Overridable ReadOnly Property ProgramName() As String
        Get
            Return "Verification"
        End Get
    End Property
    Public Overridable ReadOnly Property TxnLong() As String
        Get
            Return "Transaction"
        End Get
    End Property
    Public Overridable ReadOnly Property TxnShort() As String
        Get
            Return "Txn"
        End Get
    End Property
    Public Overridable ReadOnly Property Entity() As String
        Get
            Return "Customer"
        End Get
    End Property
    Public Overridable ReadOnly Property [Date]() As String
        Get
            Return "Date"
        End Get
    End Property
    Public Overridable ReadOnly Property Address1() As String
        Get
            Return "Bill To"
        End Get
    End Property
    Public Overridable ReadOnly Property Address2() As String
        Get
            Return "Ship To"
        End Get
    End Property
    Public Overridable ReadOnly Property OtherColumnName() As String
        Get
            Return "Other"
        End Get
    End Property
    Public Overridable ReadOnly Property Completed() As String
        Get
            Return "Completed"
        End Get
    End Property
    Public Overridable ReadOnly Property CompletedInFull() As String
        Get
            Return "Completed In Full"
        End Get
    End Property
    Public Overridable ReadOnly Property ShowClosed() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overridable ReadOnly Property HasPON() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overridable ReadOnly Property HasPackingSlip() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overridable ReadOnly Property HasUsers() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overridable ReadOnly Property HasHelpFile() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Settings"

    Public Property ReloadUOM() As Boolean
        Get
            Return My.Settings.ReloadUOM
        End Get
        Set(ByVal value As Boolean)
            My.Settings.ReloadUOM = value
        End Set
    End Property
    Public Property LastUOM() As Date
        Get
            Return My.Settings.LastUOM
        End Get
        Set(ByVal value As Date)
            My.Settings.LastUOM = value
        End Set
    End Property
    Public Property ReloadItems() As Boolean
        Get
            Return My.Settings.ReloadItems
        End Get
        Set(ByVal value As Boolean)
            My.Settings.ReloadItems = value
        End Set
    End Property
    Public Property LastItem() As Date
        Get
            Return My.Settings.LastItem
        End Get
        Set(ByVal value As Date)
            My.Settings.LastItem = value
        End Set
    End Property
    Public ReadOnly Property FInv() As Boolean
        Get
            Return My.Settings.INV
        End Get
    End Property
    Public ReadOnly Property FNInv() As Boolean
        Get
            Return My.Settings.NINV
        End Get
    End Property
    Public ReadOnly Property FSer() As Boolean
        Get
            Return My.Settings.SER
        End Get
    End Property
    Public ReadOnly Property FOther() As Boolean
        Get
            Return My.Settings.OTHER
        End Get
    End Property
    Public ReadOnly Property FAsm() As Boolean
        Get
            Return My.Settings.ASM
        End Get
    End Property
    Public ReadOnly Property FAs() As Boolean
        Get
            Return My.Settings.FAS
        End Get
    End Property
    Public ReadOnly Property FGroup() As Boolean
        Get
            Return My.Settings.GROUP
        End Get
    End Property
    ''' <summary>Whether a new item has serial numbers: when serial numbers are recorded at all.</summary>
    Public ReadOnly Property HasSerialDefault() As Boolean
        Get
            Return My.Settings.LidSerial
        End Get
    End Property
    Public ReadOnly Property HasLotDefault() As Boolean
        Get
            Return My.Settings.LidLot
        End Get
    End Property
    Public ReadOnly Property LIMode() As LIMode
        Get
            Return New LIMode(My.Settings.LidSerial, My.Settings.LidLot, My.Settings.LidAuto)
        End Get
    End Property
    Public ReadOnly Property ListCols() As ColumnInfoList
        Get
            If My.Settings.ListCols Is Nothing Then My.Settings.ListCols = New ColumnInfoList
            Return My.Settings.ListCols
        End Get
    End Property
    Public ReadOnly Property DetailCols() As ColumnInfoList
        Get
            If My.Settings.DetailCols Is Nothing Then My.Settings.DetailCols = New ColumnInfoList
            Return My.Settings.DetailCols
        End Get
    End Property
    ''' <summary>ListIDs of the sites the user has hidden.</summary>
    Public ReadOnly Property SiteFilter() As StringCollection
        Get
            If My.Settings.SiteFilter Is Nothing Then My.Settings.SiteFilter = New StringCollection
            Return My.Settings.SiteFilter
        End Get
    End Property

#End Region

#Region "Sites"

    ''' <summary>ListID of the site scans are taken from; empty for all sites.</summary>
    Public ReadOnly Property InvSite() As String
        Get
            Return m_InvSite
        End Get
    End Property
    Public ReadOnly Property InvSiteName() As String
        Get
            Return m_InvSiteName
        End Get
    End Property
    Public ReadOnly Property ShowUnknownSite() As Boolean
        Get
            Return m_ShowUnknownSite
        End Get
    End Property
    ''' <summary>RowFilter tail that keeps the serial/lot values of the sites in view: "" or " AND …".</summary>
    Public ReadOnly Property InvSiteFilter() As String
        Get
            If m_ShowAllSites OrElse m_InvSite = String.Empty Then Return String.Empty
            Dim s As String = " AND (Site = '" & m_InvSite.Replace("'", "''") & "'"
            If m_ShowUnknownSite Then s &= " OR Site = ''"
            Return s & ")"
        End Get
    End Property
    ''' <summary>Whether a line at this site counts in the view: the chosen site, or a line with no site when those are shown.</summary>
    Public Function TestSite(ByVal site As String) As Boolean
        Return m_ShowAllSites OrElse m_InvSite = String.Empty OrElse site = m_InvSite OrElse (m_ShowUnknownSite AndAlso site = String.Empty)
    End Function
    Public Sub SetInvSite(ByVal QBD As QBData, ByVal site As String)
        m_InvSite = site
        SetInvSiteName(QBD)
        SetAllLineStatus(QBD)
        ' The site is chosen between scans: its totals and statuses are no one's scan (the list shows unchanged orders).
        QBD.Transaction.AcceptChanges()
        QBD.TxnLineTotal.AcceptChanges()
        QBD.TxnLine.AcceptChanges()
    End Sub
    Public Sub SetInvSiteName(ByVal QBD As QBData)
        m_InvSiteName = If(m_InvSite = String.Empty, String.Empty, QBD.Sites.SiteName(m_InvSite))
    End Sub
    Public Sub SetShowUnknownSite(ByVal QBD As QBData, ByVal show As Boolean)
        m_ShowUnknownSite = show
        SetAllLineStatus(QBD)
    End Sub
    ''' <summary>The handheld works on whole orders: while it is shown, every site counts.</summary>
    Public Sub SetShowAllSites(ByVal QBD As QBData, ByVal show As Boolean)
        m_ShowAllSites = show
        SetAllLineStatus(QBD)
    End Sub

#End Region

#Region "Status"

    ''' <summary>
    ''' Status of one line from what is left to do (RemQty, that is LineQty less PrevQty, less
    ''' ScanQty). A credit line (LineQty below zero) counts toward zero from below.
    ''' </summary>
    Private Shared Function LineStatus(ByVal closed As Boolean, ByVal scannable As Boolean, ByVal lineQty As Double, ByVal prevQty As Double, ByVal scanQty As Double, ByVal remQty As Double) As Globals.Status
        If closed Then Return Globals.Status.Closed
        If Not scannable Then Return Globals.Status.NonScanable
        Dim left As Double = FixFloat(remQty - scanQty)
        If left = 0 Then Return Globals.Status.Filled
        If (left < 0) = (lineQty >= 0) Then Return Globals.Status.Over
        If prevQty = 0 AndAlso scanQty = 0 Then Return Globals.Status.Open
        Return Globals.Status.Short
    End Function

    ''' <summary>
    ''' Only items in the item list (the item types switched on) can be scanned, and not on a line
    ''' that the accounting system marks as not scannable.
    ''' </summary>
    Private Shared Function IsScannable(ByVal row As DataRow, ByVal QBD As QBData) As Boolean
        If row.Table.Columns.Contains("Scanable") AndAlso row("Scanable").Equals(False) Then Return False
        Return Not IsDBNull(row("Name")) AndAlso QBD.ItemList.FindByName(CStr(row("Name"))) IsNot Nothing
    End Function

    Public Sub SetLineStatus(ByVal row As QBData.TxnLineRow)
        Dim QBD As QBData = CType(row.Table.DataSet, QBData)
        SetValue(row, "Status", CByte(LineStatus(row.IsClosed, IsScannable(row, QBD), row.LineQty, row.PrevQty, row.ScanQty, row.RemQty)))
    End Sub

    ''' <summary>
    ''' Statuses and totals are worked out again and again; a value is written only when it differs,
    ''' so that rows nobody scanned stay unchanged (the order list shows only unchanged orders).
    ''' </summary>
    Private Shared Sub SetValue(ByVal row As DataRow, ByVal column As String, ByVal value As Object)
        If Not row(column).Equals(value) Then row(column) = value
    End Sub

    ''' <summary>An item's total line is closed when all of its lines are, and scannable when one of them is.</summary>
    Public Sub SetLineStatus(ByVal row As QBData.TxnLineTotalRow)
        Dim QBD As QBData = CType(row.Table.DataSet, QBData)
        Dim lines() As QBData.TxnLineRow = QBD.TxnLine.FindRows(row.TxnID, row.Name)
        Dim closed As Boolean = lines.Length > 0
        Dim scannable As Boolean = lines.Length = 0
        For Each line As QBData.TxnLineRow In lines
            If Not line.IsClosed Then closed = False
            If IsScannable(line, QBD) Then scannable = True
        Next
        SetValue(row, "Status", CByte(LineStatus(closed, scannable AndAlso IsScannable(row, QBD), row.LineQty, row.PrevQty, row.ScanQty, row.RemQty)))
    End Sub

    ''' <summary>
    ''' A transaction's status comes from its item lines: Over when one is over, Filled when all are
    ''' filled, Open when none is started, Short otherwise; lines that are closed or cannot be
    ''' scanned do not count. A checked-out transaction stays checked out.
    ''' </summary>
    Public Sub SetTxnStatus(ByVal row As QBData.TransactionRow, ByVal QBD As QBData)
        If row.Status = Globals.Status.CheckedOut Then Return
        Dim n, filled, open, closed As Integer
        Dim over As Boolean
        For Each line As QBData.TxnLineTotalRow In QBD.TxnLineTotal.Select("TxnID = '" & row.TxnID.Replace("'", "''") & "'")
            Select Case CType(line.Status, Globals.Status)
                Case Globals.Status.Closed
                    closed += 1
                Case Globals.Status.NonScanable
                Case Else
                    n += 1
                    If line.Status = Globals.Status.Over Then over = True
                    If line.Status = Globals.Status.Filled Then filled += 1
                    If line.Status = Globals.Status.Open Then open += 1
            End Select
        Next
        Dim status As Globals.Status = Globals.Status.Short
        If over Then
            status = Globals.Status.Over
        ElseIf n = 0 Then
            status = If(closed > 0, Globals.Status.Closed, Globals.Status.NonScanable)
        ElseIf filled = n Then
            status = Globals.Status.Filled
        ElseIf open = n Then
            status = Globals.Status.Open
        End If
        SetValue(row, "Status", CByte(status))
    End Sub

    ''' <summary>
    ''' Sums each item's lines at the sites in view into its total line, in the total's unit, and
    ''' sets every line's and transaction's status.
    ''' </summary>
    Public Sub SetAllLineStatus(ByVal QBD As QBData)
        For Each line As QBData.TxnLineRow In QBD.TxnLine
            SetLineStatus(line)
        Next
        For Each total As QBData.TxnLineTotalRow In QBD.TxnLineTotal
            SumLines(QBD, total)
        Next
        For Each row As QBData.TransactionRow In QBD.Transaction
            If m_CheckedOut.Contains(row.TxnID) Then
                SetValue(row, "Status", CByte(Globals.Status.CheckedOut))
            Else
                If row.IsStatusNull OrElse row.Status = Globals.Status.CheckedOut Then row.Status = Globals.Status.Open
                SetTxnStatus(row, QBD)
            End If
        Next
    End Sub

    Private Sub SumLines(ByVal QBD As QBData, ByVal total As QBData.TxnLineTotalRow)
        Dim lines() As QBData.TxnLineRow = QBD.TxnLine.FindRows(total.TxnID, total.Name)
        If lines.Length > 0 Then
            Dim lq, pq, sq, rq As Double
            For Each line As QBData.TxnLineRow In lines
                If TestSite(Field(line, "Site")) Then
                    Dim c As Double = line.Conversion / total.Conversion
                    lq += line.LineQty * c
                    pq += line.PrevQty * c
                    sq += line.ScanQty * c
                    rq += line.RemQty * c
                End If
            Next
            SetValue(total, "LineQty", FixFloat(lq))
            SetValue(total, "PrevQty", FixFloat(pq))
            SetValue(total, "ScanQty", FixFloat(sq))
            SetValue(total, "RemQty", FixFloat(rq))
        End If
        SetLineStatus(total)
    End Sub

#End Region

#Region "Scan data"

    ''' <summary>
    ''' Counts the saved scans (table ScanData) as done on the loaded lines, and reads which
    ''' transactions are out on a handheld.
    ''' </summary>
    Public Sub LoadScanData(ByVal QBD As QBData)
        Dim scans As New DataTable
        Dim co As New DataTable
        DbConn.Open()
        Try
            Dim da As New OleDbDataAdapter
            da.SelectCommand = DbConn.CreateCommand
            da.SelectCommand.CommandText = "SELECT TxnID, Item, Site, Qty, Conversion FROM ScanData"
            da.Fill(scans)
            da.SelectCommand.CommandText = "SELECT TxnID FROM CheckedOut"
            da.Fill(co)
        Finally
            DbConn.Close()
        End Try
        For Each r As DataRow In scans.Rows
            Dim line As QBData.TxnLineRow = QBD.TxnLine.FindRow(CStr(r("TxnID")), CStr(r("Item")), CStr(r("Site")))
            If line IsNot Nothing Then
                Dim q As Double = CDbl(r("Qty")) * If(IsDBNull(r("Conversion")), 1, CDbl(r("Conversion"))) / line.Conversion
                line.PrevQty = FixFloat(line.PrevQty + q)
                line.RemQty = FixFloat(line.RemQty - q)
            End If
        Next
        m_CheckedOut.Clear()
        For Each r As DataRow In co.Rows
            m_CheckedOut.Add(CStr(r("TxnID")))
        Next
    End Sub

    ''' <summary>
    ''' Saves the scanned quantities of the transaction's lines as scan data and counts them as done
    ''' (PrevQty), so the next report starts from there.
    ''' </summary>
    Public Sub SaveScanData(ByVal txn As String, ByVal lines As QBData.TxnLineDataTable, ByVal QBD As QBData)
        DbConn.Open()
        Try
            For Each line As QBData.TxnLineRow In lines.Select("TxnID = '" & txn.Replace("'", "''") & "' AND ScanQty <> 0 AND Name IS NOT NULL")
                WriteScanData(txn, line.Name, line.ScanQty, line.Conversion, Field(line, "Site"))
                line.PrevQty = FixFloat(line.PrevQty + line.ScanQty)
                line.RemQty = FixFloat(line.RemQty - line.ScanQty)
                line.ScanQty = 0
                SetLineStatus(line)
            Next
        Finally
            DbConn.Close()
        End Try
        SetTxnLines(QBD, txn)
    End Sub

    ''' <summary>
    ''' Books a quantity (in units of the given conversion) on the scan data of a transaction line,
    ''' and on the line when it is loaded.
    ''' </summary>
    Public Sub AddScanDataLine(ByVal QBD As QBData, ByVal TxnID As String, ByVal Item As String, ByVal Qty As Double, ByVal Conversion As Double, ByVal OrgSite As String)
        DbConn.Open()
        Try
            WriteScanData(TxnID, Item, Qty, Conversion, OrgSite)
        Finally
            DbConn.Close()
        End Try
        Dim line As QBData.TxnLineRow = QBD.TxnLine.FindRow(TxnID, Item, OrgSite)
        If line IsNot Nothing Then
            Dim q As Double = Qty * Conversion / line.Conversion
            line.PrevQty = FixFloat(line.PrevQty + q)
            line.RemQty = FixFloat(line.RemQty - q)
            SetLineStatus(line)
            SetTxnLines(QBD, TxnID)
        End If
    End Sub

    ''' <summary>Adds to the scan data row of the line (in that row's unit), making or removing it.</summary>
    Private Sub WriteScanData(ByVal txn As String, ByVal item As String, ByVal qty As Double, ByVal conversion As Double, ByVal site As String)
        Dim old As New DataTable
        Dim da As New OleDbDataAdapter
        da.SelectCommand = KeyCommand("SELECT Qty, Conversion FROM ScanData", txn, item, site)
        da.Fill(old)
        Dim conv As Double = conversion
        Dim total As Double = qty
        Dim cmd As OleDbCommand
        If old.Rows.Count = 0 Then
            cmd = KeyCommand("INSERT INTO ScanData (Qty, Conversion, TStamp, TxnID, Item, Site) VALUES (?, ?, ?, ?, ?, ?)", txn, item, site)
        Else
            If Not IsDBNull(old.Rows(0)("Conversion")) Then conv = CDbl(old.Rows(0)("Conversion"))
            total = FixFloat(CDbl(old.Rows(0)("Qty")) + qty * conversion / conv)
            If total = 0 Then
                KeyCommand("DELETE FROM ScanData", txn, item, site).ExecuteNonQuery()
                Return
            End If
            cmd = KeyCommand("UPDATE ScanData SET Qty = ?, Conversion = ?, TStamp = ?", txn, item, site)
        End If
        cmd.Parameters.Insert(0, Param("TStamp", OleDbType.Date, Now))
        cmd.Parameters.Insert(0, Param("Conversion", OleDbType.Double, conv))
        cmd.Parameters.Insert(0, Param("Qty", OleDbType.Double, total))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>A command on one scan data row: the key is the WHERE clause, or the last three values of an INSERT.</summary>
    Private Shared Function KeyCommand(ByVal sql As String, ByVal txn As String, ByVal item As String, ByVal site As String) As OleDbCommand
        Dim cmd As OleDbCommand = DbConn.CreateCommand
        cmd.CommandText = sql
        If Not sql.StartsWith("INSERT") Then cmd.CommandText &= " WHERE TxnID = ? AND Item = ? AND Site = ?"
        cmd.Parameters.Add(Param("TxnID", OleDbType.VarWChar, txn))
        cmd.Parameters.Add(Param("Item", OleDbType.VarWChar, item))
        cmd.Parameters.Add(Param("Site", OleDbType.VarWChar, site))
        Return cmd
    End Function

    Private Shared Function Param(ByVal name As String, ByVal type As OleDbType, ByVal value As Object) As OleDbParameter
        Dim p As New OleDbParameter(name, type)
        p.Value = value
        Return p
    End Function

    ''' <summary>Sums the transaction's total lines again and sets its status.</summary>
    Private Sub SetTxnLines(ByVal QBD As QBData, ByVal txn As String)
        For Each total As QBData.TxnLineTotalRow In QBD.TxnLineTotal.Select("TxnID = '" & txn.Replace("'", "''") & "'")
            SumLines(QBD, total)
        Next
        Dim row As QBData.TransactionRow = QBD.Transaction.FindByTxnID(txn)
        If row IsNot Nothing Then SetTxnStatus(row, QBD)
    End Sub

#End Region

#Region "Update messages"

    ''' <summary>Starts a report: its messages share one time stamp.</summary>
    Public Sub StartReport()
        m_ReportTime = Now
        m_RefN = String.Empty
    End Sub

    ''' <summary>
    ''' Makes the update messages of a finished transaction: one Update row per line with scans, and
    ''' UpdateLI rows for the serial/lot values scanned (or removed) at the site, spread over the
    ''' item's messages in order of their quantity.
    ''' </summary>
    Public Sub CreateReport(ByVal txn As String, ByVal QBD As QBData, ByVal user As String, ByVal site As String, ByVal siteName As String)
        Dim entref As String = String.Empty
        Dim cls As String = String.Empty
        Dim si As New SiteInfo
        si.Site = site
        si.Name = siteName
        StartReport()
        GetTxnEntRef(QBD, Nothing, txn, entref, cls)
        Dim ids As New Dictionary(Of String, List(Of QBData.UpdateRow))
        For Each line As QBData.TxnLineRow In QBD.TxnLine.Select("TxnID = '" & txn.Replace("'", "''") & "' AND ScanQty <> 0 AND Name IS NOT NULL")
            Dim id As Integer = AddReportLine(QBD, entref, line.Name, line.ScanQty, cls, txn, user, line.Unit, line.Conversion, si, line.Site, QBD.ItemList.ItemType(line.Name))
            If Not ids.ContainsKey(line.Name) Then ids(line.Name) = New List(Of QBData.UpdateRow)
            ids(line.Name).Add(QBD.Update.FindByID(id))
        Next
        For Each d As DataRow In QBD.LineDetailData.Select("TxnID = '" & txn.Replace("'", "''") & "'", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
            Dim v As DataRowVersion = If(d.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
            Dim item As String = CStr(d("_Item", v))
            If CStr(d("Site", v)) <> site OrElse Not ids.ContainsKey(item) Then Continue For
            Dim q As Double = If(d.RowState = DataRowState.Deleted, 0, CDbl(d("Qty")))
            If d.RowState <> DataRowState.Added Then q -= CDbl(d("Qty", DataRowVersion.Original))
            If q = 0 Then Continue For
            ' The first message with room for the value takes it; the last takes what is left.
            Dim msgs As List(Of QBData.UpdateRow) = ids(item)
            Dim target As QBData.UpdateRow = msgs(msgs.Count - 1)
            For Each m As QBData.UpdateRow In msgs
                Dim used As Double = 0
                For Each li As QBData.UpdateLIRow In QBD.UpdateLI.GetRows(m.ID)
                    used += li.Qty
                Next
                If Math.Abs(used + q) <= Math.Abs(m.Qty) Then
                    target = m
                    Exit For
                End If
            Next
            AddReportLineData(QBD, target.ID, item, CStr(d("Value", v)), q)
        Next
    End Sub

    ''' <summary>Entity, class and reference number of a transaction, from the loaded transaction or the handheld's copy.</summary>
    Public Sub GetTxnEntRef(ByVal QBD As QBData, ByVal co As DeviceData.CheckedOutRow, ByVal txnID As String, ByRef entRef As String, ByRef cls As String)
        Dim row As DataRow = QBD.Transaction.FindByTxnID(txnID)
        If row IsNot Nothing Then
            entRef = Field(row, "Name")
            cls = Field(row, "Class")
            m_RefN = Field(row, "RefN")
        ElseIf co IsNot Nothing Then
            entRef = Field(co, "Entity")
            cls = Field(co, "Class")
            m_RefN = Field(co, "RefN")
        End If
    End Sub

    Private Shared Function Field(ByVal row As DataRow, ByVal name As String) As String
        If IsDBNull(row(name)) Then Return String.Empty
        Return CStr(row(name))
    End Function

    ''' <summary>Adds one update message and returns its ID (temporary until the message is saved).</summary>
    Public Function AddReportLine(ByVal QBD As QBData, ByVal entRef As String, ByVal item As String, ByVal qty As Double, ByVal cls As String, ByVal txnID As String, ByVal user As String, ByVal unit As String, ByVal conv As Double, ByVal si As SiteInfo, ByVal site As String, ByVal itemType As String) As Integer
        Dim row As QBData.UpdateRow = QBD.Update.NewUpdateRow
        row.Entity = entRef
        row._Item = item
        row.Qty = qty
        row.RefN = m_RefN
        row.tStamp = m_ReportTime
        row.TxnID = txnID
        row.Who = user
        row.Unit = unit
        row.Conversion = conv
        row.Site = si.Site
        row.SiteName = si.Name
        row.OrgSite = site
        row.ItemType = itemType
        QBD.Update.AddUpdateRow(row)
        Return row.ID
    End Function

    ''' <summary>Adds a serial/lot value to an update message; a value already on it gets the quantity added.</summary>
    Public Sub AddReportLineData(ByVal QBD As QBData, ByVal reportID As Integer, ByVal item As String, ByVal value As String, ByVal qty As Double)
        For Each li As QBData.UpdateLIRow In QBD.UpdateLI.GetRows(reportID)
            If li.Value = value Then
                li.Qty += qty
                Return
            End If
        Next
        Dim row As QBData.UpdateLIRow = QBD.UpdateLI.NewUpdateLIRow
        row.ID = reportID
        row.Value = value
        row.Qty = qty
        row.SLType = SerialLot(QBD, item)
        QBD.UpdateLI.AddUpdateLIRow(row)
    End Sub

    Private Function SerialLot(ByVal QBD As QBData, ByVal item As String) As SerialLotType
        Dim it As QBData.ItemListRow = QBD.ItemList.FindByName(item)
        If it IsNot Nothing AndAlso it.HasLot AndAlso LIMode.IsLot Then Return SerialLotType.Lot
        If it IsNot Nothing AndAlso it.HasSerial AndAlso LIMode.IsSerial Then Return SerialLotType.Serial
        Return SerialLotType.None
    End Function

    ''' <summary>Refreshes the site names kept with the serial/lot values.</summary>
    Public Sub UpdateLineItemDetail(ByVal QBD As QBData)
        For Each row As QBData.LineDetailDataRow In QBD.LineDetailData
            Dim name As String = If(row.Site = String.Empty, String.Empty, QBD.Sites.SiteName(row.Site))
            If row.IsSiteNameNull OrElse row.SiteName <> name Then row.SiteName = name
        Next
    End Sub

#End Region

#Region "Packing slip and reports"

    Public Sub ClearPackSlip(ByVal QBD As QBData)
        QBD.Packslip.Clear()
        QBD.PackSlipLines.Clear()
        QBD.PackSlipLIDetail.Clear()
    End Sub

    ''' <summary>
    ''' Fills the packing slip with the transaction's header and its item lines; the serial/lot
    ''' values follow as they are scanned. ShipDateSrc 1 dates the slip today.
    ''' </summary>
    Public Sub LoadPackingSlip(ByVal QBD As QBData, ByVal row As QBData.TransactionRow, ByVal shipDateSrc As Integer)
        ClearPackSlip(QBD)
        If row IsNot Nothing Then
            Dim ps As QBData.PackslipRow = QBD.Packslip.NewPackslipRow
            For Each c As DataColumn In QBD.Packslip.Columns
                If QBD.Transaction.Columns.Contains(c.ColumnName) Then ps(c.ColumnName) = row(c.ColumnName)
            Next
            ps("Entity") = row("Name")
            If shipDateSrc = 1 Then ps.DDate = Now
            QBD.Packslip.AddPackslipRow(ps)
            For Each line As QBData.TxnLineTotalRow In QBD.TxnLineTotal.Select("TxnID = '" & row.TxnID.Replace("'", "''") & "'")
                QBD.PackSlipLines.Add(line.Name, line.LineQty, line.PrevQty, Field(line, "Description"), line.ScanQty, Field(line, "Unit"))
            Next
        End If
        QBD.Packslip.AcceptChanges()
        QBD.PackSlipLines.AcceptChanges()
        QBD.PackSlipLIDetail.AcceptChanges()
    End Sub

    ''' <summary>The report header from the HD settings.</summary>
    Public Function GetReportData() As ReportData
        Dim rd As New ReportData
        Dim s = My.Settings
        rd.ReportHeader(0).ItemArray = New Object() {s.HDCompany, s.HDAddrLab, s.HDAddr1, s.HDAddr2, s.HDAddr3, s.HDAddr4, _
            s.HDLab1, s.HDLab2, s.HDLab3, s.HDLab4, s.HDLab5, s.HDFld1, s.HDFld2, s.HDFld3, s.HDFld4, s.HDFld5}
        Return rd
    End Function

    ''' <summary>The reports the print menus offer; the packing slip where the plug-in has one.</summary>
    Private ReadOnly Property ReportNames() As String()
        Get
            If HasPackingSlip Then Return New String() {"Packing Slip", "Pick List"}
            Return New String() {"Pick List"}
        End Get
    End Property

    Public Function GetReport(ByVal QBD As QBData, ByVal name As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        If name = "Packing Slip" Then Return New PackingSlip(QBD, GetReportData())
        Return New PickList(QBD, GetReportData())
    End Function

    Public Sub SetUpPrintMenus(ByVal menu As ToolStripMenuItem, ByVal handler As EventHandler)
        menu.DropDownItems.Clear()
        For Each name As String In ReportNames
            menu.DropDownItems.Add(name, Nothing, handler)
        Next
    End Sub

#End Region

#Region "Handheld"

    Public Sub CheckOutTxn(ByVal row As DeviceData.CheckedOutRow)
        If Not m_CheckedOut.Contains(row.TxnID) Then m_CheckedOut.Add(row.TxnID)
    End Sub

    Public Sub CheckInTxn(ByVal txnID As String)
        m_CheckedOut.Remove(txnID)
    End Sub

#End Region

#Region "Window and menus"

    ''' <summary>Points the form's help at the program's help file when there is one.</summary>
    Public Sub SetupHelp(ByVal hp As HelpProvider, ByVal f As Form)
        If HasHelpFile Then
            hp.HelpNamespace = AppPath & "\" & ProgramName & ".chm"
            hp.SetShowHelp(f, True)
        End If
    End Sub

    Public Property MenuMode() As MenuModeType
        Get
            Return m_MenuMode
        End Get
        Set(ByVal value As MenuModeType)
            m_MenuMode = value
        End Set
    End Property

    ''' <summary>Asks the frame program this form runs in to act; the program runs on its own, so no frame hears it.</summary>
    Public Overridable Sub SendFrameMsg(ByVal msg As String)
    End Sub

    ''' <summary>Takes the accounting system: the program lets go of its devices until Unlock.</summary>
    Public Sub Lock()
        If m_Locked Then Return
        m_Locked = True
        RaiseEvent Suspend()
    End Sub

    Public Sub Unlock()
        If Not m_Locked Then Return
        m_Locked = False
        RaiseEvent [Resume]()
    End Sub

#End Region

End Class
