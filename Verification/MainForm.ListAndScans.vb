' Runs the list and detail tabs of the main form against the shared DsQbData dataset. A fetch asks
' for a date or reference range, reads transactions through [base], then writes changed sites,
' custom fields, items and units back to the database. Picking a list row sets the shared txn
' field, which every scan lookup and error row then uses as its filter key. A scan comes from the
' text box or the detail button column and is matched to a line total. Its quantity is checked,
' then spread over the underlying TxnLine rows by site, and ScanLock follows whether the dataset
' holds unsaved changes.
Option Explicit On 
Option Strict On

Imports System
Imports System.Data
Imports BausRapiLib
Imports System.Runtime.InteropServices
Imports BausRegisterLib2005


Partial Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows, Buttons Form Code "

    Private Sub BtGetTxns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtGetTxns.Click, MuGetTxns.Click

        ' The ship date is reset to today plus the configured offset before the tab check, so it
        ' moves even when nothing is fetched.
        DPShip.Value = Now.AddDays(My.Settings.DefaultShipDate)

        If Tabs.SelectedIndex <> TabOrd.List Then Exit Sub

        Dim frm As New FrmGetTxn
        ' Prefills the dialog with the range shown in the labels. Label text becomes a date only
        ' when the dialog's Type is 0 and the text parses as a date; otherwise any non-empty text
        ' is passed as a reference number.
        If My.Settings.UseLastFetch Then
            If frm.Type = 0 AndAlso IsDate(LblFromDate.Text) Then
                frm.FromDate = CDate(LblFromDate.Text)
            Else
                If LblFromDate.Text <> "" Then frm.FromRefN = LblFromDate.Text
            End If
            If frm.Type = 0 AndAlso IsDate(LblToDate.Text) Then
                frm.ToDate = CDate(LblToDate.Text)
            Else
                If LblToDate.Text <> "" Then frm.ToRefN = LblToDate.Text
            End If
        End If
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Lets the form repaint after the dialog closes, before the fetch starts.
            Windows.Forms.Application.DoEvents()

            ' If Open returns False, nothing is fetched and the labels keep the old range, but
            ' Close below still runs.
            If [base].Open(DsQbData.QBFileInfo(0).QBFilePath, DsQbData.QBFileInfo(0).QBFileID, False) Then
                ' Type 0 fetches by date range and any other Type by reference number; the labels
                ' keep the range used so the next fetch can prefill it.
                If frm.Type = 0 Then
                    LblFromDate.Text = frm.FromDate.ToShortDateString()
                    LblToDate.Text = frm.ToDate.ToShortDateString()
                    [base].GetTxns(frm.FromDate, frm.ToDate, DsQbData)
                Else
                    LblFromDate.Text = frm.FromRefN
                    LblToDate.Text = frm.ToRefN
                    [base].GetTxns(frm.FromRefN, frm.ToRefN, DsQbData)
                End If
            End If

            [base].Close()

            DsQbData.ItemList.UpdateTxnItems()

            ' All four tables are written over one open connection. Finally closes it even if an
            ' update throws, but AcceptChanges is then skipped and the changes stay pending.
            If DsQbData.HasChanges() Then
                Globals.DbConn.Open()
                Try
                    DASite.Update(DsQbData.Sites)
                    DACustomFields.Update(DsQbData.CustomFields)
                    DAItemList.Update(DsQbData.ItemList)
                    DAUom.Update(DsQbData.UOM)
                Finally
                    Globals.DbConn.Close()
                End Try

                ' Accepts changes in every table of the dataset, not only the four written above.
                DsQbData.AcceptChanges()
            End If

        End If

        ' Runs whether the dialog was accepted or cancelled.
        LoadSites()
    End Sub

    Private Sub GridList_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridList.SelectionChanged
        ' disableredraw is set while the site combo refilters the list, so the selection changes
        ' it causes do not each reload the detail.
        If disableredraw OrElse Tabs.SelectedIndex <> TabOrd.List Then Exit Sub
        LoadTxn()
    End Sub

    Private Sub LoadTxn()
        Dim row As DataRow = Nothing

        ' CurrentRow is Nothing when the grid has no current row; the exception turns that into a
        ' Nothing row, which loads a blank detail.
        Try
            row = CType(GridList.CurrentRow.DataBoundItem, DataRowView).Row
        Catch ex As Exception
            row = Nothing
        End Try

        LoadTxn(CType(row, QBData.TransactionRow))

        PanTxnStatus.Refresh()
    End Sub

    Private Sub LoadTxn(ByVal row As QBData.TransactionRow)
        ' A line item chosen for the previous transaction must not carry over.
        ItemRow = Nothing

        ' For a Nothing row, txn and the grid's current cell are cleared and the detail tab is
        ' disabled. Each label below then falls into its Catch, because reading a member of
        ' Nothing throws.
        If row Is Nothing Then
            If txn <> "" Then
                txn = ""
                GridList.CurrentCell = Nothing
            End If
            TabPageDetail.Enabled = False
        Else
            If txn <> row.TxnID() Then txn = row.TxnID()
        End If

        ' Called even when row is Nothing, so the packing slip data follows the current selection.
        [base].LoadPackingSlip(DsQbData, row, m_ShipDateSrc)

        ' The first Selector row records the loaded TxnID. AcceptChanges on that table keeps this
        ' bookkeeping from counting as a pending change in HasChanges and ScanLock.
        If DsQbData.Selector.Rows.Count > 0 Then
            DsQbData.Selector(0).TxnID() = txn
            DsQbData.Selector.AcceptChanges()
        End If

        ' Each field has its own Try, so a null column blanks only its own label.
        Try
            LblName.Text = row.Name
        Catch ex As Exception
            LblName.Text = ""
        End Try
        Try
            LblRefNum.Text = row.RefN
        Catch ex As Exception
            LblRefNum.Text = ""
        End Try
        Try
            LblStatus.Text = Globals.StatusToString(CType(row.Status, Globals.Status), "")
        Catch ex As Exception
            LblStatus.Text = ""
        End Try
        Try
            LblClass.Text = row._Class
        Catch ex As Exception
            LblClass.Text = ""
        End Try
        Try
            LblDate.Text = row.DDate.ToShortDateString()
        Catch ex As Exception
            LblDate.Text = ""
        End Try

        ' j is the next free Addr1 box. A line that throws, such as a null column on the typed
        ' row, does not advance j, so later lines move up. With Line1 and Line3 set and Line2
        ' null, boxes 0 and 1 get Line1 and Line3.
        Dim j As Integer = 0

        Try
            Addr1(j).Text = row.Addr1Line1()
            j += 1
        Catch ex As Exception
        End Try
        Try
            Addr1(j).Text = row.Addr1Line2()
            j += 1
        Catch ex As Exception
        End Try
        Try
            Addr1(j).Text = row.Addr1Line3()
            j += 1
        Catch ex As Exception
        End Try
        Try
            Addr1(j).Text = row.Addr1Line4()
            j += 1
        Catch ex As Exception
        End Try

        ' Builds the city, state and zip line, adding separators only when text already precedes
        ' them. Town, ST and 12345 give "Town, ST 12345"; a null city gives "ST 12345". If j is
        ' already past the last box, the first assignment throws and the line is skipped.
        Try
            Addr1(j).Text = ""
            j += 1

            If Not row.IsAddr1CityNull Then Addr1(j - 1).Text &= row.Addr1City()

            If Not row.IsAddr1StateNull Then
                If Addr1(j - 1).Text <> "" Then
                    Addr1(j - 1).Text &= ", " & row.Addr1State()
                Else
                    Addr1(j - 1).Text &= row.Addr1State()
                End If
            End If

            If Not row.IsAddr1ZipNull Then
                If Addr1(j - 1).Text <> "" Then
                    Addr1(j - 1).Text &= " " & row.Addr1Zip()
                Else
                    Addr1(j - 1).Text &= row.Addr1Zip()
                End If
            End If
        Catch ex As Exception
        End Try

        ' Blanks the remaining boxes so lines from the previous transaction do not linger.
        For i As Integer = j To Addr1.GetLength(0) - 1
            Addr1(i).Text = ""
        Next


        ' Addr2 is filled by the same scheme as Addr1.
        j = 0

        Try
            Addr2(j).Text = row.Addr2Line1()
            j += 1
        Catch ex As Exception
        End Try
        Try
            Addr2(j).Text = row.Addr2Line2()
            j += 1
        Catch ex As Exception
        End Try
        Try
            Addr2(j).Text = row.Addr2Line3()
            j += 1
        Catch ex As Exception
        End Try
        Try
            Addr2(j).Text = row.Addr2Line4()
            j += 1
        Catch ex As Exception
        End Try

        Try
            Addr2(j).Text = ""
            j += 1

            If Not row.IsAddr2CityNull Then Addr2(j - 1).Text &= row.Addr2City()

            If Not row.IsAddr2StateNull Then
                If Addr2(j - 1).Text <> "" Then
                    Addr2(j - 1).Text &= ", " & row.Addr2State()
                Else
                    Addr2(j - 1).Text &= row.Addr2State()
                End If
            End If

            If Not row.IsAddr2ZipNull Then
                If Addr2(j - 1).Text <> "" Then
                    Addr2(j - 1).Text &= " " & row.Addr2Zip()
                Else
                    Addr2(j - 1).Text &= row.Addr2Zip()
                End If
            End If
        Catch ex As Exception
        End Try

        For i As Integer = j To Addr2.GetLength(0) - 1
            Addr2(i).Text = ""
        Next

        SetDetailFilter()

        ' Reapplies the hide-cleared option to the new filter; any error is ignored.
        Try
            ChDetailHideCleared_CheckedChanged(ChDetailHideCleared, New EventArgs)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TabPageList_PageShow(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageList.PageShow
        ' The menu item mirrors the button while the list is shown and is disabled again on hide.
        MuGetTxns.Enabled = BtGetTxns.Enabled
        'Use this to refresh the DGV if it screws up from being under a dropdown in the Detail Tab
        GridList.ScrollBars = ScrollBars.None
        GridList.ScrollBars = ScrollBars.Both
        ' Leaving the detail tab drops the chosen line item.
        ItemRow = Nothing
    End Sub

    Private Sub TabPageList_PageHide(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageList.PageHide
        MuGetTxns.Enabled = False
    End Sub

    Private Sub CmbSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSite.SelectedIndexChanged
        Dim site As String = String.Empty
        Try
            ' SelectedIndex of -1 throws here, leaving site empty, which selects no site.
            site = CmbSite.GetItemText(CmbSite.Items(CmbSite.SelectedIndex))
        Catch ex As Exception
        End Try

        If Not String.IsNullOrEmpty(site) Then
            ' The displayed text is mapped to a site id before it is saved and applied.
            site = DsQbData.Sites.SiteId(site)
        Else
            site = String.Empty
        End If

        My.Settings.LastSite = site
        Me.Cursor = Cursors.WaitCursor
        ' The current column is kept so the same column of the loaded order can be made current
        ' after refiltering.
        Dim col As DataGridViewColumn = If(GridList.CurrentCell Is Nothing, Nothing, GridList.CurrentCell.OwningColumn)
        ' Stops SelectionChanged from calling LoadTxn for each row move during the refilter;
        ' LoadTxn runs once below instead.
        disableredraw = True
        [base].SetInvSite(DsQbData, site)
        ' The statuses it accepts take the orders out of DVList and back, which moves the current
        ' row: the loaded order is made current again while the list still shows it.
        Dim cell As DataGridViewCell = FindGridCell(GridList, col, DsQbData.Transaction.FindByTxnID(txn))
        If cell IsNot Nothing Then GridList.CurrentCell = cell
        disableredraw = False
        Me.Cursor = Cursors.Default

        LoadTxn()

        LblDetailSite.Text = [base].InvSiteName()
    End Sub

#End Region

#Region " Windows, Detail Form Code "

    Private Sub GridDetail_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridDetail.CellClick
        ' Only the button column on data rows scans; the header row has index -1. The quantity
        ' comes from NUDDetail.
        If e.ColumnIndex = GridDetail.Columns.IndexOf(DGCDetailButton) AndAlso e.RowIndex >= 0 Then
            Try
                DoScan(CType(CType(GridDetail.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, QBData.TxnLineTotalRow))
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub GridDetail_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridDetail.SelectionChanged
        If Tabs.SelectedTab Is TabPageDetail Then
            Try
                ' ItemRow follows the selected detail line only while the detail tab is shown;
                ' focus returns to the scan box for the next scan.
                ItemRow = CType(CType(GridDetail.CurrentRow.DataBoundItem, DataRowView).Row, QBData.TxnLineTotalRow)
            Catch ex As Exception
                ItemRow = Nothing
            End Try
            TxtScanCode.Focus()
        End If
    End Sub

    Private Sub DVDetail_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DVDetail.ListChanged
        ' The tab is enabled only when lines are visible and the status label does not show the
        ' checked-out text. This compares display strings, so it depends on StatusToString
        ' returning the same text for both.
        TabPageDetail.Enabled = (DVDetail.Count <> 0 AndAlso LblStatus.Text <> Globals.StatusToString(Globals.Status.CheckedOut, ""))
    End Sub

    Private Sub RbDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbDetailAdd.CheckedChanged, RBDetailRemove.CheckedChanged
        Try
            ' The button caption is "+" in add mode and "-" in remove mode; it is set only when it
            ' differs.
            If (DGCDetailButton.Text = "+") <> RbDetailAdd.Checked Then DGCDetailButton.Text = CType(IIf(RbDetailAdd.Checked, "+", "-"), String)
        Catch ex As Exception
        End Try
        NUDDetail.Focus()
    End Sub

    Private Sub TxtScanCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtScanCode.GotFocus
        TxtScanCode.SelectAll()
        ' With ScSerial set, focus moves on to the quantity box whenever it is visible.
        If My.Settings.ScSerial AndAlso NUDDetail.Visible Then NUDDetail.Focus()
    End Sub

    Private Sub TxtScanCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScanCode.KeyPress
        Select Case e.KeyChar
            ' Enter submits the scan; a following line feed is swallowed so it is never typed into
            ' the box.
            Case ControlChars.Cr
                DoScan(TxtScanCode.Text)
                e.Handled = True
            Case ControlChars.Lf
                e.Handled = True
        End Select
    End Sub

    Private Sub DoScan(ByVal ScanCode As String)
        TxtScanCode.SelectAll()
        ' A quantity barcode only sets the quantity for the next scan and matches no line.
        If ParseQtyBarcode(ScanCode) Then Exit Sub

        Dim row() As QBData.TxnLineTotalRow = Nothing

        ' Doubles single quotes so the code stays one string literal in the DataTable.Select
        ' expression.
        Dim PScan As String = ScanCode.Replace("'", "''")

        ' Tries barcode, then Name, then SName, always within the loaded transaction; the first
        ' row of the first match is used.
        row = CType(DsQbData.TxnLineTotal.Select("TxnID = '" & txn & "' AND Barcode = '" & PScan & "'"), QBData.TxnLineTotalRow())
        If row.Length = 0 Then
            row = CType(DsQbData.TxnLineTotal.Select("TxnID = '" & txn & "' AND Name = '" & PScan & "'"), QBData.TxnLineTotalRow())
            If row.Length = 0 Then
                row = CType(DsQbData.TxnLineTotal.Select("TxnID = '" & txn & "' AND SName = '" & PScan & "'"), QBData.TxnLineTotalRow())
                If row.Length = 0 Then
                    AddErrorMessage("Could Not Find " & ScanCode, ScanErrorCode.ScanNotFound)
                    Exit Sub
                End If
            End If
        End If

        Try
            ' Moves the grid to the matched line; if the line is filtered out, the selection stays
            ' where it was.
            GridDetail.CurrentCell = FindGridCell(GridDetail, DGCDetailName, row(0))
        Catch ex As Exception
        End Try

        DoScan(row(0))
    End Sub

    ''' <summary>
    ''' Returns the first cell in column c whose text equals value, or Nothing.
    ''' </summary>
    Private Function FindGridCell(ByVal g As DataGridView, ByVal c As DataGridViewColumn, ByVal value As String) As DataGridViewCell
        Dim ci As Int32 = g.Columns.IndexOf(c)

        For Each row As DataGridViewRow In g.Rows
            If row.Cells(ci).Value.ToString() = value Then Return row.Cells(ci)
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Matches by DataRow identity. Rows with no bound DataRowView throw and are skipped, and
    ''' Nothing is returned when drow is not among the shown rows.
    ''' </summary>
    Private Function FindGridCell(ByVal g As DataGridView, ByVal c As DataGridViewColumn, ByVal drow As DataRow) As DataGridViewCell
        For Each row As DataGridViewRow In g.Rows
            Try
                If CType(row.DataBoundItem, DataRowView).Row Is drow Then Return row.Cells(g.Columns.IndexOf(c))
            Catch ex As Exception
            End Try
        Next

        Return Nothing
    End Function

    Private Function ParseQtyBarcode(ByVal Scan As String) As Boolean
        If Not m_QtyBarcode Then Return False
        ' The text between the prefix and suffix must be numeric. If m_QtyBegin were "Q" and
        ' m_QtyEnd "#", "Q12#" gives 12, which is put in NUDDetail clamped to its range. Returning
        ' True tells the caller the scan was used.
        If Scan.StartsWith(m_QtyBegin) AndAlso _
        Scan.EndsWith(m_QtyEnd) AndAlso _
        IsNumeric(Scan.Substring(m_QtyBegin.Length, Scan.Length - m_QtyBegin.Length - m_QtyEnd.Length)) Then
            TxtScanCode.Text = CStr(CDbl(Scan.Substring(m_QtyBegin.Length, Scan.Length - m_QtyBegin.Length - m_QtyEnd.Length)))
            NUDDetail.Value = Math.Min(Math.Max(CDec(TxtScanCode.Text), NUDDetail.Minimum), NUDDetail.Maximum)
            TxtScanCode.SelectAll()
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub DoScan(ByVal row As QBData.TxnLineTotalRow, ByVal NQty As Double)
        TxtScanCode.Text = row.Name
        TxtScanCode.SelectAll()

        ' On the detail tab, a line-item row is not counted here; it is handed to the line items
        ' tab through ItemRow.
        If Tabs.SelectedTab Is TabPageDetail AndAlso row.IsLineItem([base].LIMode) Then
            ItemRow = row
            Tabs.SelectedTab = TabPageLineItems
            Exit Sub
        End If

        Dim TScanQty As Double = row.ScanQty
        ' PrevQty counts toward the limit unless m_UpdateType is Abs.
        If m_UpdateType <> UpdateType.Abs Then TScanQty += row.PrevQty

        ' In remove mode the same quantity is applied negatively.
        If RBDetailRemove.Checked Then NQty = -NQty

        ' On a non-negative line a removal may not take the total below zero. With ScanQty 2,
        ' PrevQty 1 (not Abs) and a removal of 5, the total is 3 - 5 = -2, so an error is logged
        ' and nothing is recorded. On a negative line, going above zero logs an error but the scan
        ' is still recorded.
        If row.LineQty >= 0 Then
            If TScanQty + NQty < 0 Then
                AddErrorMessage(row.Name, "Could Not Remove " & CStr(-NQty) & " Items", ScanErrorCode.Remove)
                Exit Sub
            End If
        Else
            If TScanQty + NQty > 0 Then
                AddErrorMessage(row.Name, CStr(NQty) & " Items Added to Negative Line", ScanErrorCode.Add)
            End If
        End If

        AddScan(row, NQty)
    End Sub

    ''' <summary>
    ''' Reads the quantity, then resets the box to 1 so each scan defaults to one; a zero or
    ''' unreadable value counts as 1.
    ''' </summary>
    Private Function GetNUDDetailQty() As Double
        Dim NQty As Double
        Try
            NQty = Convert.ToDouble(NUDDetail.Value)
        Catch ex As Exception
        End Try
        NUDDetail.Value = 1
        If NQty = 0 Then NQty = 1
        Return NQty
    End Function

    Private Sub DoScan(ByVal row As QBData.TxnLineTotalRow)
        DoScan(row, GetNUDDetailQty)
    End Sub

    Private Sub AddErrorMessage(ByVal desc As String, ByVal type As ScanErrorCode)
        AddErrorMessage(Nothing, Nothing, desc, type)
    End Sub

    Private Sub AddErrorMessage(ByVal item As String, ByVal desc As String, ByVal type As ScanErrorCode)
        AddErrorMessage(item, Nothing, desc, type)
    End Sub

    Private Sub AddErrorMessage(ByVal item As String, ByVal value As String, ByVal desc As String, ByVal type As ScanErrorCode)
        ' Three beeps mark an error, against the single beep of a good scan.
        If Beeps Then
            Globals.PCBeep()
            Globals.PCBeep()
            Globals.PCBeep()
        End If
        ' The error is tied to the loaded transaction and starts as Pending.
        DsQbData.ScanErrors.AddScanErrorsRow(txn, item, CByte(ScanErrorStatus.Pending), desc, CByte(type), value)
        ScanLock = DsQbData.HasChanges
    End Sub

    Private Sub AddScan(ByVal row As QBData.TxnLineTotalRow, ByVal qty As Double)

        Dim ErrorOverRow As QBData.ScanErrorsRow = Nothing

        ' Looks for an existing Over error for this item. Indexing an empty result throws, which
        ' leaves ErrorOverRow as Nothing.
        Try
            ErrorOverRow = CType(DsQbData.ScanErrors.Select("TxnID = '" & txn & "' AND ItemName = '" & row.Name.Replace("'", "''") & "' AND Type = " & ScanErrorCode.Over)(0), QBData.ScanErrorsRow)
        Catch
        End Try

        If [base].HasPackingSlip Then
            ' The packing slip line for the same item and unit gets the same quantity.
            Dim psrow As QBData.PackSlipLinesRow = DsQbData.PackSlipLines.FindBy_ItemUnits(row.Name, row.Unit)
            psrow.ScanQty += qty
        End If
        row.ScanQty += qty

        AddSiteLineScan(row, qty)

        [base].SetLineStatus(row)

        If Beeps Then Beep()

        ' An item gets at most one Over error; when the line drops out of Over, its existing error
        ' is deleted.
        If row.Status = ScanStatus.Over Then
            If ErrorOverRow Is Nothing Then AddErrorMessage(row.Name, "Line Is Over", ScanErrorCode.Over)
        ElseIf ErrorOverRow IsNot Nothing Then
            ErrorOverRow.Delete()
        End If
    End Sub

    Private Sub AddSiteLineScan(ByVal row As QBData.TxnLineTotalRow, ByVal qty As Double)
        ' qty is converted to base units; each TxnLine converts back with its own Conversion.
        qty *= row.Conversion

        ' With no site set, the scan is spread over all lines of the item. Each line but the last
        ' is filled up to what it has left, and the last takes the rest, including any excess.
        ' Lines with nothing left are skipped. A line that can take all that remains stops the
        ' loop and keeps i on itself.
        If String.IsNullOrEmpty([base].InvSite()) Then
            Dim rows() As QBData.TxnLineRow = DsQbData.TxnLine.FindRows(row.TxnID(), row.Name())

            If rows.Length > 0 Then
                Dim i As Int32
                Dim rqty As Double
                ' If the loop runs to the end, i is left at rows.Length - 1, so the last row gets
                ' the remainder; a single row skips the loop with i at 0.
                For i = 0 To rows.Length - 2
                    ' Remaining quantity on this line in base units. With conversions of 1 and
                    ' lines with 3 left (1 scanned) and 5 left, a scan of 4 puts 2 on the first
                    ' line and 2 on the last.
                    rqty = (rows(i).RemQty() - rows(i).ScanQty()) * rows(i).Conversion()
                    If rqty = 0 Then Continue For
                    If rows(i).LineQty() >= 0 AndAlso rqty >= qty Then Exit For
                    If rows(i).LineQty() <= 0 AndAlso rqty <= qty Then Exit For

                    rows(i).ScanQty += rqty / rows(i).Conversion
                    qty -= rqty

                    [base].SetLineStatus(rows(i))
                Next
                rows(i).ScanQty += qty / rows(i).Conversion
                [base].SetLineStatus(rows(i))
            End If
        Else
            ' row1 is this site's line. row2 is the unknown-site line, used only when
            ' ShowUnknownSite is on and it is a different row.
            Dim row1 As QBData.TxnLineRow = DsQbData.TxnLine.FindRow(row.TxnID, row.Name, [base].InvSite())
            Dim row2 As QBData.TxnLineRow = Nothing
            If [base].ShowUnknownSite Then
                row2 = DsQbData.TxnLine.FindRow(row.TxnID, row.Name, String.Empty)
                If row1 Is row2 Then row2 = Nothing
            End If

            ' With no line for the site, everything goes to the unknown-site line. If neither line
            ' exists, no TxnLine is updated.
            If row1 Is Nothing Then
                If row2 IsNot Nothing Then
                    row2.ScanQty += qty / row2.Conversion
                    [base].SetLineStatus(row2)
                End If
            Else
                Dim rqty As Double = (row1.RemQty - row1.ScanQty) * row1.Conversion

                ' row1 takes the whole scan when there is no row2 or it has room. Otherwise row1
                ' is filled to what it has left and the excess goes to row2: with 2 left and a
                ' scan of 5, row1 gets 2 and row2 gets 3.
                If row2 Is Nothing OrElse _
                    ((row1.LineQty >= 0 AndAlso rqty >= qty) OrElse (row1.LineQty <= 0 AndAlso rqty <= qty)) Then
                    row1.ScanQty += qty / row1.Conversion
                Else
                    row1.ScanQty += rqty / row1.Conversion
                    qty -= rqty
                    row2.ScanQty += qty / row2.Conversion
                    [base].SetLineStatus(row2)
                End If

                [base].SetLineStatus(row1)
            End If
        End If
    End Sub

    Private Sub GridErrors_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridErrors.CellClick
        If e.RowIndex < 0 Then Exit Sub

        If e.RowIndex >= GridErrors.Rows.Count Then Exit Sub

        Dim s As String = String.Empty
        Try
            Dim row As QBData.ScanErrorsRow = CType(CType(GridErrors.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, QBData.ScanErrorsRow)
            Try
                s = row.ItemName
            Catch ex As Exception

            End Try
            Try
                ' The message title is the item name and the value, joined by " - " when both
                ' exist.
                If s <> "" Then s &= " - "
                s &= row.Value
            Catch ex As Exception

            End Try
            ' OK marks the error cleared; Cancel leaves it pending.
            If MsgBox(row.Desc, MsgBoxStyle.OkCancel, s) = MsgBoxResult.Ok Then
                row.Status = CByte(ScanErrorStatus.Cleared)
            End If
            row = Nothing
        Catch ex As Exception

        End Try

        TxtScanCode.Focus()
    End Sub

    Private Sub DVScanChanges_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DVScanChanges.ListChanged, DVScanErrors.ListChanged
        ' Either view changing re-evaluates ScanLock from the dataset's pending changes.
        ScanLock = DsQbData.HasChanges
    End Sub

#End Region

End Class
