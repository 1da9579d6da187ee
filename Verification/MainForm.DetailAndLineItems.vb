' Drives the detail scanning tab, the line-item (serial and lot) tab and the save step that runs
' when a transaction is finished. Scanner text arrives on a serial-port thread and is marshalled
' to the UI thread. It is buffered in portout and split on CR LF, either at once or after a timer
' countdown, then routed to DoScan on the detail tab or to the line-item Enter handler. ItemRow
' holds the selected transaction line, and setting it rebuilds the line-item filters, view mode
' and cached quantities. ScanLITextChanged and BtLIDelete_Click compare those cached quantities
' with the item's counts to add item-level scans and raise or drop the LIOver error. BtDone_Click
' refuses while pending errors remain, then ReportAndProcessUpdates reports, saves, writes changed
' tables to the database and accepts all changes.
Imports Verification.QBData
Imports BausRapiLib.BausRapi
Imports BausRapiLib.BausRapiException
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO.Ports
Imports System.Drawing.Printing

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Detail Grid"


    ''' <summary>
    ''' Binds the scan views to the line totals and errors, turns the shared scanner port on, then
    ''' tries to reselect the previous item by name; if that lookup throws, it falls back to the
    ''' first grid row and takes ItemRow from whatever row is current, or Nothing when the grid is
    ''' empty.
    ''' </summary>
    Private Sub TabPageDetail_PageShow(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageDetail.PageShow
        DVScanChanges.Table = DsQbData.TxnLineTotal
        DVScanErrors.Table = DsQbData.ScanErrors
        TxtScanCode.Focus()
        ScannerOn(ComScannerDetail) = True

        If ItemRow IsNot Nothing Then
            Try
                GridDetail.CurrentCell = FindGridCell(GridDetail, DGCDetailName, ItemRow.Name)
            Catch ex As Exception
                Try
                    GridDetail.CurrentCell = GridDetail.Rows(0).Cells(0)
                Catch ex2 As Exception
                End Try
                Try
                    ItemRow = CType(CType(GridDetail.CurrentRow.DataBoundItem, DataRowView).Row, TxnLineTotalRow)
                Catch ex2 As Exception
                    ItemRow = Nothing
                End Try
                TxtScanCode.Focus()
            End Try
        Else
            Try
                ItemRow = CType(CType(GridDetail.CurrentRow.DataBoundItem, DataRowView).Row, TxnLineTotalRow)
            Catch ex As Exception
                ItemRow = Nothing
            End Try
            TxtScanCode.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Both tabs read the same port, so the scanner stays on when the tab being switched to is the
    ''' line-item tab.
    ''' </summary>
    Private Sub TabPageDetail_PageHide(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageDetail.PageHide
        DVScanChanges.Table = Nothing
        DVScanErrors.Table = Nothing
        If Not Tabs.SelectedTab Is TabPageLineItems Then
            ScannerOn(ComScannerDetail) = False
        End If
    End Sub

    ''' <summary>
    ''' Rolls back every unsaved change in the whole dataset, not just the current item, and
    ''' ScanLock is recomputed from HasChanges after the rollback.
    ''' </summary>
    Private Sub BtCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtCancel.Click
        RbDetailAdd.Checked = True
        DsQbData.RejectChanges()
        ScanLock = DsQbData.HasChanges
        TxtScanCode.Focus()
    End Sub

    Private Sub BtDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtDone.Click
        TxtScanCode.Focus()
        ' Select returns an array, so a length of zero means no error for any transaction is still
        ' pending.
        If DsQbData.ScanErrors.Select("Status = " & CStr(ScanErrorStatus.Pending)).GetLength(0) <> 0 Then
            MsgBox("Not All Errors Have Been Cleared", MsgBoxStyle.Information, base.ProgramName)
        Else

            RbDetailAdd.Checked = True
            ReportAndProcessUpdates()
            ' ReportAndProcessUpdates ends with AcceptChanges, so HasChanges and therefore
            ' ScanLock are read after the save.
            ScanLock = DsQbData.HasChanges
            TxtScanCode.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Each chunk is appended to portout. With m_BreakCRLF the buffer is processed at once;
    ''' otherwise the countdown is reset to 10 ticks, so processing happens only once 10 ticks pass
    ''' with no new chunk.
    ''' </summary>
    Private Sub ComScannerDetailIn(ByVal s As String)
        portout &= s
        If m_BreakCRLF Then
            If Tabs.SelectedTab Is TabPageLineItems Then
                LISendScan()
            Else
                DetailSendScan()
            End If
        Else
            counter = 10
            DetailScanTimer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' DataReceived fires on a serial-port thread, so the text is read there and handed to
    ''' ComScannerDetailIn through Invoke, because that code touches form controls. Events other
    ''' than character data are ignored.
    ''' </summary>
    Private Sub ComScannerDetail_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles ComScannerDetail.DataReceived
        If e.EventType = SerialData.Chars Then
            Dim s As String = DirectCast(sender, SerialPort).ReadExisting
            If Me.InvokeRequired Then
                Me.Invoke(New CIdel(AddressOf ComScannerDetailIn), New Object() {s})
            Else
                Call ComScannerDetailIn(s)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only pieces followed by CR LF are complete scans. For portout "A1" CR LF "B2" CR LF "C", the
    ''' split gives {"A1","B2","C"}; A1 and B2 are scanned and "C" stays buffered. After the loop i
    ''' equals the last index, and when there is no CR LF the loop does not run and i stays 0.
    ''' </summary>
    Private Sub DetailSendScan()
        Dim i As Integer
        Dim x() As String
        x = Split(portout, vbCrLf)

        For i = 0 To x.GetLength(0) - 2
            DoScan(x(i))
        Next
        portout = x(i)
        ' Chr(6) is the ASCII ACK control byte, written back to the scanner after each flush when
        ' acknowledgements are enabled.
        If m_SendAck Then
            ComScannerDetail.Write(Chr(6))
        End If

    End Sub

    ''' <summary>
    ''' The timer is stopped during each tick and restarted only while counter is not yet zero, so
    ''' the flush runs once; it goes to whichever tab is selected at that moment.
    ''' </summary>
    Private Sub DetailScanTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailScanTimer.Tick
        sender.Enabled = False
        counter -= 1
        If counter = 0 Then
            If Tabs.SelectedTab Is TabPageLineItems Then
                LISendScan()
            Else
                DetailSendScan()
            End If
        Else
            sender.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Both filters keep only rows of the current txn whose Value is null; when checked, the filter
    ''' also keeps only pending errors and the status column hides non-scan entries.
    ''' </summary>
    Private Sub ChDetailHideCleared_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChDetailHideCleared.CheckedChanged
        If sender.checked Then
            DVDetailErrors.RowFilter = "TxnID = '" & txn & "' AND Value Is Null AND Status = " & CStr(ScanErrorStatus.Pending)
            DGCDetailErrorsStatus.ShowNonScan = False
        Else
            DVDetailErrors.RowFilter = "TxnID = '" & txn & "' AND Value Is Null"
            DGCDetailErrorsStatus.ShowNonScan = True
        End If
        If TxtScanCode.Visible Then TxtScanCode.Focus()
    End Sub

    Private Sub PanDetailQty_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanDetailQty.VisibleChanged
        If PanDetailQty.Visible Then
            ' The Left comparison stops a second shift when the event repeats. With a quantity
            ' panel 60 wide, the scan panel moves right by 68 and shrinks by 68, and hiding the
            ' quantity panel reverses this.
            If PanDetailQty.Left = PanScanCode.Left Then
                PanScanCode.Left += (PanDetailQty.Width + 8)
                PanScanCode.Width -= (PanDetailQty.Width + 8)
            End If
        ElseIf PanDetailQty.Left <> PanScanCode.Left Then
            PanScanCode.Left = PanDetailQty.Left
            PanScanCode.Width += (PanDetailQty.Width + 8)
        End If
    End Sub

#End Region
#Region "Line Item Grid"

    ''' <summary>
    ''' When line-item mode is disabled, the setter only disables the tab and returns without
    ''' storing the value or refreshing anything. Otherwise it stores the row, or Nothing, and then
    ''' always rebuilds the filters and refreshes the quantity column and the cached totals.
    ''' </summary>
    Private Property ItemRow() As TxnLineTotalRow
        Get
            Return m_ItemRow
        End Get
        Set(ByVal value As TxnLineTotalRow)
            If base.LIMode.IsDisabled Then
                TabPageLineItems.Enabled = False
                Return
            End If
            If value Is Nothing Then
                m_ItemRow = Nothing
                RowView.Data = Nothing
                TabPageLineItems.Enabled = False
            Else
                m_ItemRow = value


                ' m_ItemRow must be set before SetLIViewMode, because checking a radio button
                ' fires handlers that read and update m_ItemRow.
                RowView.Data = value
                TabPageLineItems.Enabled = True

                If base.HasSites AndAlso Not String.IsNullOrEmpty(base.InvSiteName) Then
                    LblLIItemName.Text = m_ItemRow.Name & " @ " & base.InvSiteName
                Else
                    LblLIItemName.Text = m_ItemRow.Name
                End If
                SetLIViewMode()
            End If
            SetLIFilter()
            ShowQtyChanged(Me, EventArgs.Empty)
            DsQbData_LIQtyChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Builds a filter such as TxnID = 'T1' AND _Item = 'O''Brien', with quotes doubled, followed
    ''' by the site filter; with no item it becomes TxnID = '' plus the site filter. The view and
    ''' the error filter are refreshed only when the text actually changes.
    ''' </summary>
    Private Sub SetLIFilter()

        Dim s As New StringBuilder("TxnID = '")
        If Me.m_ItemRow IsNot Nothing Then
            s.Append(m_ItemRow.TxnID)
            s.Append("' AND _Item = '")
            s.Append(m_ItemRow.Name.Replace("'", "''"))
        End If
        s.Append("'")
        s.Append(base.InvSiteFilter)
        If DVLineItem.RowFilter <> s.ToString Then
            DVLineItem.RowFilter = s.ToString
            SetLIErrorFilter()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same pattern against the errors table's ItemName column and adds the pending-status
    ''' test when cleared errors are hidden; any failure leaves the previous filter in place.
    ''' </summary>
    Private Sub SetLIErrorFilter()
        Try

            Dim s As New StringBuilder("TxnID = '")
            If Me.m_ItemRow IsNot Nothing Then
                s.Append(m_ItemRow.TxnID)
                s.Append("' AND ItemName = '")
                s.Append(m_ItemRow.Name.Replace("'", "''"))
            End If
            s.Append("'")

            If ChLIHideCleared.Checked Then
                s.Append(" AND Status = ")
                s.Append(CStr(ScanErrorStatus.Pending))
            End If

            If DVLIErrors.RowFilter <> s.ToString Then
                DVLIErrors.RowFilter = s.ToString

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lot mode wins when an item carries both flags and both modes are enabled; anything else
    ''' falls back to no detail. m_ItemRow must not be Nothing here.
    ''' </summary>
    Private Sub SetLIViewMode()
        If m_ItemRow.HasLot AndAlso base.LIMode.IsLot Then
            RBLILot.Checked = True
        ElseIf m_ItemRow.HasSerial AndAlso base.LIMode.IsSerial Then
            RBLISerial.Checked = True
        Else
            RBLINone.Checked = True
        End If
    End Sub
    Private Sub NUDLIQty_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUDLIQty.VisibleChanged
        Label4.Visible = DirectCast(sender, Control).Visible
    End Sub
    ''' <summary>
    ''' Adding is re-enabled on every hide and show so the checkbox never carries over between
    ''' visits.
    ''' </summary>
    Private Sub TabPageLineItems_PageHide(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageLineItems.PageHide
        ChLIDisableAdding.Checked = False
        DVScanChanges.Table = Nothing
        DVScanErrors.Table = Nothing
        If Not Tabs.SelectedTab Is TabPageDetail Then
            ScannerOn(ComScannerDetail) = False
        End If
    End Sub
    Private Sub TabPageLineItems_PageShow(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageLineItems.PageShow
        ChLIDisableAdding.Checked = False
        ' The scan-changes view now follows LineDetailData, and the quantity resets to 1 for the
        ' first scan.
        DVScanChanges.Table = DsQbData.LineDetailData
        DVScanErrors.Table = DsQbData.ScanErrors
        NUDLIQty.Value = 1
        TxtLIScan.Text = String.Empty
        SetLIFocus()
        ScannerOn(ComScannerDetail) = True

    End Sub

    ''' <summary>
    ''' Any failure, such as no selected row, disables Delete.
    ''' </summary>
    Private Sub GridLineItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridLineItem.SelectionChanged

        Try
            SelectLineItemRow(CType(CType(GridLineItem.SelectedRows(0).DataBoundItem, DataRowView).Row, LineDetailDataRow))
        Catch ex As Exception
            SelectLineItemRow(Nothing)
        End Try

    End Sub
    Private Sub SelectLineItemRow(ByVal row As LineDetailDataRow)
        If row Is Nothing Then
            BtLIDelete.Enabled = False
        Else
            BtLIDelete.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Empty text is ignored. In lot mode a quantity barcode only sets the quantity and is not
    ''' recorded as a value. Otherwise the value is looked up for this item, txn and site: a new
    ''' value is added with the entered quantity in lot mode or with 1 otherwise, mirrored to the
    ''' packing slip. A repeated lot value adds to its quantity, and a repeated serial value raises
    ''' an LIExisits error.
    ''' </summary>
    Private Sub ScanLITextChanged(ByVal scan As String)

        If scan.Length = 0 Then Return

        If base.LIMode.IsLot AndAlso ParseLIQtyBarcode(scan) Then Return

        Dim row As LineDetailDataRow = Nothing
        Dim scanqty As Double = getliqty()
        Try 'get item level if that exists for the scan code
            row = DsQbData.LineDetailData.FindBy_ItemTxnIDValueSite(ItemRow.Name, ItemRow.TxnID, scan, base.InvSite)
        Catch ex As Exception
        End Try


        If row Is Nothing Then
            ' A quantity of zero or less adds no new row.
            If scanqty > 0 Then
                If RBLILot.Checked Then
                    DsQbData.LineDetailData.AddLineDetailDataRow( _
                         ItemRow.Name, _
                         scanqty, _
                         Date.Now, _
                         txn, _
                         scan, _
                         LblRefNum.Text, _
                         LblName.Text, _
                         LblClass.Text, _
                         False, _
                         base.InvSite, _
                         DsQbData.Sites.SiteName(base.InvSite), 0)
                    If base.HasPackingSlip Then
                        DsQbData.PackSlipLIDetail.AddPackSlipLIDetailRow( _
                            ItemRow.Name, _
                            scan, _
                            scanqty)
                    End If
                Else
                    DsQbData.LineDetailData.AddLineDetailDataRow( _
                        ItemRow.Name, _
                        1, _
                        Date.Now, _
                        txn, _
                        scan, _
                        LblRefNum.Text, _
                        LblName.Text, _
                        LblClass.Text, _
                        False, _
                        base.InvSite, _
                        DsQbData.Sites.SiteName(base.InvSite), 0)
                    If base.HasPackingSlip Then
                        DsQbData.PackSlipLIDetail.AddPackSlipLIDetailRow(ItemRow.Name, scan, 1)
                    End If
                End If
            End If
        Else
            If RBLILot.Checked Then
                row.Qty += scanqty
                If base.HasPackingSlip Then
                    Dim q As PackSlipLIDetailRow = DsQbData.PackSlipLIDetail.FindBy_ItemValue(ItemRow.Name, scan)
                    If q Is Nothing Then
                        DsQbData.PackSlipLIDetail.AddPackSlipLIDetailRow(ItemRow.Name, scan, scanqty)
                    Else
                        q.Qty += scanqty
                    End If
                End If
            Else
                AddErrorMessage(ItemRow.Name, row.Value, "This Serial Number Has Already Been Scanned", ScanErrorCode.LIExisits)
            End If
        End If


        ' m_changedLIQty is the value last cached by DsQbData_LIQtyChanged. For example, ScanQty 3
        ' against 5 changed detail units calls DoAddItemLevel(2), so item-level scans follow the
        ' serial or lot count.
        If ItemRow.ScanQty < m_changedLIQty Then
            DoAddItemLevel(m_changedLIQty - ItemRow.ScanQty)
        End If

        Dim err As ScanErrorsRow = Nothing
        Try
            ' Looks up the existing LIOver error for this item, so at most one is kept. Select
            ' returns an empty array when none exists, and the exception leaves err as Nothing.
            err = DsQbData.ScanErrors.Select("TxnID = '" & txn & "' AND ItemName = '" & ItemRow.Name.Replace("'", "''") & "' AND Type = " & ScanErrorCode.LIOver)(0)
        Catch ex As Exception

        End Try


        ' For example, ScanQty 4 plus PrevQty 0 against 5 detail units raises the error once.
        ' Reaching 5 or more deletes it.
        If ItemRow.ScanQty + ItemRow.PrevQty < m_curLIQty Then
            If err Is Nothing Then
                AddErrorMessage(ItemRow.Name, "This Item Has More Serial or Lot Numbers Than Items Scanned", ScanErrorCode.LIOver)
            End If
        Else
            If Not err Is Nothing Then
                err.Delete()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs only in auto-prompt mode while adding is not disabled. The level is ScanQty, plus
    ''' PrevQty unless updates are absolute. On a non-negative line, a level of 1 with qty -3 would
    ''' give -2, so a Remove error is logged and nothing changes. On a negative line, going above
    ''' zero logs an Add error but the scan is still added.
    ''' </summary>
    Private Sub DoAddItemLevel(ByVal qty As Double)
        If base.LIMode.IsAutoPrompt AndAlso Not ChLIDisableAdding.Checked Then


            Dim lvl As Double = ItemRow.ScanQty
            If m_UpdateType <> UpdateType.Abs Then lvl += ItemRow.PrevQty

            NUDDetail.Value = 1
            If ItemRow.LineQty >= 0 Then
                If lvl + qty < 0 Then
                    AddErrorMessage(ItemRow.Name, "Could Not Remove " & CStr(-qty) & " Items", ScanErrorCode.Remove)
                    Exit Sub
                End If
            Else
                If lvl + qty > 0 Then
                    AddErrorMessage(ItemRow.Name, CStr(qty) & " Items Added to Negative Line", ScanErrorCode.Add)
                End If
            End If
            AddScan(ItemRow, qty)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when quantity barcodes are on and the scan is m_QtyBegin, then a number,
    ''' then m_QtyEnd; for example, with markers "Q" and "/", the scan "Q12/" sets the text and box
    ''' to 12.
    ''' </summary>
    Private Function ParseLIQtyBarcode(ByVal Scan As String) As Boolean
        If m_QtyBarcode Then
            If Scan.StartsWith(m_QtyBegin) AndAlso Scan.EndsWith(m_QtyEnd) AndAlso IsNumeric(Scan.Substring(m_QtyBegin.Length, Scan.Length - m_QtyBegin.Length - m_QtyEnd.Length)) Then

                TxtLIScan.Text = CStr(CDbl(Scan.Substring(m_QtyBegin.Length, Scan.Length - m_QtyBegin.Length - m_QtyEnd.Length)))
                ' A number outside the box's range is taken at its nearest limit, as the box takes
                ' typed text.
                NUDLIQty.Value = Math.Min(Math.Max(CDec(TxtLIScan.Text), NUDLIQty.Minimum), NUDLIQty.Maximum)
                Return True
            End If
            Return False
        End If
        Return False
    End Function
    ''' <summary>
    ''' Falls back to 1 if the box's value cannot be converted.
    ''' </summary>
    Private Function getliqty() As Double
        Try
            Return Convert.ToDouble(NUDLIQty.Value)
        Catch ex As Exception
            Return 1
        End Try
    End Function
    Private Sub TxtListValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLIFocus()
    End Sub
    ''' <summary>
    ''' Enter submits the trimmed text and selects it so the next scan replaces it; a line feed is
    ''' swallowed so a CR LF from a scanner does not submit twice.
    ''' </summary>
    Private Sub TxtLIScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtLIScan.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                ScanLITextChanged(TxtLIScan.Text.Trim)
                TxtLIScan.SelectAll()
                e.Handled = True
            Case ControlChars.Lf
                e.Handled = True
            Case Else
        End Select
    End Sub
    Private Sub ChLIHideCleared_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChLIHideCleared.CheckedChanged
        SetLIErrorFilter()
        If TxtScanCode.Visible Then TxtScanCode.Focus()
    End Sub

    ''' <summary>
    ''' The caption is built as "ItemName - Value", and each part is guarded separately because
    ''' either column can be null on a typed row. Choosing OK marks the error Cleared.
    ''' </summary>
    Private Sub GridLIErrors_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridLIErrors.CellClick
        If e.RowIndex >= 0 AndAlso e.RowIndex < GridLIErrors.Rows.Count Then
            Dim caption As String = String.Empty
            Try
                With CType(CType(GridLIErrors.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, ScanErrorsRow)
                    Try
                        caption = .ItemName
                    Catch ex As Exception
                    End Try
                    Try
                        If caption <> "" Then caption &= " - "
                        caption &= .Value
                    Catch ex As Exception
                    End Try
                    If MsgBox(.Desc, MsgBoxStyle.OkCancel, caption) = MsgBoxResult.Ok Then .Status = ScanErrorStatus.Cleared
                End With
            Catch ex As Exception
            End Try
            SetLIFocus()
        End If
    End Sub

    ''' <summary>
    ''' Same buffering as DetailSendScan, but each complete line is put in the text box and pushed
    ''' through the Enter handler, so serial-port scans follow the same path as typed ones.
    ''' </summary>
    Private Sub LISendScan()
        Dim i As Integer
        Dim x() As String
        x = Split(portout, vbCrLf)

        For i = 0 To x.GetLength(0) - 2
            TxtLIScan.Text = x(i)
            TxtLIScan_KeyPress(TxtLIScan, New KeyPressEventArgs(ControlChars.Cr))

        Next
        portout = x(i)
        If m_SendAck Then
            ComScannerDetail.Write(Chr(6))
        End If
    End Sub

    Private Sub TxtLIScan_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtLIScan.GotFocus
        TxtLIScan.SelectAll()
        ' With a serial scanner and no manual entry, focus moves to the quantity box whenever it
        ' is shown.
        If My.Settings.ScSerial AndAlso Not My.Settings.ManualEntry AndAlso NUDLIQty.Visible Then NUDLIQty.Focus()
    End Sub

    Private Sub SetLIFocus()
        If My.Settings.ScSerial AndAlso NUDLIQty.Visible Then
            NUDLIQty.Focus()
        Else
            TxtLIScan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Works out how much this row adds since the last load: current minus original when an
    ''' original version exists, or the whole quantity for a new row. For example, original 5 and
    ''' now 8 gives 3, and the item level is then reduced by 3. Value and quantity are read before
    ''' Delete, because a deleted row's current values cannot be read.
    ''' </summary>
    Private Sub BtLIDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtLIDelete.Click
        Dim row As DataRow = CType(GridLineItem.CurrentRow.DataBoundItem, DataRowView).Row
        Dim val As String = CStr(row.Item("Value"))
        Dim qty As Double
        If row.HasVersion(DataRowVersion.Original) Then
            qty = CDbl(row.Item("QTY") - row.Item("QTY", DataRowVersion.Original))
        Else
            qty = CDbl(row.Item("QTY"))
        End If
        row = Nothing
        CType(GridLineItem.CurrentRow.DataBoundItem, DataRowView).Row.Delete()

        Dim f As New StringBuilder("TxnID = '")
        f.Append(txn)
        f.Append("' AND ItemName = '")
        f.Append(ItemRow.Name.Replace("'", "''"))
        f.Append("' AND Value = '")
        f.Append(val.Replace("'", "''"))
        f.Append("'"c)

        ' Removes every error tied to the deleted value so none is left pointing at a missing row.
        Dim er() As ScanErrorsRow = CType(DsQbData.ScanErrors.Select(f.ToString), ScanErrorsRow())
        For i As Integer = 0 To er.Length - 1
            er(i).Delete()
        Next
        SetLIFocus()

        If base.HasPackingSlip Then
            Try
                DsQbData.PackSlipLIDetail.FindBy_ItemValue(ItemRow.Name, val).Delete()
            Catch ex As Exception
            End Try
        End If
        DoAddItemLevel(-qty)

        Dim err As ScanErrorsRow = Nothing
        Try
            err = DsQbData.ScanErrors.Select("TxnID = '" & txn & "' AND ItemName = '" & ItemRow.Name.Replace("'", "''") & "' AND Type = " & ScanErrorCode.LIOver)(0)
        Catch ex As Exception

        End Try
        ' Rechecks the LIOver error after the delete, using the same rule as ScanLITextChanged.
        If ItemRow.ScanQty + ItemRow.PrevQty < m_curLIQty Then
            If err Is Nothing Then
                AddErrorMessage(ItemRow.Name, "This Item Has More Serial or Lot Numbers Than Items Scanned", ScanErrorCode.LIOver)
            End If
        Else
            If Not err Is Nothing Then
                err.Delete()
            End If
        End If
    End Sub
    Private Sub RBLINone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBLINone.CheckedChanged
        If RBLINone.Checked Then
            LblLITypeFor.Text = "Item Detail For:"
            ' UpdateItemList runs only when the flags actually change, so reselecting the current
            ' mode does nothing.
            If m_ItemRow.HasSerial OrElse m_ItemRow.HasLot Then
                m_ItemRow.HasSerial = False
                m_ItemRow.HasLot = False
                m_ItemRow.UpdateItemList()
            End If
        End If
    End Sub
    Private Sub RBLISerial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBLISerial.CheckedChanged
        If RBLISerial.Checked Then
            LblLITypeFor.Text = "Serial Numbers For:"
            If Not m_ItemRow.HasSerial OrElse m_ItemRow.HasLot Then
                m_ItemRow.HasSerial = True
                m_ItemRow.HasLot = False
                m_ItemRow.UpdateItemList()
            End If
        End If
    End Sub
    Private Sub RBLILot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBLILot.CheckedChanged
        If RBLILot.Checked Then
            LblLITypeFor.Text = "Lot Numbers For:"
            If Not m_ItemRow.HasLot OrElse m_ItemRow.HasSerial Then
                m_ItemRow.HasLot = True
                m_ItemRow.HasSerial = False
                m_ItemRow.UpdateItemList()
            End If
        End If
        ' Unlike the other two modes, the lot handler also sets quantity entry visibility, since
        ' only lots take a typed quantity.
        LIQtyEnterVisible = RBLILot.Checked
    End Sub
    ''' <summary>
    ''' Visibility is held in the layout row height: 20 shows the quantity row and 0 collapses it.
    ''' </summary>
    Private Property LIQtyEnterVisible() As Boolean
        Get
            Return TableLayoutPanel3.RowStyles(1).Height > 0
        End Get
        Set(ByVal value As Boolean)
            If value Then
                TableLayoutPanel3.RowStyles(1).Height = 20
            Else
                TableLayoutPanel3.RowStyles(1).Height = 0
            End If
            Label4.Visible = value
            NUDLIQty.Visible = value
        End Set
    End Property

    Private Sub ShowQtyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DsQbData.LIQtyChanged, RBLILot.CheckedChanged
        ' The quantity column shows in lot mode, or when this item's existing detail rows carry
        ' quantities.
        Dim v As Boolean = (RBLILot.Checked OrElse (Not m_ItemRow Is Nothing AndAlso DsQbData.LineDetailData.HasQty(m_ItemRow.TxnID, m_ItemRow.Name)))
        If DGCLIQty.Visible <> v Then DGCLIQty.Visible = v
    End Sub

    ''' <summary>
    ''' Caches the detail total and changed total that the scan and delete paths compare against;
    ''' with no item, both are 0. Format "0.####" shows 2.5 as "Qty: 2.5" and 3 as "Qty: 3".
    ''' </summary>
    Private Sub DsQbData_LIQtyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DsQbData.LIQtyChanged
        If m_ItemRow Is Nothing Then
            m_curLIQty = 0
            m_changedLIQty = 0
        Else
            m_curLIQty = DsQbData.LineDetailData.SumQty(m_ItemRow.TxnID, m_ItemRow.Name)
            m_changedLIQty = DsQbData.LineDetailData.SumChangedQty(m_ItemRow.TxnID, m_ItemRow.Name)
        End If
        LblLITotal.Text = "Qty: " & Format(m_curLIQty, "0.####")
    End Sub
    Private Sub GridLineItem_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridLineItem.CellContentClick
        ' Only copies the clicked value into the scan box; it is not submitted until Enter is
        ' pressed.
        TxtLIScan.Text = Convert.ToString(GridLineItem.Rows(e.RowIndex).Cells(DGCLIValue.Name).Value)
    End Sub

#End Region

    ''' <summary>
    ''' Optionally shows the packing slip and creates a report, always saves scan data, and
    ''' optionally sends the update. Only when updates, detail or serial-lot flags have changed does
    ''' it refresh the item lists and write changed tables through their adapters. The connection is
    ''' closed even if a write throws.
    ''' </summary>
    Private Sub ReportAndProcessUpdates()
        If My.Settings.AutoPack Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            base.Show()
            base.Text = "Preparing Report"
            Dim report As FrmPrint = New FrmPrint(base.GetReport(DsQbData, "Packing Slip"))
            base.Hide()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            report.ShowDialog(Me)
            report.Dispose()
        End If
        If My.Settings.UpdateOn Then
            base.CreateReport(txn, DsQbData, User, base.InvSite, base.InvSiteName)
        End If
        base.SaveScanData(txn, DsQbData.TxnLine, DsQbData)


        If My.Settings.UpdateOn AndAlso My.Settings.AutoUpdate Then base.ReportUpdate(DsQbData)

        If DsQbData.Update.GetChanges IsNot Nothing OrElse DsQbData.LineDetailData.GetChanges IsNot Nothing OrElse DsQbData.TxnLine.SerialLotHasChanges(txn) Then

            DsQbData.TxnLine.UpdateItemList(txn)
            DsQbData.TxnLineTotal.UpdateItemList(txn)

            DbConn.Open()
            Try
                If DsQbData.ItemList.GetChanges Is Nothing = False Then DAItemList.Update(DsQbData.ItemList)
                If DsQbData.UOM.GetChanges Is Nothing = False Then DAUom.Update(DsQbData.UOM)
                If DsQbData.LineDetailData.GetChanges Is Nothing = False Then DALIDetail.Update(DsQbData.LineDetailData)
                If DsQbData.Update.GetChanges Is Nothing = False Then
                    DAUpdates.Update(DsQbData.Update)
                    ' ClearUp runs after Updates is written and before UpdateLI's changes are
                    ' checked, so anything it alters is included in that check.
                    DsQbData.UpdateLI.ClearUp()
                End If

                If DsQbData.UpdateLI.GetChanges Is Nothing = False Then DAUpdateLI.Update(DsQbData.UpdateLI)

            Finally
                DbConn.Close()
            End Try
        End If
        ' Accepts every change, including tables not written above, so HasChanges reads false
        ' afterwards; a failure to reload the packing slip is ignored.
        DsQbData.AcceptChanges()
        Try
            base.LoadPackingSlip(DsQbData, DsQbData.Transaction.FindByTxnID(txn), m_ShipDateSrc)
        Catch ex As Exception

        End Try

    End Sub
#Region "Report Tab"

    ''' <summary>
    ''' Reapplies both checkbox handlers so the report grid matches their current state each time
    ''' the tab opens.
    ''' </summary>
    Private Sub TabPageReport_PageShow(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageReport.PageShow
        ChReportShowCurrent_CheckedChanged(sender, e)
        ChReportSelectCurrent_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Select All needs at least one message row, and Select needs a current row.
    ''' </summary>
    Private Sub GridMessagesChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridMessages.RowsAdded, GridMessages.RowsRemoved
        If GridMessages.RowCount > 0 Then BtReportSelectAll.Enabled = True Else BtReportSelectAll.Enabled = False
        If GridMessages.CurrentRow Is Nothing Then BtReportSelect.Enabled = False Else BtReportSelect.Enabled = True
    End Sub

#End Region
End Class
