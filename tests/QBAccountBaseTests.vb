Imports System.IO
Imports System.Windows.Forms
Imports QBAccountBase
Imports Globals = Verification.Globals
Imports ScanStatus = Verification.Globals.Status

''' <summary>
''' The QuickBooks plug-in as the program calls it (Open, Test, GetTxns, Close; ReportUpdate), each
''' test on its own copy of the sample company file, which the QuickBooks stand-in reads and writes,
''' and on its own fresh database.
''' </summary>
Public Class QBAccountBaseTests
    Implements IDisposable

    ''' <summary>
    ''' The program's shared settings object; Dispose resets it after each test, so values set by
    ''' one test (barcode columns, LidSerial, TxnAccount, SLOnToDo) do not carry into the next.
    ''' </summary>
    Private ReadOnly Settings As Verification.My.MySettings = Verification.My.Settings
    Private ReadOnly Base As New QBSalesOrders
    Private ReadOnly Qbd As New QBData

    ''' <summary>
    ''' ListID of the site whose name is "Main Warehouse" (asserted on the first widget line). Used
    ''' as the site key when finding order lines.
    ''' </summary>
    Private Const Main As String = "80000001-1704000101"
    ''' <summary>
    ''' ListID of the site named "Dock Store", as Sites.SiteName confirms below.
    ''' </summary>
    Private Const Dock As String = "80000002-1704000102"

    Public Sub Dispose() Implements IDisposable.Dispose
        Settings.Reset()
    End Sub

    ''' <summary>A copy of the sample company and a fresh database, both named for the test.</summary>
    Private Function Start(ByVal name As String) As String
        ' Each test gets its own database file, named for the test, so no rows from earlier tests
        ' or runs are present.
        Globals.DbConn = FreshConnection("QB" & name)
        Dim file As String = Path.Combine(Folder, "QB" & name & ".xml")
        ' Overwrite is on, so edits a previous run made to this test's copy are always discarded.
        IO.File.Copy(Path.Combine(Folder, "SampleCompany.xml"), file, True)
        ' These three settings choose which item custom fields fill the line columns Barcode,
        ' Location and Other1, as the asserts on widget lines check.
        Settings.Barcode = "Barcode"
        Settings.Location = "Location"
        Settings.Other1 = "Color"
        Return file
    End Function

    ''' <summary>The company connected at start-up (MainForm_Load), then orders fetched (BtGetTxns_Click).</summary>
    Private Sub Load(ByVal file As String, ByVal fromRefN As String, ByVal toRefN As String)
        ' Guid.Empty is the file ID on a first open. Later reopens pass the path and ID stored in
        ' QBFileInfo.
        Assert.True(Base.Open(file, Guid.Empty))
        Base.Test(Qbd)
        Base.GetTxns(fromRefN, toRefN, Qbd)
        Base.Close()
    End Sub

    Private Shared Sub Edit(ByVal file As String, ByVal before As String, ByVal after As String)
        Dim text As String = IO.File.ReadAllText(file)
        ' Fails the test if the text to replace is missing, so a stale sample cannot silently
        ' leave the file unedited. Replace changes every occurrence, not just the first.
        Assert.Contains(before, text)
        IO.File.WriteAllText(file, text.Replace(before, after))
    End Sub

    <Fact()> _
    Public Sub ItemsUnitsSitesAndCustomFieldsAreSyncedThenOnlyChangesReload()
        Dim file As String = Start("Items")
        Load(file, "1001", "1001")

        ' Pairs of item name and expected item type, read two at a time. The discount item's type
        ' is empty here; it is found in DiscountItems instead.
        Dim types() As String = {"Widget Blue", "Inventory", "Gift Wrap", "NonInventory", "Assembly Labor", "Service", "Freight", "Other Charge", _
                                 "Tool Kit", "Assembly", "Forklift", "Fixed Asset", "Starter Bundle", "Group", "Volume Discount", ""}
        For i As Integer = 0 To types.Length - 1 Step 2
            Assert.Equal(types(i + 1), Qbd.ItemList.ItemType(types(i)))
        Next
        Assert.Equal("Each/Case", Qbd.ItemList.FindByName("Widget Blue").UOM)
        Assert.Equal(12.0, Qbd.UOM.FindByListIDUnitName("Each/Case", "Case").Ratio)
        Assert.Equal(250.0, Qbd.UOM.FindByListIDUnitName("Foot/Spool", "Spool").Ratio)
        Assert.Equal("Dock Store", Qbd.Sites.SiteName(Dock))
        Assert.Equal(1, Qbd.DiscountItems.Select("Name = 'Volume Discount'").Length)
        ' The item custom fields in their columns (Route belongs to customers).
        Assert.Equal(New String() {"Manufacturer Part #", "Barcode", "Location", "Color"}, _
                     (From r As QBData.CustomFieldsRow In Qbd.CustomFields.Select("", "Index") Select r.Name).ToArray())
        Dim widget As QBData.ItemListRow = Qbd.ItemList.FindByName("Widget Blue")
        Assert.Equal("012345678905", widget.CF2)
        Assert.Equal("A-01", widget.CF3)
        ' The lines carry the custom fields the settings name.
        Dim line As QBData.TxnLineRow = Qbd.TxnLine.FindRow(Qbd.Transaction(0).TxnID, "Widget Blue", Main)
        Assert.Equal("012345678905", line.Barcode)
        Assert.Equal("A-01", line.Location)
        Assert.Equal("Blue", line.Other1)

        ' Changed in QuickBooks: the drill's location. The widget's cached value is not fetched again.
        Edit(file, "<TimeModified>2024-02-01T10:05:00</TimeModified>", "<TimeModified>" & Now.AddMinutes(-1).ToString("yyyy-MM-ddTHH:mm:ss") & "</TimeModified>")
        Edit(file, "<DataExtValue>B-04</DataExtValue>", "<DataExtValue>C-09</DataExtValue>")
        ' Overwrites the widget's cached value so the last assert can show the widget was not
        ' fetched again.
        widget.CF3 = "cached"
        ' Reopened with the stored path and file ID and without Test. Only GetTxns runs, so only
        ' changed items are reloaded.
        Assert.True(Base.Open(Qbd.QBFileInfo(0).QBFilePath, Qbd.QBFileInfo(0).QBFileID))
        Base.GetTxns("1001", "1001", Qbd)
        Base.Close()
        Assert.Equal("C-09", Qbd.ItemList.FindByName("Drill 18V").CF3)
        Assert.Equal("C-09", Qbd.TxnLine.FindRow(Qbd.Transaction(0).TxnID, "Drill 18V", Main).Location)
        Assert.Equal("cached", Qbd.ItemList.FindByName("Widget Blue").CF3)
    End Sub

    <Fact()> _
    Public Sub OrdersOfADateRangeAndOfANumberRangeComeWithTheirLines()
        Dim file As String = Start("Orders")
        Assert.True(Base.Open(file, Guid.Empty))
        Base.Test(Qbd)
        ' The date-range overload of GetTxns, as opposed to the number-range overload used
        ' elsewhere.
        Base.GetTxns(#3/4/2024#, #3/11/2024#, Qbd)
        Base.Close()

        Assert.Equal(New String() {"1001", "1002", "1003"}, (From t As QBData.TransactionRow In Qbd.Transaction Select t.RefN).ToArray())
        Dim so As QBData.TransactionRow = Qbd.Transaction(0)
        Assert.Equal("Bayside Marine", so.Name)
        Assert.Equal("BM-4471", so.PON)
        Assert.Equal("Retail", so._Class)
        Assert.Equal("UPS Ground", so.ShipMethod)
        Assert.Equal("Thank you for your business.", so.Msg)
        Assert.Equal("Rush", so.Other)
        Assert.Equal(#3/8/2024#, so.DDate)
        Assert.Equal("Rockland", so.Addr1City)
        Assert.Equal("Boatyard Gate 2", so.Addr2Line2)
        Assert.Equal(4.0, so.ItemCount)
        Assert.Equal(1342.5, so.TotalAmount)
        Assert.True(so.IsToBePrinted)

        ' The widget is ordered at two sites in two units; its total is in the first line's unit.
        Dim lines() As QBData.TxnLineRow = Qbd.TxnLine.FindRows(so.TxnID, "Widget Blue")
        ' Two cases at conversion 12 at the main warehouse, and six each at the dock.
        Assert.Equal(New Object() {Main, "Main Warehouse", "Case", 12.0, 2.0}, New Object() {lines(0).Site, lines(0).SiteName, lines(0).Unit, lines(0).Conversion, lines(0).LineQty})
        Assert.Equal(New Object() {Dock, "Dock Store", "Each", 1.0, 6.0}, New Object() {lines(1).Site, lines(1).SiteName, lines(1).Unit, lines(1).Conversion, lines(1).LineQty})
        Dim total As QBData.TxnLineTotalRow = Qbd.TxnLineTotal.FindRow(so.TxnID, "Widget Blue")
        ' Total in the first line's unit: 2 cases + 6 each / 12 = 2 + 0.5 = 2.5 cases.
        Assert.Equal(2.5, total.LineQty)
        ' This line carries an empty site rather than a site ListID.
        Assert.Equal("", Qbd.TxnLine.FindRows(so.TxnID, "Gift Wrap")(0).Site)
        Assert.Equal(ScanStatus.Open, CType(so.Status, ScanStatus))
        Base.SetInvSite(Qbd, Dock)
        ' With the inventory site set to the dock, only the dock line counts: 6 / 12 = 0.5 cases.
        ' The same total row object reflects the change.
        Assert.Equal(0.5, total.LineQty)
        ' Clears the site filter so the following asserts see the lines of every site.
        Base.SetInvSite(Qbd, "")

        ' Partly invoiced; closed by hand.
        Dim hinge As QBData.TxnLineRow = Qbd.TxnLine.FindRows(Qbd.Transaction(1).TxnID, "Hinge Brass")(0)
        ' 100 ordered, 40 already invoiced, leaving 100 - 40 = 60.
        Assert.Equal(New Double() {100, 40, 60}, New Double() {hinge.LineQty, hinge.PrevQty, hinge.RemQty})
        Assert.Equal(ScanStatus.Filled, CType(Qbd.TxnLineTotal.FindRow(Qbd.Transaction(1).TxnID, "Rope Nylon").Status, ScanStatus))
        Assert.Equal(ScanStatus.Short, CType(Qbd.Transaction(1).Status, ScanStatus))
        Assert.Equal(ScanStatus.Closed, CType(Qbd.Transaction(2).Status, ScanStatus))

        ' A number range over more orders than one page holds.
        Dim more As New Text.StringBuilder
        ' Fifty orders, each with one Freight line. Enough to exceed one page, so fetching must
        ' continue past the first response.
        For n As Integer = 3001 To 3050
            more.Append("<SalesOrderRet><TxnID>" & n & "-1</TxnID><RefNumber>" & n & "</RefNumber><CustomerRef><FullName>Bayside Marine</FullName></CustomerRef>" & _
                        "<TxnDate>2024-04-01</TxnDate><SalesOrderLineRet><TxnLineID>" & n & "-2</TxnLineID><ItemRef><FullName>Freight</FullName></ItemRef>" & _
                        "<Quantity>1</Quantity></SalesOrderLineRet></SalesOrderRet>")
        Next
        ' Inserted just before the closing tag so the orders stay inside the company element.
        Edit(file, "</CompanyFile>", more.ToString & "</CompanyFile>")
        Assert.True(Base.Open(Qbd.QBFileInfo(0).QBFilePath, Qbd.QBFileInfo(0).QBFileID))
        Base.GetTxns("1002", "3050", Qbd)
        Base.Close()
        ' 53 is the 50 appended orders plus the sample's orders numbered within 1002 to 3050. The
        ' first and last RefN show they arrive in number order.
        Assert.Equal(53, Qbd.Transaction.Count)
        Assert.Equal("1002", Qbd.Transaction(0).RefN)
        Assert.Equal("3050", Qbd.Transaction(52).RefN)
    End Sub

    ''' <summary>
    ''' The first order scanned and finished as MainForm does it (ReportAndProcessUpdates): one case
    ''' of the widget at the main warehouse, all six at the dock, the two drills with their serial
    ''' numbers; then the update messages made and the scans saved.
    ''' </summary>
    Private Function ScanFirstOrder(ByVal file As String) As String
        ' With LidSerial on, the drill's detail rows are handled as serial numbers.
        Settings.LidSerial = True
        Load(file, "1001", "1001")
        Dim txn As String = Qbd.Transaction(0).TxnID
        Qbd.ItemList.FindByName("Drill 18V").HasSerial = True
        Qbd.TxnLine.FindRow(txn, "Widget Blue", Main).ScanQty = 1
        Qbd.TxnLine.FindRow(txn, "Widget Blue", Dock).ScanQty = 6
        Qbd.TxnLine.FindRow(txn, "Drill 18V", Main).ScanQty = 2
        ' Commits the scan quantities before the serial rows are added and the report is built.
        Qbd.AcceptChanges()
        Qbd.LineDetailData.AddLineDetailDataRow("Drill 18V", 1, Now, txn, "SN-1", "1001", "Bayside Marine", "", False, "", "", False)
        Qbd.LineDetailData.AddLineDetailDataRow("Drill 18V", 1, Now, txn, "SN-2", "1001", "Bayside Marine", "", False, "", "", False)
        ' Builds the update messages for this order as user "pat", for the current inventory site
        ' selection.
        Base.CreateReport(txn, Qbd, "pat", Base.InvSite, Base.InvSiteName)
        Base.SaveScanData(txn, Qbd.TxnLine, Qbd)
        ' Three pending updates must exist before ReportUpdate is called in the tests that use
        ' this.
        Assert.Equal(3, Qbd.Update.Count)
        Return txn
    End Function

    Private Shared Function Invoices(ByVal companyFile As String) As Integer
        ' Counts invoice records by their opening tag in the company file text.
        Return Text.RegularExpressions.Regex.Matches(companyFile, "<InvoiceRet>").Count
    End Function

    <Fact()> _
    Public Sub AReportUpdateInvoicesTheScansAndTheOrderShowsThemInvoiced()
        Dim file As String = Start("Invoice")
        ' The account the invoices are posted to.
        Settings.TxnAccount = "Accounts Receivable"
        Settings.SLOnToDo = True
        ScanFirstOrder(file)
        Base.ReportUpdate(Qbd)

        ' A successful ReportUpdate leaves both the update queue and its line-item queue empty.
        Assert.Empty(Qbd.Update.Select())
        Assert.Empty(Qbd.UpdateLI.Select())
        Dim text As String = IO.File.ReadAllText(file)
        Assert.Equal(2, Invoices(text))
        Assert.Contains("<Desc>Serial: SN-1, SN-2</Desc>", text)
        ' SLOnToDo: the serial numbers go to a To Do as well.
        Assert.Contains("<Notes>Sales Order 1001, Bayside Marine", text)
        Assert.Contains("Drill 18V Serial: SN-1, SN-2", text)

        ' Loaded again: invoiced in QuickBooks, and no longer in the scan data.
        Load(file, "1001", "1001")
        Dim txnId As String = Qbd.Transaction(0).TxnID
        Assert.Equal(1.0, Qbd.TxnLine.FindRow(txnId, "Widget Blue", Main).PrevQty)
        Assert.Equal(6.0, Qbd.TxnLine.FindRow(txnId, "Widget Blue", Dock).PrevQty)
        Assert.Equal(ScanStatus.Filled, CType(Qbd.TxnLineTotal.FindRow(txnId, "Drill 18V").Status, ScanStatus))
        ' Short because the main warehouse line has 1 of 2 cases invoiced, although the drills are
        ' filled.
        Assert.Equal(ScanStatus.Short, CType(Qbd.Transaction(0).Status, ScanStatus))
    End Sub

    ''' <summary>File > Open New Company answered No: a new tag, which the company must be open to take.</summary>
    <Fact()> _
    Public Sub ANewTagIsNotWrittenWhileTheCompanyCannotBeOpened()
        Dim file As String = Start("Redo")
        Load(file, "1001", "1001")
        ' The current value is kept so the Finally block can restore it for later tests.
        Dim open As String = Environment.GetEnvironmentVariable("QB_COMPANY_FILE")
        ' The company file is deleted and the variable is pointed at the missing path, so the
        ' company cannot be opened.
        IO.File.Delete(file)
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", file)
        Try
            FormDriver.Drive()
            ' Queues the No answer for the dialog that asks whether to open a new company.
            FormDriver.Answers.Enqueue(DialogResult.No)
            ' No GUID is produced while the company cannot be opened.
            Assert.Equal(Guid.Empty, Base.RedoCompanyGUID(Qbd.QBFileInfo(0)))
        Finally
            Environment.SetEnvironmentVariable("QB_COMPANY_FILE", open)
        End Try
        ' Single also fails if more than one message was shown.
        Assert.StartsWith("Current QuickBooks file:", FormDriver.Messages.Single)
    End Sub

    <Fact()> _
    Public Sub InAMultiCurrencyCompanyTheOrdersCurrencyPicksTheAccountSetInTheProperties()
        Dim file As String = Start("Currency")
        ' Multi-currency on, order 1001 in Canadian dollars, and both currencies plus a Canadian
        ' receivables account added to the company.
        Edit(file, "<IsMultiCurrencyOn>false</IsMultiCurrencyOn>", "<IsMultiCurrencyOn>true</IsMultiCurrencyOn>")
        Edit(file, "<RefNumber>1001</RefNumber>", "<RefNumber>1001</RefNumber><CurrencyRef><FullName>Canadian Dollar</FullName></CurrencyRef>")
        Edit(file, "</CompanyFile>", "<CurrencyRet><Name>US Dollar</Name></CurrencyRet><CurrencyRet><Name>Canadian Dollar</Name></CurrencyRet>" & _
             "<AccountRet><FullName>Receivables CAD</FullName></AccountRet></CompanyFile>")
        ' FrmProperties works through Globals.base, so this test's plug-in instance is swapped in
        ' and the program's own is restored in Finally.
        Dim program As AccountBaseClass = Globals.base
        Globals.base = Base
        Try
            ScanFirstOrder(file)
            Dim frm As New FrmProperties
            frm.DsQb = Qbd
            frm.Show()
            ' The properties form has one control per currency, named for it. Setting the Canadian
            ' one chooses the account that currency's invoices use.
            frm.FlowUpdates.Controls("Canadian Dollar").Text = "Receivables CAD"
            Assert.NotNull(frm.FlowUpdates.Controls("US Dollar"))
            frm.BtOK.PerformClick()
            frm.Dispose()
            Base.ReportUpdate(Qbd)
        Finally
            Globals.base = program
        End Try
        Assert.Empty(Qbd.Update.Select())
        ' The regex allows whitespace between the account reference and its name.
        Assert.Matches("<ARAccountRef>\s*<FullName>Receivables CAD</FullName>", IO.File.ReadAllText(file))
    End Sub

End Class
