Imports System.IO
Imports System.Threading
Imports IxrorelRapiLib

Partial Friend Class FrmTransfers
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Class Declarations"

#End Region

#Region "Controls"

#End Region

#Region "Database Objects"

#End Region

#Region "RAPI"

#End Region

#End Region

#Region "General Functions"

    Private Sub GetTxn(ByVal lvi As ListViewItem)
        Dim File As String
        ' The pattern's * is replaced by TxnID_RefN, with stars trimmed from both ends of the ref.
        ' Example: pattern *.txt, TxnID 12-34 and ref *1001* give 12-34_1001.txt.
        File = Pattern.Replace("*", lvi.SubItems(0).Text & "_" & lvi.SubItems(1).Text.Trim("*"c))
        If TxtAction.Text <> "" Then TxtAction.Text += vbNewLine
        TxtAction.Text += "Getting " & Globals.base.TxnShort & " # " & lvi.SubItems(1).Text & " From Device: " & DeviceName & " . "
        ' The status column decides what happens. Unknown and in process are refused and leave the
        ' device untouched.
        Select Case lvi.SubItems(2).Text.ToLower

            Case "unknown"
                PBar.Value = PBar.Maximum
                TxtAction.Text += " Failed"
                MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Status unknown.", MsgBoxStyle.Critical, "Error")

            Case "in process"
                PBar.Value = PBar.Maximum
                TxtAction.Text += " Failed"
                MsgBox("Import Failed Please Select Send Transaction on the HandHeld", MsgBoxStyle.Critical, "Error")

            Case "to be loaded"
                ' A transaction still waiting in the device's Imports folder is removed and
                ' checked in without reading any scans.
                If objRapi.DeleteFile(MobilePath & "\Imports\" & File) = False Then
                    TxtAction.Text += " Failed"
                    PBar.Value = PBar.Maximum
                    MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not remove from Imports.", MsgBoxStyle.Critical, "Error")
                Else 'transfer successful
                    CheckInTxn(lvi.SubItems(0).Text)
                    TxtAction.Text += " Done"
                    PBar.Value = PBar.Maximum
                End If

            Case "open"

                ' An open transaction is removed from Exports and checked in without importing
                ' scans.
                If objRapi.DeleteFile(MobilePath & "\Exports\" & File) = False Then
                    TxtAction.Text += " Failed"
                    PBar.Value = PBar.Maximum
                    MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not remove from Exports.", MsgBoxStyle.Critical, "Error")
                Else 'transfer successful

                    CheckInTxn(lvi.SubItems(0).Text)

                    TxtAction.Text += " Done"
                    PBar.Value = PBar.Maximum
                End If

            Case Else

                'Copy the file from the handheld
                If objRapi.FileExists(MobilePath & "\Exports\" & File) = True Then

                    PBar.Maximum = objRapi.FileLen(MobilePath & "\Exports\" & File)
                    ' The device copy is deleted only after the PC copy succeeds, and the file is
                    ' processed only after the delete succeeds.
                    If objRapi.CopyCEFileToPC(MobilePath & "\Exports\" & File, AppPath & "\Imports\" & File, True, True) = True Then

                        PBar.Value = PBar.Maximum
                        'Delete the file from the handheld
                        If objRapi.DeleteFile(MobilePath & "\Exports\" & File) = True Then
                            'Process the file
                            'Update the datatables
                            Try
                                ReportAndRecordScans(lvi, AppPath & "\Imports\" & File)
                                TxtAction.Text += " Done"
                            Catch ex As Exception
                                'write errors to log
                                TxtAction.Text += " Failed"
                                LogError(ex, False)
                                MsgBox("Import Failed Could Not Be Recorded Correctly:" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
                                're-transfer the transaction to the handheld
                                If TxtAction.Text <> "" Then TxtAction.Text += vbNewLine
                                TxtAction.Text += "Restoring " & Globals.base.TxnShort & " # " & lvi.SubItems(1).Text & " to Device: " & DeviceName & " . "
                                PBar.Maximum = FileLen(AppPath & "\Imports\" & File)
                                ' After a failed import, the local copy is sent back to Exports.
                                ' File now holds the copy result: empty counts as success, and
                                ' anything else replaces the action text.
                                File = objRapi.CopyPCFileToCE(AppPath & "\Imports\" & File, MobilePath & "\Exports\" & File, True, True)
                                PBar.Value = PBar.Maximum
                                If File = "" Then
                                    TxtAction.Text = " Done"
                                Else
                                    TxtAction.Text = File
                                End If

                            End Try
                        Else
                            TxtAction.Text += " Failed"
                            MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not remove from Exports.", MsgBoxStyle.Critical, "Error")
                        End If 'Delete
                    Else 'Copy
                        TxtAction.Text += " Failed"
                        PBar.Value = PBar.Maximum

                        MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not copy Transaction.", MsgBoxStyle.Critical, "Error")
                    End If 'Copy
                Else
                    TxtAction.Text += " Failed"
                    PBar.Value = PBar.Maximum

                    MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Transaction not found.", MsgBoxStyle.Critical, "Error")
                End If 'Exists

        End Select

        Thread.Sleep(10)
        ' Runs after every outcome, so the bar always ends at zero.
        PBar.Value = 0

    End Sub

    Private Sub ReportAndRecordScans(ByVal lvi As ListViewItem, ByVal file As String)
        Dim ChangedTable As QBData.TxnLineDataTable

        ' Report lines are built only when updates are on.
        ChangedTable = RecordScans(lvi.SubItems(0).Text, file, My.Settings.UpdateOn)

        If base.HasPackingSlip Then

            base.Show()
            base.Text = "Preparing Report"

            Dim rep As CrystalDecisions.CrystalReports.Engine.ReportDocument
            rep = base.GetReport(qbd, "Packing Slip")


            ' With AutoPack off, the report is built but not shown.
            If My.Settings.AutoPack Then
                Cursor.Current = Cursors.WaitCursor
                Dim pr As New FrmPrint(rep)

                base.Hide()
                Cursor.Current = Cursors.Default
                pr.ShowDialog(Me)
                pr.Dispose()
            Else
                base.Hide()
            End If


            rep.Dispose()
        End If

        base.ClearPackSlip(qbd)

        'this function will save the data for the next report to use. Even with updates. 
        base.SaveScanData(lvi.SubItems(0).Text, ChangedTable, qbd)

        'this will update the quickbooks company to bring it into sync.
        If My.Settings.UpdateOn AndAlso My.Settings.AutoUpdate Then
            ' Queued only when both UpdateOn and AutoUpdate are set.
            base.ReportUpdate(qbd)
        End If

        ' The connection is opened only when one of the four tables has pending changes.
        If qbd.Update.GetChanges Is Nothing AndAlso qbd.UpdateLI.GetChanges Is Nothing AndAlso qbd.LineDetailData.GetChanges Is Nothing AndAlso qbd.ItemList.GetChanges Is Nothing Then
        Else
            DbConn.Open()

            If qbd.ItemList.GetChanges IsNot Nothing Then
                qbd.ItemList.UpdateTxnItems()
                DAItemList.Update(qbd.ItemList)
            End If
            'if we updated a report on the handheld update the database
            If qbd.Update.GetChanges IsNot Nothing Then
                ' Must run before DAUpdateLI.Update, so this handler has rewritten the child IDs
                ' first.
                DAUpdates.Update(qbd.Update)
                'clear up the ids
                qbd.UpdateLI.ClearUp()
            End If


            If qbd.UpdateLI.GetChanges IsNot Nothing Then DAUpdateLI.Update(qbd.UpdateLI)
            If qbd.LineDetailData.GetChanges IsNot Nothing Then DALIDetail.Update(qbd.LineDetailData)


            DbConn.Close()

        End If

        ' Reached only when every save succeeded; it marks the rows as saved so the next import
        ' sends only its own changes. An exception anywhere above goes back to GetTxn, which
        ' copies the file back to the device.
        qbd.AcceptChanges()
        CheckInTxn(lvi.SubItems(0).Text)


    End Sub

    Private Function RecordScans(ByVal txn As String, ByVal file As String, ByVal CreateReport As Boolean) As QBData.TxnLineDataTable

        Dim reportid As Integer
        base.ClearPackSlip(qbd)

        'Clean up the file
        Dim Line As String()
        Dim tr As StreamReader
        Dim itemname As String
        Dim itemqty As Integer
        Dim hasserial As Boolean
        Dim haslot As Boolean
        Dim uofm As Double
        Dim txnline As QBData.TxnLineDataTable
        Dim packslip As QBData.PackslipRow
        Dim entref As String
        Dim clss As String
        Dim SI As SiteInfo
        Dim Srce As String
        Dim shipdt As Integer

        Dim coln As DeviceData.CheckedOutLinesRow
        Dim site As String

        Dim CheckedOut As DeviceData.CheckedOutRow

        CheckedOut = DsDeviceData.CheckedOut.FindByTxnID(txn)


        packslip = qbd.Packslip.NewPackslipRow
        packslip.RefN = CheckedOut.RefN
        Try
            ' Each field is copied in its own Try, so a null column, which throws on typed row
            ' access, only leaves that one field unset.
            packslip.Entity = CheckedOut.Entity()
        Catch : End Try
        Try
            packslip._Class = CheckedOut._Class()
        Catch : End Try
        Try
            packslip.ShipMethod = CheckedOut.ShipMethod
        Catch : End Try
        Try
            packslip.DueDate = CheckedOut.DueDate
        Catch : End Try
        Try
            shipdt = My.Settings.ShipDateSrc
            ' A ShipDateSrc of 1 stamps the slip with the import time; any other value keeps the
            ' transaction's date.
            If shipdt = 1 Then
                packslip.DDate = Now
            Else
                packslip.DDate = CheckedOut.DDate
            End If
        Catch : End Try
        Try
            packslip.Addr1Line1 = CheckedOut.Addr1Line1
        Catch : End Try
        Try
            packslip.Addr1Line2 = CheckedOut.Addr1Line2
        Catch : End Try
        Try
            packslip.Addr1Line3 = CheckedOut.Addr1Line3
        Catch : End Try
        Try
            packslip.Addr1Line4 = CheckedOut.Addr1Line4
        Catch : End Try
        Try
            packslip.Addr1City = CheckedOut.Addr1City
        Catch : End Try
        Try
            packslip.Addr1State = CheckedOut.Addr1State
        Catch : End Try
        Try
            packslip.Addr1Zip = CheckedOut.Addr1Zip
        Catch : End Try
        Try
            packslip.Addr2Line1 = CheckedOut.Addr2Line1
        Catch : End Try
        Try
            packslip.Addr2Line2 = CheckedOut.Addr2Line2
        Catch : End Try
        Try
            packslip.Addr2Line3 = CheckedOut.Addr2Line3
        Catch : End Try
        Try
            packslip.Addr2Line4 = CheckedOut.Addr2Line4
        Catch : End Try
        Try
            packslip.Addr2City = CheckedOut.Addr2City
        Catch : End Try
        Try
            packslip.Addr2State = CheckedOut.Addr2State
        Catch : End Try
        Try
            packslip.Addr2Zip = CheckedOut.Addr2Zip
        Catch : End Try
        Try
            packslip.Msg = CheckedOut.Msg
        Catch : End Try
        Try
            packslip.PON = CheckedOut.PON
        Catch : End Try

        qbd.Packslip.AddPackslipRow(packslip)
        CheckedOut = Nothing
        Dim newline As Boolean

        ' A transaction that is not yet loaded gets a new line table built from the device. One
        ' already in qbd.Transaction has its qbd.TxnLine rows updated, and that table is returned.
        If qbd.Transaction.Select("TxnID = '" & txn & "'").Length = 0 Then
            txnline = New QBData.TxnLineDataTable(qbd)
            newline = True
        Else
            txnline = qbd.TxnLine
            newline = False
        End If

        tr = New StreamReader(file)


        ' LF is dropped and the text is split on CR, so both CRLF and CR line ends work. A file
        ' with only LF line ends becomes a single header line and records nothing.
        Dim Txt As String = tr.ReadToEnd.Replace(Chr(10), "")

        Line = Txt.Split(Chr(13))

        itemname = String.Empty
        SI = New SiteInfo
        site = String.Empty
        entref = String.Empty
        clss = String.Empty

        tr.Close()

        If CreateReport Then base.StartReport()

        ' Start at 1, since we are skipping 'header'
        For lineNo As Integer = 1 To Line.Length - 1
            ' Trailing blank lines give an empty first field and match no case.
            Dim t As String = Line(lineNo)

            ' Fields are tab separated. A DT line has the item in field 1, the qty in 6, the
            ' serial and lot flags in 7 and 8, the site in 10 and the unit conversion in 11.
            Dim values() As String = t.Split(Chr(9))
            ' header contains 'Type,origphysical,newphysical,username

            Select Case values(0).ToUpper

                Case "DT"

                    Try
                        itemqty = values(6)
                    Catch
                        itemqty = 0
                    End Try
                    ' A missing, non-numeric or zero quantity skips the line before itemname, SI
                    ' and reportid change, so any LI lines after it attach to the previous DT
                    ' item.
                    If itemqty = 0 Then Exit Select

                    itemname = values(1)
                    Try
                        ' When the device sends no flag, the item list decides, and failing that,
                        ' False.
                        hasserial = values(7)
                    Catch
                        Try
                            hasserial = qbd.ItemList.FindByName(itemname).HasSerial
                        Catch
                            hasserial = False
                        End Try
                    End Try
                    Try
                        haslot = values(8)
                    Catch
                        Try
                            haslot = qbd.ItemList.FindByName(itemname).HasLot
                        Catch
                            haslot = False
                        End Try
                    End Try
                    SI = New SiteInfo
                    Try
                        SI.Site = values(10)
                    Catch
                    End Try
                    Try
                        uofm = values(11)
                    Catch
                        ' With no conversion on the line, each scan counts as one unit.
                        uofm = 1
                    End Try
                    Try
                        SI.Name = qbd.Sites.SiteName(SI.Site)
                    Catch
                    End Try
                    ' the site info is found by txnid
                    ' the item is found by itemname

                    'We can figure out which entry by searching the txnid and finding the item

                    coln = DsDeviceData.CheckedOutLines.FindByTxnIDSite_Item(txn, SI.Site, itemname)
                    ' Falls back to the checked-out line without a site. If that is missing too,
                    ' the With block throws and the import fails.
                    If coln Is Nothing Then coln = DsDeviceData.CheckedOutLines.FindByTxnIDSite_Item(txn, String.Empty, itemname)
                    With coln
                        qbd.PackSlipLines.Add(itemname, .LineQty, .PrevQty, .Description, itemqty, .Unit)
                        Srce = .Unit
                    End With

                    If newline Then
                        With coln
                            ' RemQty is what stays open after this scan. Example: LineQty 10,
                            ' PrevQty 3 and 4 scanned leaves 3.
                            txnline.AddTxnLineRow(txn, itemname, values(3), Nothing, Nothing, Nothing, Nothing, Nothing, values(4), values(2), True, .LineQty, .PrevQty, itemqty, (.LineQty - .PrevQty) - itemqty, hasserial, haslot, .Unit, .Conversion, QBData.GetSName(itemname), .Site, .SiteName)
                            site = .Site
                        End With
                    Else
                        If base.TestSite(SI.Site) Then
                            Dim lnr As QBData.TxnLineTotalRow
                            lnr = qbd.TxnLineTotal.FindRow(txn, itemname)
                            If Not (lnr Is Nothing) Then
                                ' ScanQty is replaced rather than added to, while RemQty is
                                ' reduced by the scan.
                                lnr.ScanQty = itemqty
                                lnr.RemQty = lnr.RemQty - itemqty
                            End If
                        End If
                        site = AddSiteLineScan(txn, itemname, SI, uofm, itemqty)
                    End If
                    ' Item flags follow what the device reported and are saved through DAItemList.
                    ' FindByName must find the item, or this throws.
                    With qbd.ItemList.FindByName(itemname)
                        If .HasSerial <> hasserial Then .HasSerial = hasserial
                        If .HasLot <> haslot Then .HasLot = haslot
                    End With

                    'Add a reportline

                    If CreateReport Then
                        base.GetTxnEntRef(qbd, DsDeviceData.CheckedOut.FindByTxnID(txn), txn, entref, clss)
                        reportid = base.AddReportLine(qbd, entref, itemname, itemqty, clss, txn, m_user, Srce, uofm, SI, site, qbd.ItemList.ItemType(itemname))
                    End If

                Case "LI"

                    'FOr existing items that have new serial or lot numbers
                    'we need to create an entry in linedetaildata
                    'This record just records how many serial numbers were used in this batch
                    'the amount must be found later
                    'so go through and get all of the items to be reconciled
                    'there should only be one set per item (regardless of multiple use by job costing
                    'then get the information from the entries entered in sales tx (just an add and updt
                    'this will get the number of serial or lot numbers. This is the total number
                    'not a difference. There can be seperate entries for each new and old serial number
                    'or a single entry for a lot
                    'then build up our datatable and send the changes

                    If Not base.LIMode.IsSerial AndAlso Not base.LIMode.IsLot Then Continue For


                    ' LI lines carry no item name. They use itemname, SI and reportid from the
                    ' last DT line.
                    Dim val As String = values(1)

                    Try
                        itemqty = values(2)
                    Catch
                        ' A missing count means one serial or lot.
                        itemqty = 1
                    End Try
                    qbd.PackSlipLIDetail.AddPackSlipLIDetailRow(itemname, val, itemqty)

                    ' A repeated item, transaction, value and site adds to the existing row
                    ' instead of creating a second one.
                    If qbd.LineDetailData.FindBy_ItemTxnIDValueSite(itemname, txn, val, SI.Site) IsNot Nothing Then
                        With qbd.LineDetailData.FindBy_ItemTxnIDValueSite(itemname, txn, val, SI.Site)
                            .Qty += itemqty
                        End With
                    Else
                        Try
                            With DsDeviceData.CheckedOut.FindByTxnID(txn)
                                qbd.LineDetailData.AddLineDetailDataRow(itemname, itemqty, Now, txn, val, .RefN, .Entity, ._Class, False, SI.Site, SI.Name, Nothing)
                            End With
                        Catch ex As Exception
                            ' When the checked-out header cannot be read, the row is added without
                            ' RefN, entity and class.
                            qbd.LineDetailData.AddLineDetailDataRow(itemname, itemqty, Now, txn, val, Nothing, Nothing, Nothing, False, SI.Site, SI.Name, Nothing)
                        End Try
                    End If

                    If CreateReport Then base.AddReportLineData(qbd, reportid, itemname, val, itemqty)

            End Select
        Next
        RecordScans = txnline
    End Function

    Private Function AddSiteLineScan(ByVal Tid As String, ByVal iname As String, ByVal site As SiteInfo, ByVal conv As Double, ByVal qty As Double) As String

        'Manage the site
        'if a site is specified on the item we need to manage it
        'if it is empty find the best line to put it on
        Dim i As Integer
        Dim actline As QBData.TxnLineRow
        Dim varline As QBData.TxnLineRow
        Dim AllSiteRem As Double

        AddSiteLineScan = String.Empty
        ' From here qty is in base units, while each line's ScanQty stays in that line's own
        ' units, hence the divisions by Conversion. Example: 2 scans at conv 12 is 24 base units,
        ' which adds 24 to a line with Conversion 1.
        qty = qty * conv

        If site.HasSite Then
            'get the list of items with the same tid and item

            Dim tlr() As QBData.TxnLineRow
            tlr = qbd.TxnLine.FindRows(Tid, iname)
            If tlr.Length > 0 Then


                ' Every line but the last is filled in order up to its remaining quantity, and the
                ' last line absorbs the rest. Example with conversion 1: the first two of three
                ' lines have 5 and 3 remaining. A scan of 7 gives 5 and 2 and stops on the second
                ' line; a scan of 10 gives 5 and 3 and puts 2 on the third. With only one line the
                ' loop never runs.
                For i = 0 To tlr.Length - 2
                    ' Remaining quantity in base units. Lines with nothing left are skipped.
                    AllSiteRem = (tlr(i).RemQty - tlr(i).ScanQty) * tlr(i).Conversion
                    If AllSiteRem = 0 Then Continue For

                    ' The test follows the sign, so return lines with negative quantities fill the
                    ' same way. A LineQty of zero passes either side.
                    If (tlr(i).LineQty >= 0 AndAlso AllSiteRem >= qty) OrElse (tlr(i).LineQty <= 0 AndAlso AllSiteRem <= qty) Then
                        tlr(i).ScanQty += qty / tlr(i).Conversion
                        qty = 0
                        base.SetLineStatus(tlr(i))
                        Exit For
                    End If
                    tlr(i).ScanQty += AllSiteRem / tlr(i).Conversion
                    qty -= AllSiteRem
                    base.SetLineStatus(tlr(i))
                Next
                ' After the loop, i is the line where the scan ran out, or the last line when the
                ' loop ran to its end, because VB leaves i at tlr.Length - 1. That line's site is
                ' returned, and it takes any quantity still left, even past its remainder.
                AddSiteLineScan = tlr(i).Site

                tlr(i).ScanQty += qty / tlr(i).Conversion
                base.SetLineStatus(tlr(i))
            End If
        Else
            'look for the site with the same name
            'get the line without a site as well

            actline = qbd.TxnLine.FindRow(Tid, iname, site.Site)
            varline = Nothing
            varline = qbd.TxnLine.FindRow(Tid, iname, String.Empty)
            ' If the same row is found both ways, it must not be filled twice.
            If actline Is varline Then varline = Nothing

            ' Without a row for the site, the whole scan goes to the siteless row. With neither
            ' row, the scan lands on no line and an empty site is returned.
            If actline Is Nothing Then
                If varline IsNot Nothing Then
                    varline.ScanQty += qty / varline.Conversion
                    base.SetLineStatus(varline)
                End If
                AddSiteLineScan = String.Empty
            Else
                AllSiteRem = (actline.RemQty - actline.ScanQty) * actline.Conversion
                AddSiteLineScan = actline.Site
                If varline IsNot Nothing Then
                    'if the line has positive values or the remainder is positive
                    If (actline.LineQty >= 0 AndAlso AllSiteRem >= qty) OrElse (actline.LineQty <= 0 AndAlso AllSiteRem <= qty) Then
                        actline.ScanQty += qty / actline.Conversion
                    Else
                        ' The site row is filled to its remainder and the overflow goes to the
                        ' siteless row. Example: remainder 20 and a scan of 24 gives 20 and 4.
                        actline.ScanQty += AllSiteRem / actline.Conversion
                        qty -= AllSiteRem
                        varline.ScanQty += qty / varline.Conversion
                        base.SetLineStatus(varline)
                    End If
                Else
                    ' Without a siteless row, the site row takes the whole scan, even past its
                    ' remainder.
                    actline.ScanQty += qty / actline.Conversion
                End If
                base.SetLineStatus(actline)
            End If
        End If
    End Function

#End Region

#Region "Timer Events"

    Private Sub ActionTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionTimer.Tick
        ' Fires once, because the timer is disabled before the action text is cleared.
        ActionTimer.Enabled = False
        If InvokeRequired Then
            Invoke(New adel(AddressOf ClearAction)) 'Fire a clearaction thread
        Else
            ClearAction()
        End If
    End Sub

    Private Sub DisplayTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayTimer.Tick
        ' Stopped during the refresh and restarted after it, so the next interval counts from the
        ' end of the refresh.
        DisplayTimer.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        If InvokeRequired Then
            Invoke(New adel(AddressOf RefreshDisplay)) 'Fire a changeform thread
        Else
            RefreshDisplay()
        End If
        Cursor.Current = Cursors.Default
        Thread.Sleep(0)
        DisplayTimer.Enabled = True
    End Sub

#End Region

#Region "Data Events"
    Private Sub DAUpdates_RowUpdated(ByVal sender As System.Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles DAUpdates.RowUpdated

        If e.StatementType = StatementType.Insert Then
            Dim coid As Integer = comGetIDValue.ExecuteScalar()
            ' After each insert, the generated ID is read back and the UpdateLI rows that point at
            ' the row's previous ID are moved to it. This is why DAUpdates must be saved before
            ' DAUpdateLI.
            qbd.UpdateLI.UpdateIDRows(e.Row("ID"), coid)
            e.Row("ID") = coid
        End If

    End Sub

#End Region

#Region "Control Events"


    Private Sub LVTxnsOut_Resized(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVTxns.Resize, LVTxnsOut.Resize
        Dim lv As ListView
        Dim newsize As Integer

        lv = sender
        If lv.Columns.Count = 3 Then
            ' Only three-column lists are resized. Columns 1 and 2 share the width left after the
            ' scroll bar and a 5-pixel margin. Example: a width of 400 with a 17-pixel scroll bar
            ' gives 189 each.
            newsize = Min0(lv.Width - SystemInformation.VerticalScrollBarWidth - 5) >> 1
            lv.Columns(1).Width = newsize
            lv.Columns(2).Width = newsize
        End If
        lv = Nothing

    End Sub

#End Region

#Region "Cleanup"

    Private Sub base_Suspend() Handles base.Suspend
        ' Closes the device connection when base raises Suspend.
        objRapi.Close()
    End Sub

    Public Delegate Sub FileStep(ByVal at As Integer)
    Public Delegate Sub ConChange()
    Private Delegate Sub adel()

#End Region


End Class
