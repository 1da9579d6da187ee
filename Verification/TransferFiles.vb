Imports System.IO

''' <summary>
''' The file exchange with a scanner, shared by the handheld transfers (FrmTransfers) and the
''' remote scan terminals (FrmRemote): the transaction file sent out, the checked-out records kept
''' while it is out, and the reading of the scan file that comes back. base is Globals.base.
''' </summary>
Friend Module TransferFiles

    ''' <summary>
    ''' Adds the CheckedOut row of the transaction and a CheckedOutLines row per open line, and
    ''' marks the transaction checked out (Status 5). The caller saves DeviceData.
    ''' </summary>
    Friend Sub CheckOutRows(ByVal qbd As QBData, ByVal DsDeviceData As DeviceData, ByVal TxnID As String, ByVal DeviceID As String)
		Dim rowHH As DeviceData.CheckedOutRow = Nothing
		Dim row As QBData.TransactionRow = Nothing
		Try
			row = qbd.Transaction.Select("TxnID = '" & TxnID & "'")(0)
		Catch ex As Exception

		End Try
		If Not row Is Nothing Then
			rowHH = DsDeviceData.CheckedOut.NewCheckedOutRow()
			rowHH.TxnID = TxnID
			rowHH.RefN = row.RefN
			rowHH.DeviceID = DeviceID
			' Typed row getters throw on DBNull, so each optional field is copied on its own. A
			' null field stays unset on rowHH and the rest still copy.
			Try
				rowHH.Entity = row.Name
			Catch ex As Exception
			End Try
			rowHH.OldStatus = row.Status
			If (row.Is_ClassNull) Then
				rowHH._Class = ""
			Else
				rowHH._Class = row._Class
			End If
			Try
				rowHH.Addr1City = row.Addr1City
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr1Line1 = row.Addr1Line1
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr1Line2 = row.Addr1Line2
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr1Line3 = row.Addr1Line3
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr1Line4 = row.Addr1Line4
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr1Zip = row.Addr1Zip
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr1State = row.Addr1State
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2City = row.Addr2City
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2Line1 = row.Addr2Line1
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2Line2 = row.Addr2Line2
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2Line3 = row.Addr2Line3
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2Line4 = row.Addr2Line4
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2Zip = row.Addr2Zip
			Catch ex As Exception
			End Try
			Try
				rowHH.Addr2State = row.Addr2State
			Catch ex As Exception
			End Try
			Try
				rowHH.DueDate = row.DueDate
			Catch ex As Exception

			End Try
			Try
				rowHH.DDate = row.DDate
			Catch ex As Exception
			End Try
			Try
				rowHH.ShipMethod = row.ShipMethod
			Catch ex As Exception
			End Try
			Try
				rowHH.Msg = row.Msg
			Catch ex As Exception
			End Try
			Try
				rowHH.PON = row.PON
			Catch ex As Exception
			End Try

			DsDeviceData.CheckedOut.AddCheckedOutRow(rowHH)
			base.CheckOutTxn(rowHH)

			' Status 5 is excluded by the "Status < 5" term of the list filter, so checked-out
			' orders drop out of LVTxns.
			row.Status = ScanStatus.CheckedOut
			qbd.AcceptChanges()
		End If

		Dim rowl As QBData.TxnLineRow
		' Unlike SendTxn, this does not require RemQty > 0. Lines with nothing remaining are
		' stored here even though they were not sent.
		For Each row2 As DataRow In qbd.TxnLine.Select("TxnID = '" & TxnID & "' And IsClosed = 0 And Status <> " & ScanStatus.NonScanable)
			rowl = row2
			If Not rowl.IsNameNull Then
				Dim desc As String
				Try
					desc = rowl.Description
				Catch ex As Exception
					desc = ""
				End Try
				' A 300-character description is stored as its first 255 characters.
				If desc.Length > 255 Then
					desc = desc.Substring(0, 255)
				End If
				DsDeviceData.CheckedOutLines.AddCheckedOutLinesRow(TxnID, rowl.Name, rowl.Site, rowl.LineQty, rowl.PrevQty, desc, rowl.Unit, rowl.Conversion, rowl.SiteName)
			End If
		Next
	End Sub

    ''' <summary>
    ''' Deletes the CheckedOut and CheckedOutLines rows of the transaction and sets it back to
    ''' Open. The caller saves DeviceData.
    ''' </summary>
    Friend Sub CheckInRows(ByVal qbd As QBData, ByVal DsDeviceData As DeviceData, ByVal TxnID As String)
		Dim rowco As DeviceData.CheckedOutRow = DsDeviceData.CheckedOut.FindByTxnID(TxnID)
		Dim row As QBData.TransactionRow = Nothing
		Try
			' Select(...)(0) throws when nothing matches, and the empty catch leaves row as
			' Nothing.
			row = qbd.Transaction.Select("TxnID = '" & TxnID & "'")(0)
		Catch ex As Exception

		End Try
		If Not row Is Nothing Then
			' Status 0 is the code the Open filter button shows. Checking in undoes the 5 set in
			' CheckOutTxn, which the row filter always hides.
			row.Status = ScanStatus.Open
			base.SetTxnStatus(row, qbd)
			qbd.AcceptChanges()
		End If
		rowco.Delete()
		base.CheckInTxn(TxnID)
		Dim row2 As DeviceData.CheckedOutLinesRow
		For Each row2 In DsDeviceData.CheckedOutLines.Select("TxnID = '" & TxnID & "'")
			row2.Delete()
		Next
	End Sub

    ''' <summary>
    ''' The transaction file of the list item (TxnID, RefN): the HD record, then a DT record per
    ''' open line. Empty stays True when the transaction has no open line.
    ''' </summary>
    Friend Function TxnFileText(ByVal qbd As QBData, ByVal lvi As ListViewItem, ByVal ScnPat As String, ByRef Empty As Boolean) As String
		Dim build = New Text.StringBuilder()
			' The HD record is tab-separated: TxnID, RefN, Name, DDate, "Open", LIMode, ScnPat.
			' Null fields stay empty so column positions hold.
			build.Append("HD")
			build.Append(vbTab)
			Dim row As QBData.TransactionRow = qbd.Transaction.Select("TxnID = '" & lvi.SubItems(0).Text & "'")(0)
			build.Append(row.TxnID)
			build.Append(vbTab)
			build.Append(row.RefN)
			build.Append(vbTab)
			If (Not row.IsNameNull) Then
				build.Append(row.Name)
			End If
			build.Append(vbTab)
			If (Not row.IsDDateNull) Then
				build.Append(row.DDate)
			End If
			build.Append(vbTab)
			build.Append("Open")
			build.Append(vbTab)
			build.Append(base.LIMode)
			build.Append(vbTab)
			build.Append(ScnPat)
			build.Append(vbNewLine)
			Dim rowl As QBData.TxnLineRow

			For Each row2 As DataRow In qbd.TxnLine.Select("TxnID = '" & lvi.SubItems(0).Text & "' And IsClosed = 0 And RemQty > 0 And Status <> " & ScanStatus.NonScanable)
				rowl = row2
				' Cleared before the site check, so an order whose lines are all site-filtered
				' still counts as not empty.
				Empty = False
				If Not TestIsSiteFilter(rowl) Then
					build.Append("DT")
					build.Append(vbTab)
					If (Not rowl.IsNameNull) Then
						build.Append(rowl.Name)
					End If
					build.Append(vbTab)
					If (Not rowl.IsBarcodeNull) Then
						build.Append(rowl.Barcode)
					End If
					build.Append(vbTab)
					' CR, LF and tab would break the record and field layout, so they become
					' spaces before the cut to 160 characters.
					If Not rowl.IsDescriptionNull Then build.Append(Left(rowl.Description.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " "), 160))
					build.Append(vbTab)
					If (Not rowl.IsLocationNull) Then
						build.Append(rowl.Location)
					End If
					build.Append(vbTab)
					' Remaining quantity is written both here and as the last field, with a 0
					' between. Null or non-positive gives 0. CInt rounds half to even, so 2.5
					' gives 2.
					If (Not rowl.IsRemQtyNull AndAlso CInt(rowl.RemQty) > 0) Then
						build.Append(CInt(rowl.RemQty))
					Else
						build.Append(0)
					End If
                    build.Append(vbTab)
                    build.Append(0)
                    build.Append(vbTab)
                    If (Not rowl.IsHasSerialNull) Then
                        build.Append(rowl.HasSerial)
                    Else
                        build.Append(False)
                    End If
                    build.Append(vbTab)
                    If (Not rowl.IsHasLotNull) Then
                        build.Append(rowl.HasLot)
                    Else
                        build.Append(False)
                    End If
                    build.Append(vbTab)
                    If (Not rowl.IsUnitNull) Then
                        build.Append(rowl.Unit)
                    Else
                        ' Missing values default to False for serial and lot, "ea" for unit and 1
                        ' for conversion.
                        build.Append("ea")
                    End If
                    build.Append(vbTab)
					Try
						build.Append(rowl.Site)
					Catch ex As Exception
					End Try
					build.Append(vbTab)
					If (Not rowl.IsConversionNull) Then
						build.Append(rowl.Conversion)
					Else
						build.Append(1)
					End If
					build.Append(vbTab)
					If (Not rowl.IsRemQtyNull AndAlso CInt(rowl.RemQty) > 0) Then
						build.Append(CInt(rowl.RemQty))
					Else
						build.Append(0)
					End If
					build.Append(vbNewLine)
				End If
			Next
		Return build.ToString
	End Function

    Private Function TestIsSiteFilter(ByVal row As QBData.TxnLineRow) As Boolean
        Try
            ' Any exception counts as not filtered, so the line is sent.
            Return My.Settings.SiteFilter.Contains(row.Site)
        Catch ex As Exception

        End Try
        Return False
    End Function

    Friend Function RecordScans(ByVal qbd As QBData, ByVal DsDeviceData As DeviceData, ByVal user As String, ByVal txn As String, ByVal file As String, ByVal CreateReport As Boolean) As QBData.TxnLineDataTable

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
        Dim unit As String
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
        Line = tr.ReadToEnd.Replace(Chr(10), "").Split(Chr(13))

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
            ' Fields are tab separated. A DT line has the item in field 1, the qty in 6, the
            ' serial and lot flags in 7 and 8, the site in 10 and the unit conversion in 11.
            Dim values() As String = Line(lineNo).Split(Chr(9))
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
                        unit = .Unit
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
                        site = AddSiteLineScan(qbd, txn, itemname, SI, uofm, itemqty)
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
                        reportid = base.AddReportLine(qbd, entref, itemname, itemqty, clss, txn, user, unit, uofm, SI, site, qbd.ItemList.ItemType(itemname))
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

    Private Function AddSiteLineScan(ByVal qbd As QBData, ByVal Tid As String, ByVal iname As String, ByVal site As SiteInfo, ByVal conv As Double, ByVal qty As Double) As String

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

        If site.NoSite Then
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

End Module
