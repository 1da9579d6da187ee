Imports System.Text
Imports Interop.QBFC11
Imports Verification

''' <summary>
''' The QuickBooks plug-in the program loads (Globals.Main): customer sales orders are the
''' transactions. QueryTxns fills the transaction tables from the orders; ReportUpdate turns the
''' update messages into invoices linked to their orders.
''' </summary>
Public Class QBSalesOrders
    Inherits QBBaseClass

#Region "Wording"
    Public Overrides ReadOnly Property ProgramName() As String
        Get
            Return "Sales Order Verification"
        End Get
    End Property
    Public Overrides ReadOnly Property TxnLong() As String
        Get
            Return "Sales Order"
        End Get
    End Property
    ''' <summary>Starts with "S": the handheld file pattern of FrmTransfers and FrmRemote relies on it.</summary>
    Public Overrides ReadOnly Property TxnShort() As String
        Get
            Return "SO"
        End Get
    End Property
    Public Overrides ReadOnly Property Entity() As String
        Get
            Return "Customer"
        End Get
    End Property
    Public Overrides ReadOnly Property [Date]() As String
        Get
            Return "Ship Date"
        End Get
    End Property
    Public Overrides ReadOnly Property Address1() As String
        Get
            Return "Bill"
        End Get
    End Property
    Public Overrides ReadOnly Property Address2() As String
        Get
            Return "Ship"
        End Get
    End Property
    Public Overrides ReadOnly Property OtherColumnName() As String
        Get
            Return "Other"
        End Get
    End Property
    Public Overrides ReadOnly Property Completed() As String
        Get
            Return "Invoiced"
        End Get
    End Property
    Public Overrides ReadOnly Property CompletedInFull() As String
        Get
            Return "Fully Invoiced"
        End Get
    End Property
    ''' <summary>Orders can be closed by hand in QuickBooks.</summary>
    Public Overrides ReadOnly Property ShowClosed() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property HasPON() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property HasPackingSlip() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property HasUsers() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>No help file ships with the program.</summary>
    Public Overrides ReadOnly Property HasHelpFile() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property TxnPopupType() As Integer
        Get
            Return ENTxnDisplayModType.tdmtSalesOrder
        End Get
    End Property
#End Region

    Private ReadOnly Property Settings() As Global.Verification.My.MySettings
        Get
            Return Global.Verification.My.Settings
        End Get
    End Property

    Private Function NewRequest(ByVal QBD As QBData) As IMsgSetRequest
        Return Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
    End Function

#Region "Sales orders"
    ''' <summary>The orders dated in the range.</summary>
    Protected Overloads Overrides Sub QueryTxns(ByVal FromDate As Date, ByVal ToDate As Date, ByRef QBD As QBData)
        Dim req As IMsgSetRequest = NewRequest(QBD)
        Dim qry As ISalesOrderQuery = req.AppendSalesOrderQueryRq
        With qry.ORTxnNoAccountQuery.TxnFilterNoAccount.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter
            .FromTxnDate.SetValue(FromDate)
            .ToTxnDate.SetValue(ToDate)
        End With
        QueryOrders(req, qry, QBD)
    End Sub
    ''' <summary>The orders numbered in the range; an empty end leaves that end open.</summary>
    Protected Overloads Overrides Sub QueryTxns(ByVal FromRefN As String, ByVal ToRefN As String, ByRef QBD As QBData)
        Dim req As IMsgSetRequest = NewRequest(QBD)
        Dim qry As ISalesOrderQuery = req.AppendSalesOrderQueryRq
        With qry.ORTxnNoAccountQuery.TxnFilterNoAccount.ORRefNumberFilter.RefNumberRangeFilter
            If FromRefN <> "" Then .FromRefNumber.SetValue(FromRefN)
            If ToRefN <> "" Then .ToRefNumber.SetValue(ToRefN)
        End With
        QueryOrders(req, qry, QBD)
    End Sub

    ''' <summary>
    ''' Sends the query with the order lines and their public custom fields, MAX_TXNS orders a page
    ''' (the same request goes again with the iterator continued), and adds every order returned.
    ''' </summary>
    Private Sub QueryOrders(ByVal req As IMsgSetRequest, ByVal qry As ISalesOrderQuery, ByVal QBD As QBData)
        Me.Show()
        Me.Text = "Getting Sales Orders"
        qry.IncludeLineItems.SetValue(True)
        qry.OwnerIDList.Add("0")
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            qry.ORTxnNoAccountQuery.TxnFilterNoAccount.MaxReturned.SetValue(MAX_TXNS)
            qry.iterator.SetValue(ENiterator.itStart)
        End If
        Do
            Dim rs As IMsgSetResponse = Sess.DoRequests(req)
            If rs.ResponseList.GetAt(0).StatusCode <> 0 Then
                ' Status 1: no order in the range.
                If rs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Sales Orders:" + vbCrLf + rs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                Exit Do
            End If
            Dim orders As ISalesOrderRetList = rs.ResponseList.GetAt(0).Detail
            For i As Integer = 0 To orders.Count - 1
                AddOrder(orders.GetAt(i), QBD)
            Next
            If rs.ResponseList.GetAt(0).iteratorRemainingCount = 0 Then Exit Do
            qry.iterator.SetValue(ENiterator.itContinue)
            qry.iteratorID.SetValue(rs.ResponseList.GetAt(0).iteratorID)
        Loop
        Me.Hide()
    End Sub

    ''' <summary>
    ''' One Transaction row for the order, a TxnLine row for each item line, and a TxnLineTotal row
    ''' for each item; the totals are summed over the sites, and every status set, by
    ''' SetAllLineStatus afterwards.
    ''' </summary>
    Private Sub AddOrder(ByVal so As ISalesOrderRet, ByVal QBD As QBData)
        Dim txn As String = so.TxnID.GetValue
        Me.Text = "Getting Sales Order" + vbCrLf + StrValue(so.RefNumber)
        Dim t As QBData.TransactionRow = QBD.Transaction.NewTransactionRow
        t.TxnID = txn
        t.RefN = StrValue(so.RefNumber)
        t.Name = so.CustomerRef.FullName.GetValue
        t._Class = RefValue(so.ClassRef)
        t.PON = StrValue(so.PONumber)
        t.ShipMethod = RefValue(so.ShipMethodRef)
        t.Memo = StrValue(so.Memo)
        t.Msg = RefValue(so.CustomerMsgRef)
        t.Other = StrValue(so.Other)
        t("ModDate") = DbValue(so.TimeModified)
        t("DDate") = DbValue(so.ShipDate)
        t("DueDate") = DbValue(so.DueDate)
        t("TotalAmount") = DbValue(so.TotalAmount)
        t("IsToBePrinted") = DbValue(so.IsToBePrinted)
        SetAddress(True, t, so.BillAddress, QBD.QBFileInfo(0).Country)
        SetAddress(False, t, so.ShipAddress, QBD.QBFileInfo(0).Country)

        Dim count As Integer = 0
        For j As Integer = 0 To so.ORSalesOrderLineRetList.Count - 1
            Dim ln As ISalesOrderLineRet = so.ORSalesOrderLineRetList.GetAt(j).SalesOrderLineRet
            ' Description lines carry no item.
            If ln.ItemRef Is Nothing Then Continue For
            count += 1
            Dim name As String = ln.ItemRef.FullName.GetValue
            Dim item As QBData.ItemListRow = QBD.ItemList.FindByName(name)
            Dim unit As String = If(StrValue(ln.UnitOfMeasure), String.Empty)
            Dim conv As Double = 1
            Dim hasSerial, hasLot As Boolean
            If item IsNot Nothing Then
                hasSerial = item.HasSerial
                hasLot = item.HasLot
                Dim u As QBData.UOMRow = QBD.UOM.FindByListIDUnitName(item.UOM, unit)
                If u IsNot Nothing Then conv = u.Ratio
            End If
            Dim lineQty As Double = NumValue(ln.Quantity)
            Dim prevQty As Double = NumValue(ln.Invoiced)
            Dim desc As String = StrValue(ln.Desc)
            Dim type As String = QBD.ItemList.ItemType(name)
            Dim other1 As String = GetItemCustomField(ln.DataExtRetList, QBD, name, Settings.Other1)
            Dim other2 As String = GetItemCustomField(ln.DataExtRetList, QBD, name, Settings.Other2)
            Dim location As String = GetItemCustomField(ln.DataExtRetList, QBD, name, Settings.Location)
            Dim barcode As String = GetItemCustomField(ln.DataExtRetList, QBD, name, Settings.Barcode)
            Dim site As String = LineSite(ln)
            Dim siteName As String = String.Empty
            If site <> String.Empty Then siteName = ln.InventorySiteRef.FullName.GetValue
            QBD.TxnLine.AddTxnLineRow(txn, name, desc, type, other1, other2, 0, BoolValue(ln.IsManuallyClosed), location, barcode, True, _
                lineQty, prevQty, 0, Globals.FixFloat(lineQty - prevQty), hasSerial, hasLot, unit, conv, QBData.GetSName(name), site, siteName)
            If QBD.TxnLineTotal.FindRow(txn, name) Is Nothing Then
                QBD.TxnLineTotal.AddTxnLineTotalRow(txn, name, desc, type, other1, other2, 0, location, barcode, 0, 0, 0, 0, _
                    hasSerial, hasLot, unit, conv, QBData.GetSName(name))
            End If
        Next
        t.ItemCount = count
        QBD.Transaction.AddTransactionRow(t)
    End Sub

    ''' <summary>The ListID of the line's inventory site, or "" for no site.</summary>
    Private Shared Function LineSite(ByVal ln As ISalesOrderLineRet) As String
        If ln.InventorySiteRef Is Nothing Then Return String.Empty
        Return ln.InventorySiteRef.ListID.GetValue
    End Function

    ''' <summary>The value QuickBooks returned, or DBNull for a field it left out.</summary>
    Private Shared Function DbValue(ByVal field As Object) As Object
        If field Is Nothing Then Return DBNull.Value
        Return field.GetValue
    End Function
    Private Shared Function StrValue(ByVal field As Object) As String
        If field Is Nothing Then Return Nothing
        Return field.GetValue
    End Function
    Private Shared Function RefValue(ByVal ref As Object) As String
        If ref Is Nothing Then Return Nothing
        Return StrValue(ref.FullName)
    End Function
    Private Shared Function NumValue(ByVal field As Object) As Double
        If field Is Nothing Then Return 0
        Return field.GetValue
    End Function
    Private Shared Function BoolValue(ByVal field As Object) As Boolean
        If field Is Nothing Then Return False
        Return field.GetValue
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Sends the update messages picked in the report list, or all of them when none is picked (the
    ''' automatic update after a finished order): one invoice per order, linked to it. The messages
    ''' of an invoice QuickBooks takes are removed; those of one it refuses stay for another try.
    ''' </summary>
    Public Overrides Sub ReportUpdate(ByVal QBD As QBData)
        Dim rows() As QBData.UpdateRow = QBD.Update.Select("Selected = True")
        If rows.Length = 0 Then rows = QBD.Update.Select()
        If rows.Length = 0 Then Return
        Dim orders As New Dictionary(Of String, List(Of QBData.UpdateRow))
        For Each row As QBData.UpdateRow In rows
            If Not orders.ContainsKey(row.TxnID) Then orders(row.TxnID) = New List(Of QBData.UpdateRow)
            orders(row.TxnID).Add(row)
        Next
        If Open(QBD.QBFileInfo(0).QBFilePath, QBD.QBFileInfo(0).QBFileID) Then
            Me.Show()
            For Each order As List(Of QBData.UpdateRow) In orders.Values
                SendInvoice(order, QBD)
            Next
        End If
        Close()
    End Sub

    ''' <summary>
    ''' The invoice for one order's messages: the customer, the A/R account of the settings, and a
    ''' line per UpdateLine linked to the order's line of the item at its site. Serial numbers of a
    ''' message share one line while their text fits.
    ''' </summary>
    Private Sub SendInvoice(ByVal rows As List(Of QBData.UpdateRow), ByVal QBD As QBData)
        Dim first As QBData.UpdateRow = rows(0)
        Dim head As String = TxnLong + " " + first.RefN + ", " + first.Entity
        Me.Text = "Invoicing " + head
        Dim sltext As New StringBuilder
        Dim req As IMsgSetRequest = NewRequest(QBD)
        Dim qry As ISalesOrderQuery = req.AppendSalesOrderQueryRq
        qry.ORTxnNoAccountQuery.TxnIDList.Add(first.TxnID)
        qry.IncludeLineItems.SetValue(True)
        Dim rs As IMsgSetResponse = Sess.DoRequests(req)
        If rs.ResponseList.GetAt(0).StatusCode = 0 Then
            Dim so As ISalesOrderRet = CType(rs.ResponseList.GetAt(0).Detail, ISalesOrderRetList).GetAt(0)
            req = NewRequest(QBD)
            Dim inv As IInvoiceAdd = req.AppendInvoiceAddRq
            inv.CustomerRef.FullName.SetValue(first.Entity)
            Dim account As String = Settings.TxnAccount
            If UsesMultiCurrency Then account = Settings.TxnAccounts(so.CurrencyRef.FullName.GetValue)
            If Not String.IsNullOrEmpty(account) Then inv.ARAccountRef.FullName.SetValue(account)
            For Each row As QBData.UpdateRow In rows
                AddInvoiceLines(inv, so, row, QBD, sltext)
            Next
            rs = Sess.DoRequests(req)
        End If
        If rs.ResponseList.GetAt(0).StatusCode = 0 Then
            ' The scans are invoiced now: they leave the scan data, or the next load would count
            ' them twice. The loaded lines (not in this QBData) keep counting them, as invoiced.
            Dim invoiced As New QBData
            For Each row As QBData.UpdateRow In rows
                AddScanDataLine(invoiced, row.TxnID, row._Item, -row.Qty, row.Conversion, row.OrgSite)
                QBD.UpdateLI.DeleteAndRemoveRows(row)
                row.Delete()
            Next
            If Settings.SLOnToDo AndAlso sltext.Length > 0 Then SendToDo(head + vbCrLf + sltext.ToString, QBD)
        Else
            Dim msg As String = "Could not invoice " + head + ":" + vbCrLf + rs.ResponseList.GetAt(0).StatusMessage
            Me.TopMost = False
            MsgBox(msg, MsgBoxStyle.Critical, ProgramName)
            Me.TopMost = True
            If Settings.ToDoOnError Then SendToDo(msg, QBD)
        End If
    End Sub

    ''' <summary>
    ''' The invoice lines of one message, each in the message's unit. Serial/lot text (SLDesc after
    ''' the SerialPrefix, LotPrefix or NonePrefix setting) goes in the line's description and in
    ''' sltext.
    ''' </summary>
    Private Sub AddInvoiceLines(ByVal inv As IInvoiceAdd, ByVal so As ISalesOrderRet, ByVal row As QBData.UpdateRow, ByVal QBD As QBData, ByVal sltext As StringBuilder)
        Dim lines As New List(Of UpdateLine)
        Dim texts As New List(Of String)
        For Each ul As UpdateLine In UpdateLine.CreateUpdates(row, QBD)
            Dim last As Integer = lines.Count - 1
            If last >= 0 AndAlso lines(last).SLType = SerialLotType.Serial AndAlso ul(texts(last)) Then
                texts(last) = ul.SLDesc(texts(last))
                lines(last).Qty += ul.Qty
            Else
                lines.Add(ul)
                texts.Add(If(ul.HasSLN, ul.SLDesc(String.Empty), String.Empty))
            End If
        Next
        Dim soLine As ISalesOrderLineRet = OrderLine(so, row._Item, row.OrgSite)
        For i As Integer = 0 To lines.Count - 1
            Dim ul As UpdateLine = lines(i)
            Dim ln As IInvoiceLineAdd = inv.ORInvoiceLineAddList.Append.InvoiceLineAdd
            ln.ItemRef.FullName.SetValue(ul.ItemName)
            ln.Quantity.SetValue(Globals.FixFloat(ul.Qty / row.Conversion))
            If row.Unit <> String.Empty Then ln.UnitOfMeasure.SetValue(row.Unit)
            If ul.Site <> String.Empty Then ln.InventorySiteRef.ListID.SetValue(ul.Site)
            If texts(i) <> String.Empty Then
                Dim prefix As String = Settings.NonePrefix
                If ul.SLType = SerialLotType.Serial Then prefix = Settings.SerialPrefix
                If ul.SLType = SerialLotType.Lot Then prefix = Settings.LotPrefix
                ln.Desc.SetValue(prefix + " " + texts(i))
                sltext.Append(ul.ItemName).Append(" ").Append(prefix).Append(" ").Append(texts(i)).Append(vbCrLf)
            End If
            If soLine IsNot Nothing Then
                ln.LinkToTxn.TxnID.SetValue(row.TxnID)
                ln.LinkToTxn.TxnLineID.SetValue(soLine.TxnLineID.GetValue)
            End If
        Next
    End Sub

    ''' <summary>The order's line of the item at the site, as TxnLine.FindRow takes the first.</summary>
    Private Function OrderLine(ByVal so As ISalesOrderRet, ByVal item As String, ByVal site As String) As ISalesOrderLineRet
        For j As Integer = 0 To so.ORSalesOrderLineRetList.Count - 1
            Dim ln As ISalesOrderLineRet = so.ORSalesOrderLineRetList.GetAt(j).SalesOrderLineRet
            If ln.ItemRef IsNot Nothing AndAlso ln.ItemRef.FullName.GetValue = item AndAlso LineSite(ln) = site Then Return ln
        Next
        Return Nothing
    End Function
#End Region

End Class
