Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Scanning in the main window as its user scans: the detail tab of an order (codes typed or
''' scanned into the scan box, the +/- buttons, the errors grid, Cancel and Done), a serial scanner
''' on a pseudo-terminal, and the serial and lot numbers of the line-items tab.
''' </summary>
Public Class MainFormScanTests
    Inherits MainFormTests

    ''' <summary>
    ''' Non-public instance binding lets Enter and CellClick invoke OnKeyPress and OnCellClick,
    ''' which are protected on Control and DataGridView.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Starts the program, gets the order and opens its detail tab.</summary>
    Private Sub OpenOrder(ByVal refN As String)
        ' The steps depend on each other: Member reads from Main, which Start creates; the order
        ' must be fetched into the list before SelectOrder can find its row; and the detail tab
        ' opens only after an order is picked.
        Start()
        GetOrders(refN, refN)
        SelectOrder(refN)
        ShowPage("TabPageDetail")
    End Sub

    ''' <summary>Types or scans a code into the box and presses Enter.</summary>
    Private Sub Enter(ByVal box As String, ByVal code As String)
        Dim t As TextBox = CType(Member(box), TextBox)
        t.Text = code
        ' The text is set before the key is raised, so the KeyPress handlers see the whole code
        ' when the carriage return arrives, as on a pressed Enter.
        GetType(Control).GetMethod("OnKeyPress", Flags).Invoke(t, New Object() {New KeyPressEventArgs(ControlChars.Cr)})
        FormDriver.Settle()
    End Sub

    Private Sub CellClick(ByVal grid As String, ByVal column As Integer, ByVal row As Integer)
        ' Column and row are zero-based indexes, so (0, 0) is the first cell, which the error
        ' tests click to clear the first error.
        GetType(DataGridView).GetMethod("OnCellClick", Flags).Invoke(Member(grid), New Object() {New DataGridViewCellEventArgs(column, row)})
        FormDriver.Settle()
    End Sub

    ''' <summary>Clicks the +/- button of an item's row in the detail grid.</summary>
    Private Sub PlusMinus(ByVal item As String)
        Dim g As DataGridView = CType(Member("GridDetail"), DataGridView)
        For Each r As DataGridViewRow In g.Rows
            ' Every row whose bound Name equals the item gets a click, and the column index is
            ' taken from the DGCDetailButton column object, so the click lands on that column
            ' wherever it sits.
            If CType(r.DataBoundItem, DataRowView)("Name").Equals(item) Then CellClick("GridDetail", g.Columns.IndexOf(CType(Member("DGCDetailButton"), DataGridViewColumn)), r.Index)
        Next
    End Sub

    Private Function Line(ByVal item As String) As QBData.TxnLineTotalRow
        ' The line is found by the window's current txn and the item's full name, so the tests
        ' read the quantities the window itself keeps.
        Return Data.TxnLineTotal.FindRow(CStr(Member("txn")), item)
    End Function

    ''' <summary>The errors not yet cleared.</summary>
    Private Function Pending() As String()
        ' Status 0 marks an error not yet cleared; callers compare the descriptions as an ordered
        ' array.
        Return Data.ScanErrors.Select("Status = 0").Select(Function(r) CStr(r("Desc"))).ToArray
    End Function

    <Fact()> _
    Public Sub TheDetailTabScansByBarcodeByNameAndByShortName()
        ' The drill gets the full name Tools:Drill 18V in this test's company copy before the
        ' program reads it, and the scan of "Drill 18V" is expected to reach that line.
        File.WriteAllText(Company, File.ReadAllText(Company).Replace("<FullName>Drill 18V</FullName>", "<FullName>Tools:Drill 18V</FullName>"))
        OpenOrder("1001")
        Assert.Equal(3, CType(Member("DVDetail"), DataView).Count)
        ' One code of each kind: a barcode for Widget Blue, the name in other case for Gift Wrap,
        ' and the short name for the drill; each scan adds one.
        Enter("TxtScanCode", "012345678905")
        Enter("TxtScanCode", "GIFT WRAP")
        Enter("TxtScanCode", "Drill 18V")
        Assert.Equal(1, Line("Widget Blue").ScanQty)
        Assert.Equal(1, Line("Gift Wrap").ScanQty)
        Assert.Equal(1, Line("Tools:Drill 18V").ScanQty)
        Assert.Empty(Pending)
    End Sub

    <Fact()> _
    Public Sub AQuantityBarcodeSetsTheQuantityOfTheNextScan()
        Global.Verification.My.Settings.QtyBarcode = True
        OpenOrder("1001")
        ' With QtyBarcode on, Qty=#2# only sets the quantity box to 2; the next item scan adds 2
        ' to the drill, and the box goes back to 1.
        Enter("TxtScanCode", "Qty=#2#")
        Assert.Equal(2D, CType(Member("NUDDetail"), NumericUpDown).Value)
        Assert.Equal(0, Line("Drill 18V").ScanQty)
        Enter("TxtScanCode", "012345678912")
        Assert.Equal(2, Line("Drill 18V").ScanQty)
        Assert.Equal(1D, CType(Member("NUDDetail"), NumericUpDown).Value)
        ' A number past the box's limit is taken at the limit.
        Enter("TxtScanCode", "Qty=#1000000#")
        ' 1000000 is above the box's maximum of 999999, so the maximum is taken.
        Assert.Equal(999999D, CType(Member("NUDDetail"), NumericUpDown).Value)
    End Sub

    <Fact()> _
    Public Sub ThePlusMinusButtonsAddAndRemoveAndAnOverLineIsAnError()
        OpenOrder("1001")
        ' In Add mode the second click takes this line past its quantity, which records "Line Is
        ' Over"; removing one brings ScanQty back to 1 and the error goes.
        PlusMinus("Gift Wrap")
        PlusMinus("Gift Wrap")
        Assert.Equal(New String() {"Line Is Over"}, Pending)
        CType(Member("RBDetailRemove"), RadioButton).Checked = True
        ' Choosing Remove relabels the button column, so the same button now subtracts.
        Assert.Equal("-", CType(Member("DGCDetailButton"), DataGridViewButtonColumn).Text)
        PlusMinus("Gift Wrap")
        Assert.Equal(1, Line("Gift Wrap").ScanQty)
        Assert.Empty(Pending)
    End Sub

    <Fact()> _
    Public Sub AnUnknownCodeAndRemovingMoreThanScannedAreErrors()
        OpenOrder("1001")
        ' 999 matches no item; then, in Remove mode, the drill has nothing scanned, so ScanQty
        ' stays 0 and a second error follows in the order they happened.
        Enter("TxtScanCode", "999")
        CType(Member("RBDetailRemove"), RadioButton).Checked = True
        Enter("TxtScanCode", "Drill 18V")
        Assert.Equal(0, Line("Drill 18V").ScanQty)
        Assert.Equal(New String() {"Could Not Find 999", "Could Not Remove 1 Items"}, Pending)
        Assert.Equal(2, CType(Member("GridErrors"), DataGridView).Rows.Count)
    End Sub

    <Fact()> _
    Public Sub DoneIsRefusedUntilTheErrorsAreCleared()
        OpenOrder("1001")
        Enter("TxtScanCode", "Drill 18V")
        Enter("TxtScanCode", "999")
        ' With an error pending, Done shows the message and moves nothing to PrevQty; after the
        ' error is cleared, Done moves the 1 scanned into PrevQty.
        Click("BtDone")
        Assert.Equal("Not All Errors Have Been Cleared", FormDriver.Messages.Last)
        Assert.Equal(0, Line("Drill 18V").PrevQty)
        CellClick("GridErrors", 0, 0)
        Assert.Empty(Pending)
        Click("BtDone")
        Assert.Equal(1, Line("Drill 18V").PrevQty)
    End Sub

    <Fact()> _
    Public Sub CancelDropsTheScans()
        OpenOrder("1001")
        Enter("TxtScanCode", "Drill 18V")
        Enter("TxtScanCode", "999")
        ' Cancel drops the scan and the pending error together and releases ScanLock.
        Click("BtCancel")
        Assert.Equal(0, Line("Drill 18V").ScanQty)
        Assert.Empty(Pending)
        Assert.False(CBool(Member("ScanLock")))
    End Sub

    <Fact()> _
    Public Sub DoneSavesTheScansAndReportsThemToQuickBooks()
        ' With updating and automatic updating on, Done writes to the company file; only the text
        ' after the last InvoiceRet is searched, so the quantity 2 from the two scans must be in
        ' the newest invoice.
        Global.Verification.My.Settings.UpdateOn = True
        Global.Verification.My.Settings.AutoUpdate = True
        OpenOrder("1001")
        Enter("TxtScanCode", "Drill 18V")
        Enter("TxtScanCode", "Drill 18V")
        Click("BtDone")
        Assert.Equal(2, Line("Drill 18V").PrevQty)
        Assert.Equal(0, Line("Drill 18V").ScanQty)
        Assert.False(CBool(Member("ScanLock")))
        Assert.Contains("<Quantity>2</Quantity>", File.ReadAllText(Company).Substring(File.ReadAllText(Company).LastIndexOf("<InvoiceRet>")))
    End Sub

    <Fact()> _
    Public Sub ASerialScannerOnAPseudoTerminalScans()
        Dim pty As String = Path.Combine(Path.GetTempPath, "scanner")
        ' socat joins two linked pseudo-terminals: the program opens the link ending in 1 as its
        ' port, and the test writes to the one ending in 2 as the scanner; the loop waits until
        ' the link exists.
        Dim socat As Process = Process.Start("socat", "pty,raw,echo=0,link=" & pty & "1 pty,raw,echo=0,link=" & pty & "2")
        Try
            While Not File.Exists(pty & "2")
                Threading.Thread.Sleep(50)
            End While
            Global.Verification.My.Settings.ScSerial = True
            Global.Verification.My.Settings.Port = pty & "1"
            ' With Ack on, the scanner is expected to get byte 6, the ASCII ACK, back after the
            ' codes.
            Global.Verification.My.Settings.Ack = True
            OpenOrder("1001")
            Using scanner As New FileStream(pty & "2", FileMode.Open)
                ' Two codes, each ending in CR LF: the drill's barcode and the Gift Wrap name.
                Dim codes() As Byte = Text.Encoding.ASCII.GetBytes("012345678912" & vbCrLf & "Gift Wrap" & vbCrLf)
                scanner.Write(codes, 0, codes.Length)
                scanner.Flush()
                ' ReadByte blocks, so it runs on a task while Settle is called up to 100 times,
                ' and no more once the byte has come.
                Dim ack = Threading.Tasks.Task.Run(Function() scanner.ReadByte())
                For i As Integer = 1 To 100
                    If Not ack.IsCompleted Then FormDriver.Settle()
                Next
                Assert.True(ack.IsCompleted)
                Assert.Equal(6, ack.Result)
            End Using
            Assert.Equal(1, Line("Drill 18V").ScanQty)
            Assert.Equal(1, Line("Gift Wrap").ScanQty)
            Click("BtCancel")
            ShowPage("TabPageList")
            ' After Cancel, leaving the detail tab must close the port.
            Assert.False(CBool(Member("ComScannerDetail").IsOpen))
        Finally
            ' Closing the port here, even when an assert failed, releases the pseudo-terminal
            ' before socat is killed.
            If Main IsNot Nothing Then Member("ComScannerDetail").Close()
            socat.Kill()
        End Try
    End Sub

    <Fact()> _
    Public Sub SerialAndLotNumbersAreScannedOnTheLineItemsTab()
        Global.Verification.My.Settings.LidSerial = True
        Global.Verification.My.Settings.LidAuto = True
        Global.Verification.My.Settings.QtyBarcode = True
        OpenOrder("1004")
        Enter("TxtScanCode", "Drill 18V")
        ' With LidSerial and LidAuto on, scanning the drill on order 1004 must move to the
        ' line-items tab with Serial chosen.
        Assert.Same(Member("TabPageLineItems"), CType(Member("Tabs"), TabControl).SelectedTab)
        Assert.True(CType(Member("RBLISerial"), RadioButton).Checked)
        ' A serial scanned twice counts once and records the duplicate as an error.
        Enter("TxtLIScan", "DR18-0042")
        Enter("TxtLIScan", "DR18-0042")
        Assert.Equal(1, Line("Drill 18V").ScanQty)
        Assert.Equal(New String() {"This Serial Number Has Already Been Scanned"}, Pending)
        CellClick("GridLIErrors", 0, 0)
        Assert.Empty(Pending)
        Enter("TxtLIScan", "DR18-0043")
        Dim gl As DataGridView = CType(Member("GridLineItem"), DataGridView)
        ' The first of the two serials is selected, so the first Delete removes it.
        gl.CurrentCell = gl.Rows(0).Cells(0)
        Click("BtLIDelete")
        ' The value left is selected and can be deleted too.
        Assert.True(CType(Member("BtLIDelete"), Button).Enabled)
        Click("BtLIDelete")
        Assert.Equal(0, gl.Rows.Count)
        Assert.Equal(0, Line("Drill 18V").ScanQty)

        ShowPage("TabPageDetail")
        ' Lot numbers are turned on before the hinge is scanned, so its line takes lots.
        Global.Verification.My.Settings.LidLot = True
        Enter("TxtScanCode", "Hinge Brass")
        CType(Member("RBLILot"), RadioButton).Checked = True
        Enter("TxtLIScan", "Qty=#1000000#")
        Assert.Equal(999999D, CType(Member("NUDLIQty"), NumericUpDown).Value)
        ' The quantity is set by hand to 2, so lot HB-2403 adds 2 to the line's ScanQty.
        CType(Member("NUDLIQty"), NumericUpDown).Value = 2
        Enter("TxtLIScan", "HB-2403")
        Assert.Equal("Qty: 2", CType(Member("LblLITotal"), Label).Text)
        Assert.Equal(2, Line("Hinge Brass").ScanQty)
        ShowPage("TabPageDetail")
        ' The lot saved meanwhile by another station: Done fails and lets the database go.
        Dim db As Object = Verification.Globals.DbConn
        db.Open()
        ' The same transaction, item and lot are stored directly, so Done must throw; after the
        ' table is emptied, Done stores the lot with quantity 2.
        Command("INSERT INTO LineDetailData (TxnID, Item, [Value], Site, SiteName) VALUES (?, ?, ?, '', '')", Member("txn"), "Hinge Brass", "HB-2403").ExecuteNonQuery()
        db.Close()
        Assert.ThrowsAny(Of Exception)(Sub() Click("BtDone"))
        db.Open()
        Command("DELETE FROM LineDetailData").ExecuteNonQuery()
        db.Close()
        Click("BtDone")
        Assert.Equal(2, Line("Hinge Brass").PrevQty)
        db.Open()
        Assert.Equal(2.0, CDbl(Command("SELECT Qty FROM LineDetailData WHERE [Value] = ?", "HB-2403").ExecuteScalar))
        db.Close()
    End Sub

End Class
