Imports Globals = Verification.Globals
Imports ScanStatus = Verification.Globals.Status

''' <summary>
''' The program's own rules in AccountBaseClass, called as MainForm and FrmTransfers call them, on a
''' plug-in that adds nothing. The database is the empty one made beside the tests; the OleDb types
''' are reached by name (the framework's System.Data.OleDb would make them ambiguous here).
''' </summary>
Public Class AccountBaseTests

    Private Class NoAccounting
        Inherits AccountBaseClass
        Public Sub New()
            MyBase.New(Guid.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' xUnit makes a new instance of the test class for each fact, so every fact gets its own Base.
    ''' </summary>
    Private ReadOnly Base As New NoAccounting

    Public Sub New()
        ' Globals.DbConn is shared by the whole program, so each test instance replaces it with
        ' FreshConnection's connection before any fact runs.
        Globals.DbConn = FreshConnection("AccountBaseTests")
    End Sub

    ''' <summary>An order with item lines as the plug-in loads them (Conversion 1, the items in the item list).</summary>
    Friend Shared Function Order(ByVal qbd As QBData, ByVal txn As String, ByVal ParamArray lines()() As Object) As QBData.TransactionRow
        Dim t As QBData.TransactionRow = qbd.Transaction.NewTransactionRow
        t.TxnID = txn
        t.RefN = "R" & txn
        t.Name = "Acme"
        qbd.Transaction.AddTransactionRow(t)
        ' Each line: item, site, LineQty, PrevQty, ScanQty, closed
        For Each l As Object() In lines
            ' Freight is never put in the item list, and the first fact expects such a line to
            ' come out NonScanable. A repeated item, such as Saw in W1, adds only one item row.
            If l(0) <> "Freight" AndAlso qbd.ItemList.FindByName(l(0)) Is Nothing Then
                qbd.ItemList.AddItemListRow(l(0), "Inventory", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                    Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, False, False, "")
            End If
            ' The value after the three quantities is LineQty minus PrevQty, so L("Short", 5, 2,
            ' 0) gives 3. ScanQty is not subtracted there.
            qbd.TxnLine.AddTxnLineRow(txn, l(0), "", "Inventory", Nothing, Nothing, 0, l(5), Nothing, Nothing, True, _
                l(2), l(3), l(4), l(2) - l(3), True, False, "ea", 1, l(0), l(1), "")
            ' There is one total row per transaction and item, so a repeated item adds lines but
            ' keeps its first total. The total's quantities start at zero, and the assertions
            ' expect Base to work them out from the lines.
            If qbd.TxnLineTotal.FindRow(txn, l(0)) Is Nothing Then
                qbd.TxnLineTotal.AddTxnLineTotalRow(txn, l(0), "", "Inventory", Nothing, Nothing, 0, Nothing, Nothing, 0, 0, 0, 0, True, False, "ea", 1, l(0))
            End If
        Next
        Return t
    End Function

    ''' <summary>
    ''' The site moves ahead of the quantities to match the order Order reads. For example, L("Saw",
    ''' 4, 0, 0, False, "S1") gives {"Saw", "S1", 4, 0, 0, False}.
    ''' </summary>
    Friend Shared Function L(ByVal item As String, ByVal lineQty As Double, ByVal prevQty As Double, ByVal scanQty As Double, Optional ByVal closed As Boolean = False, Optional ByVal site As String = "") As Object()
        Return New Object() {item, site, lineQty, prevQty, scanQty, closed}
    End Function

    <Fact()> _
    Public Sub LinesAndTransactionsTakeTheirStatusFromTheQuantities()
        Dim qbd As New QBData
        Dim t1 = Order(qbd, "T1", L("Open", 5, 0, 0), L("Short", 5, 2, 0), L("Filled", 5, 2, 3), L("Closed", 5, 0, 0, True), _
                       L("CreditShort", -2, 0, -1), L("CreditFilled", -2, -1, -1), L("CreditOver", -2, 0, -3), L("Freight", 1, 0, 0))
        Dim t2 = Order(qbd, "T2", L("Filled", 4, 4, 0), L("Closed", 2, 0, 0, True), L("Freight", 1, 0, 0))
        Dim t3 = Order(qbd, "T3", L("Open", 3, 0, 0), L("Filled", 1, 1, 0))
        Dim t4 = Order(qbd, "T4", L("Open", 3, 0, 0))
        Base.SetAllLineStatus(qbd)

        ' Open has 0 of 5 done. Short has 2 of 5. Filled has 2 + 3 = 5. The closed flag gives
        ' Closed. A credit line counts toward its negative quantity: -1 of -2 is Short, -1 + -1 =
        ' -2 is Filled, and -3 past -2 is Over. Freight, not in the item list, is NonScanable.
        Dim expected() As ScanStatus = {ScanStatus.Open, ScanStatus.Short, ScanStatus.Filled, ScanStatus.Closed, _
            ScanStatus.Short, ScanStatus.Filled, ScanStatus.Over, ScanStatus.NonScanable}
        ' The lines were added in this order, so TxnLine(i) pairs with expected(i). T1's eight
        ' lines are the first rows.
        For i As Integer = 0 To expected.Length - 1
            Assert.Equal(expected(i), CType(qbd.TxnLine(i).Status, ScanStatus))
            Assert.Equal(expected(i), CType(qbd.TxnLineTotal.FindRow("T1", qbd.TxnLine(i).Name).Status, ScanStatus))
        Next
        ' T1 is Over because of one over-scanned credit line. T2 is Filled although it has a
        ' closed line and freight. T3 has one filled and one open line, so it is Short.
        Assert.Equal(ScanStatus.Over, CType(t1.Status, ScanStatus))
        Assert.Equal(ScanStatus.Filled, CType(t2.Status, ScanStatus))
        Assert.Equal(ScanStatus.Short, CType(t3.Status, ScanStatus))
        Assert.Equal(ScanStatus.Open, CType(t4.Status, ScanStatus))

        ' A scan as MainForm books it: on the item's total and its line, then the line status.
        Dim total = qbd.TxnLineTotal.FindRow("T1", "Open")
        ' The scan goes on both the total and the line. SetLineStatus on the total then turns 5 of
        ' 5 into Filled.
        total.ScanQty += 5
        qbd.TxnLine.FindRow("T1", "Open", "").ScanQty += 5
        Base.SetLineStatus(total)
        Assert.Equal(ScanStatus.Filled, CType(total.Status, ScanStatus))
    End Sub

    <Fact()> _
    Public Sub SavedScansCountAsDoneWhenTheOrderIsLoadedAgain()
        Dim qbd As New QBData
        Dim t = Order(qbd, "S1", L("Bolt", 5, 0, 3))
        Base.SetAllLineStatus(qbd)
        ' Saving moves the 3 scanned into PrevQty and leaves ScanQty 0. Two still remain, so the
        ' order stays Short.
        Base.SaveScanData("S1", qbd.TxnLine, qbd)
        Assert.Equal(3.0, qbd.TxnLine(0).PrevQty)
        Assert.Equal(0.0, qbd.TxnLine(0).ScanQty)
        Assert.Equal(ScanStatus.Short, CType(t.Status, ScanStatus))

        ' Loaded again from the accounting system: nothing done there yet.
        qbd = New QBData
        ' The reload arrives with PrevQty 0. The asserts expect LoadScanData to bring back the
        ' saved 3, giving RemQty 5 - 3 = 2.
        t = Order(qbd, "S1", L("Bolt", 5, 0, 0))
        Base.LoadScanData(qbd)
        Base.SetAllLineStatus(qbd)
        Assert.Equal(3.0, qbd.TxnLineTotal(0).PrevQty)
        Assert.Equal(2.0, qbd.TxnLineTotal(0).RemQty)
        Assert.Equal(ScanStatus.Short, CType(t.Status, ScanStatus))
        ' Scanning the remaining 2 and saving gives 5 of 5, which is Filled.
        qbd.TxnLine(0).ScanQty = 2
        Base.SaveScanData("S1", qbd.TxnLine, qbd)
        Assert.Equal(ScanStatus.Filled, CType(t.Status, ScanStatus))

        ' A deleted update message takes its quantity back (BtReportDelete_Click).
        Base.AddScanDataLine(qbd, "S1", "Bolt", -5, 1, "")
        ' Taking back 5 leaves 3 + 2 - 5 = 0 done. The order is Open now, and again after a fresh
        ' reload.
        Assert.Equal(ScanStatus.Open, CType(t.Status, ScanStatus))
        qbd = New QBData
        t = Order(qbd, "S1", L("Bolt", 5, 0, 0))
        Base.LoadScanData(qbd)
        Base.SetAllLineStatus(qbd)
        Assert.Equal(0.0, qbd.TxnLine(0).PrevQty)
        Assert.Equal(ScanStatus.Open, CType(t.Status, ScanStatus))
    End Sub

    <Fact()> _
    Public Sub AScannedOrderGivesAnUpdateMessageWithItsSerialNumbers()
        Dim qbd As New QBData
        Order(qbd, "U1", L("Drill", 3, 0, 2), L("Bolt", 4, 0, 0))
        qbd.AcceptChanges()
        ' Two serial-number rows for Drill under U1 carry the RefN RU1 and the entity Acme, which
        ' the message is expected to repeat.
        qbd.LineDetailData.AddLineDetailDataRow("Drill", 1, Now, "U1", "SN-1", "RU1", "Acme", "", False, "", "", False)
        qbd.LineDetailData.AddLineDetailDataRow("Drill", 1, Now, "U1", "SN-2", "RU1", "Acme", "", False, "", "", False)
        ' LidSerial is a saved setting shared by the whole program. The Finally resets it even if
        ' CreateReport throws, so later facts run without serial numbers.
        Global.Verification.My.Settings.LidSerial = True
        Try
            Base.CreateReport("U1", qbd, "pat", "", "")
        Finally
            Global.Verification.My.Settings.LidSerial = False
        End Try

        ' Only Drill was scanned (2 of 3), so there is one message. Bolt, with nothing scanned,
        ' gives none.
        Assert.Equal(1, qbd.Update.Count)
        Dim msg As QBData.UpdateRow = qbd.Update(0)
        Assert.Equal("Drill", msg._Item)
        Assert.Equal(2.0, msg.Qty)
        Assert.Equal("RU1", msg.RefN)
        Assert.Equal("Acme", msg.Entity)
        Assert.Equal("pat", msg.Who)
        Assert.True(msg.ID < 0)
        Dim values = qbd.UpdateLI.GetRows(msg.ID)
        Assert.Equal(2, values.Length)
        Assert.Equal(SerialLotType.Serial, CType(values(0).SLType, SerialLotType))
    End Sub

    <Fact()> _
    Public Sub TheChosenSiteDecidesWhatCountsAndWhichValuesShow()
        Dim qbd As New QBData
        ' Only S1 is in the site list; the second line's S2 is not, and the third line has no
        ' site.
        qbd.Sites.AddSitesRow("S1", "Main", False)
        Order(qbd, "W1", L("Saw", 4, 0, 0, False, "S1"), L("Saw", 6, 0, 0, False, "S2"), L("Saw", 1, 0, 0, False, ""))
        For Each site As String In New String() {"S1", "S2", ""}
            ' One value row is added per site: VS1, VS2 and V.
            qbd.LineDetailData.AddLineDetailDataRow("Saw", 1, Now, "W1", "V" & site, "", "", "", False, site, "", False)
        Next
        Dim view As New DataView(qbd.LineDetailData)
        Dim total = qbd.TxnLineTotal(0)

        ' With unknown sites hidden and S1 chosen, only S1's line counts. That gives LineQty 4 and
        ' one value row.
        Base.SetShowUnknownSite(qbd, False)
        Base.SetInvSite(qbd, "S1")
        Assert.Equal("Main", Base.InvSiteName)
        view.RowFilter = "TxnID = 'W1' AND _Item = 'Saw'" & Base.InvSiteFilter
        Assert.Equal(1, view.Count)
        Assert.Equal(4.0, total.LineQty)

        ' Showing unknown sites adds the line with no site, giving 4 + 1 = 5 and two value rows.
        ' The S2 line still stays out.
        Base.SetShowUnknownSite(qbd, True)
        view.RowFilter = "TxnID = 'W1' AND _Item = 'Saw'" & Base.InvSiteFilter
        Assert.Equal(2, view.Count)
        Assert.Equal(5.0, total.LineQty)

        ' With no site chosen, the filter is empty and every line counts: 4 + 6 + 1 = 11.
        Base.SetInvSite(qbd, "")
        Assert.Equal("", Base.InvSiteFilter)
        Assert.Equal(11.0, total.LineQty)
    End Sub

End Class
