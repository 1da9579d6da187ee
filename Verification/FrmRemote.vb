Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Exchanges transactions with the remote scan terminals, the subfolders of AppPath\Remote (Temp
''' aside), in the handheld's file formats (TransferFiles). Export writes a transaction's file
''' into the terminal's Imports folder and checks it out to the terminal (CheckedOut, DeviceID =
''' the terminal's folder name). Import reads the scan file the terminal wrote into its Exports
''' folder, records the scans, makes the packing slip and checks the transaction back in; a file
''' still waiting in Imports is taken back unscanned.
''' </summary>
Friend Class FrmRemote

    Private qbd As QBData
    Private m_user As String
    Private m_filter As String = "Status < " & ScanStatus.CheckedOut
    Private Pattern As String
    Private ScnPat As String
    Private DsDeviceData As New DeviceData

    Public Sub New(ByVal DsQB As QBData, ByVal Open As Boolean, ByVal [Short] As Boolean, ByVal Over As Boolean, ByVal Completed As Boolean, ByVal Closed As Boolean, ByVal User As String)
        InitializeComponent()
        qbd = DsQB
        m_user = User
        For Each c As Control In Me.Controls
            c.Text = c.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        Next
        For Each h As ColumnHeader In New ColumnHeader() {LVCRefN, LVCTermRefN}
            h.Text = h.Text.Replace("#TxnShort#", Globals.base.TxnShort)
        Next
        ' The status filter of the list, as in the transfers: each box left off hides its status.
        Dim shown As Boolean() = {Open, Closed, Completed, [Short], Over}
        For i As Integer = 0 To 4
            If Not shown(i) Then m_filter &= " AND Status <> " & i
        Next
        Pattern = Globals.base.TxnShort.Substring(0, 1) & "*.txt"
        If My.Settings.QtyBarcode Then ScnPat = My.Settings.QtyPrefix & "*" & My.Settings.QtySuffix
        For Each d As String In Directory.GetDirectories(AppPath & "\Remote")
            If Path.GetFileName(d) <> "Temp" Then CmbTerminal.Items.Add(Path.GetFileName(d))
        Next
        If CmbTerminal.Items.Count > 0 Then CmbTerminal.SelectedIndex = 0 Else RefreshLists()
    End Sub

    ''' <summary>
    ''' Writes the scanning settings the terminals read into AppPath\Remote\Settings.txt, one
    ''' "name TAB value" line each.
    ''' </summary>
    Public Shared Sub RemoteSettingsOut()
        Dim sb As New Text.StringBuilder
        For Each name As String In New String() {"MultiScan", "ManualEntry", "QtyBarcode", "QtyPrefix", "QtySuffix", "BeepOff"}
            sb.Append(name).Append(vbTab).Append(My.Settings(name)).Append(vbCrLf)
        Next
        File.WriteAllText(AppPath & "\Remote\Settings.txt", sb.ToString)
    End Sub

    Private ReadOnly Property Folder() As String
        Get
            Return AppPath & "\Remote\" & CmbTerminal.Text
        End Get
    End Property

    Private Function FileName(ByVal lvi As ListViewItem) As String
        Return Pattern.Replace("*", lvi.SubItems(0).Text & "_" & lvi.SubItems(1).Text.Trim("*"c))
    End Function

    ''' <summary>Lists the transactions here and the ones out on the terminal with their state.</summary>
    Private Sub RefreshLists() Handles CmbTerminal.SelectedIndexChanged, BtRefresh.Click
        LVTxns.Items.Clear()
        For Each r As DataRowView In New DataView(qbd.Transaction, m_filter, "RefN", DataViewRowState.CurrentRows)
            LVTxns.Items.Add(New ListViewItem(New String() {r("TxnID"), r("RefN"), StatusToString(r("Status"), "")}))
        Next
        LVTerminal.Items.Clear()
        DsDeviceData.Clear()
        If CmbTerminal.Text = "" Then Return
        DbConn.Open()
        Try
            Fill(DsDeviceData.CheckedOut, "SELECT * FROM CheckedOut WHERE DeviceID = ?")
            Fill(DsDeviceData.CheckedOutLines, "SELECT TxnID, Item AS _Item, Site, LineQty, PrevQty, Description, Unit, Conversion FROM CheckedOutLines WHERE TxnID IN (SELECT TxnID FROM CheckedOut WHERE DeviceID = ?)")
        Finally
            DbConn.Close()
        End Try
        DsDeviceData.CheckedOutLines.FixupSiteNames()
        DsDeviceData.AcceptChanges()
        For Each co As DeviceData.CheckedOutRow In DsDeviceData.CheckedOut
            Dim lvi As New ListViewItem(New String() {co.TxnID, co.RefN, "In Process"})
            If File.Exists(Folder & "\Exports\" & FileName(lvi)) Then
                lvi.SubItems(2).Text = "Scanned"
            ElseIf File.Exists(Folder & "\Imports\" & FileName(lvi)) Then
                lvi.SubItems(2).Text = "To Be Loaded"
            End If
            LVTerminal.Items.Add(lvi)
        Next
    End Sub

    Private Sub BtExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtExport.Click
        If CmbTerminal.Text = "" Then Return
        For Each lvi As ListViewItem In LVTxns.SelectedItems
            Dim Empty As Boolean = True
            Dim text As String = TxnFileText(qbd, lvi, ScnPat, Empty)
            If Empty Then
                MsgBox("Cannot Transfer Transaction With No Unfilled Lines", MsgBoxStyle.Critical, "Error")
            Else
                Directory.CreateDirectory(Folder & "\Imports")
                File.WriteAllText(Folder & "\Imports\" & FileName(lvi), text)
                CheckOutRows(qbd, DsDeviceData, lvi.SubItems(0).Text, CmbTerminal.Text)
                SaveCheckedOut()
            End If
        Next
        RefreshLists()
    End Sub

    Private Sub BtImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtImport.Click
        For Each lvi As ListViewItem In LVTerminal.SelectedItems
            Try
                ImportTxn(lvi)
            Catch ex As Exception
                LogError(ex, False)
                MsgBox("Import Failed Could Not Be Recorded Correctly:" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        Next
        RefreshLists()
    End Sub

    Private Sub ImportTxn(ByVal lvi As ListViewItem)
        Dim txn As String = lvi.SubItems(0).Text
        Dim scans As String = Folder & "\Exports\" & FileName(lvi)
        If File.Exists(scans) Then
            Dim lines As QBData.TxnLineDataTable = RecordScans(qbd, DsDeviceData, m_user, txn, scans, My.Settings.UpdateOn)
            If base.HasPackingSlip AndAlso My.Settings.AutoPack Then
                With New FrmPrint(base.GetReport(qbd, "Packing Slip"))
                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If
            base.ClearPackSlip(qbd)
            base.SaveScanData(txn, lines, qbd)
            If My.Settings.UpdateOn AndAlso My.Settings.AutoUpdate Then base.ReportUpdate(qbd)
            SaveScans()
            File.Delete(scans)
        ElseIf File.Exists(Folder & "\Imports\" & FileName(lvi)) Then
            File.Delete(Folder & "\Imports\" & FileName(lvi))
        Else
            MsgBox("Import Failed: the terminal has " & base.TxnShort & " # " & lvi.SubItems(1).Text & " in process.", MsgBoxStyle.Critical, "Error")
            Return
        End If
        CheckInRows(qbd, DsDeviceData, txn)
        SaveCheckedOut()
    End Sub

#Region " Database "

    Private Sub Fill(ByVal t As DataTable, ByVal sql As String)
        Dim da As New OleDbDataAdapter
        da.SelectCommand = Command(sql, CmbTerminal.Text)
        da.Fill(t)
    End Sub

    Private Function Command(ByVal sql As String, ByVal ParamArray values() As Object) As OleDbCommand
        Dim cmd As OleDbCommand = DbConn.CreateCommand
        cmd.CommandText = sql
        For Each v As Object In values
            Dim p As New OleDbParameter("?", OleDbType.VarWChar)
            p.Value = v
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    ''' <summary>Inserts the rows checked out and deletes the ones checked in, with their lines.</summary>
    Private Sub SaveCheckedOut()
        DbConn.Open()
        Try
            Insert(DsDeviceData.CheckedOut, "CheckedOut")
            Insert(DsDeviceData.CheckedOutLines, "CheckedOutLines", "SiteName")
            For Each r As DataRow In DsDeviceData.CheckedOut.Select("", "", DataViewRowState.Deleted)
                Command("DELETE FROM CheckedOutLines WHERE TxnID = ?", r("TxnID", DataRowVersion.Original)).ExecuteNonQuery()
                Command("DELETE FROM CheckedOut WHERE TxnID = ?", r("TxnID", DataRowVersion.Original)).ExecuteNonQuery()
            Next
        Finally
            DbConn.Close()
        End Try
        DsDeviceData.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Inserts the added rows. The database column of a DataSet column is its name without the
    ''' leading "_"; the skipped columns are not stored. An update message takes the ID the
    ''' database gives it, and its values follow.
    ''' </summary>
    Private Sub Insert(ByVal t As DataTable, ByVal table As String, ByVal ParamArray skip() As String)
        Dim cols As New List(Of String), marks As New List(Of String)
        For Each c As DataColumn In t.Columns
            If Array.IndexOf(skip, c.ColumnName) < 0 Then
                cols.Add("[" & c.ColumnName.TrimStart("_"c) & "]")
                marks.Add("?")
            End If
        Next
        For Each r As DataRow In t.Select("", "", DataViewRowState.Added)
            Dim values As New List(Of Object)
            For Each c As DataColumn In t.Columns
                If Array.IndexOf(skip, c.ColumnName) < 0 Then values.Add(r(c))
            Next
            Command("INSERT INTO " & table & " (" & String.Join(", ", cols.ToArray) & ") VALUES (" & String.Join(", ", marks.ToArray) & ")", values.ToArray).ExecuteNonQuery()
            If t Is qbd.Update Then
                Dim id As Integer = Command("SELECT @@IDENTITY").ExecuteScalar
                qbd.UpdateLI.UpdateIDRows(r("ID"), id)
                r("ID") = id
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves what an import recorded, as the handheld transfers save it: the items' serial and lot
    ''' flags, the update messages with their values, and the serial and lot numbers.
    ''' </summary>
    Private Sub SaveScans()
        qbd.ItemList.UpdateTxnItems()
        DbConn.Open()
        Try
            For Each r As QBData.ItemListRow In qbd.ItemList.Select("", "", DataViewRowState.ModifiedCurrent)
                Command("UPDATE ItemList SET HasSerial = ?, HasLot = ? WHERE Name = ?", r.HasSerial, r.HasLot, r.Name).ExecuteNonQuery()
            Next
            Insert(qbd.Update, "[Update]", "ID", "SiteName", "Selected")
            qbd.UpdateLI.ClearUp()
            Insert(qbd.UpdateLI, "UpdateLI")
            Insert(qbd.LineDetailData, "LineDetailData", "Flag")
            For Each r As QBData.LineDetailDataRow In qbd.LineDetailData.Select("", "", DataViewRowState.ModifiedCurrent)
                Command("UPDATE LineDetailData SET Qty = ? WHERE Item = ? AND TxnID = ? AND [Value] = ? AND Site = ?", r.Qty, r._Item, r.TxnID, r.Value, r.Site).ExecuteNonQuery()
            Next
        Finally
            DbConn.Close()
        End Try
        qbd.AcceptChanges()
    End Sub

#End Region

End Class
