Imports System.IO
Imports System.Windows.Forms
Imports Globals = Verification.Globals
Imports ScanStatus = Verification.Globals.Status

''' <summary>
''' The handheld transfers (FrmTransfers, as MainForm's Mobile Device menu opens it) against a
''' handheld that is the folder named by RAPI_DEVICE_DIR, and the remote scan terminals (FrmRemote),
''' on an order of the sales order plug-in and a fresh database.
''' </summary>
Public Class TransferTests
    Implements IDisposable

    Private ReadOnly Device As String = Path.Combine(Folder, "Handheld")
    Private ReadOnly MobilePath As String = Device & "/Program Files/Mobile Sales Order Verification"
    Private ReadOnly Qbd As New QBData
    Private Form As FrmTransfers

    Public Sub New()
        Globals.DbConn = FreshConnection("TransferTests")
        Globals.base = New QBAccountBase.QBSalesOrders
        If Directory.Exists(Device) Then Directory.Delete(Device, True)
        Directory.CreateDirectory(Device & "/Windows")
        File.WriteAllText(Device & "/Device.txt", "ID=HH-0042" & vbCrLf & "CEMajor=5" & vbCrLf)
        Environment.SetEnvironmentVariable("RAPI_DEVICE_DIR", Device)
        AccountBaseTests.Order(Qbd, "T1", AccountBaseTests.L("Bolt", 5, 0, 0), AccountBaseTests.L("Drill", 2, 0, 0))
        Globals.base.SetAllLineStatus(Qbd)
        Qbd.AcceptChanges()
        Dim settings = Global.Verification.My.Settings
        settings.LidSerial = True
        settings.UpdateOn = True
        settings.AutoUpdate = False
        settings.AutoPack = True
        ' The items as MainForm saved them when it got the order.
        Globals.DbConn.Open()
        For Each item As String In New String() {"Bolt", "Drill"}
            Command("INSERT INTO ItemList (Name, Type, HasSerial, HasLot) VALUES (?, ?, ?, ?)", item, "Inventory", True, False).ExecuteNonQuery()
        Next
        Globals.DbConn.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
        Global.Verification.My.Settings.Reset()
    End Sub

    Private Function Member(ByVal name As String) As Object
        Return FormDriver.Member(Form, name)
    End Function

    Private Sub Click(ByVal name As String)
        Member(name).PerformClick()
        FormDriver.Settle()
    End Sub

    ''' <summary>Opens the form as MainForm's MuTransfers does and connects the handheld.</summary>
    Private Sub OpenAndConnect()
        Form = New FrmTransfers(Qbd, True, True, True, True, False, "pat", False, Today)
        Form.Show()
        FormDriver.Settle()
        Click("Connect")
    End Sub

    ''' <summary>The program as an install leaves it on the handheld, with .NET CF.</summary>
    Private Sub Installed()
        Directory.CreateDirectory(MobilePath)
        File.WriteAllText(MobilePath & "/Mobile Sales Order Verification.exe", "")
        File.WriteAllText(Device & "/Windows/GAC_mscorlib_v2_0_0_0_cneutral_1.dll", "")
    End Sub

    <Fact()> _
    Public Sub ConnectsAndNamesTheHandheld()
        FormDriver.Drive(Sub(f)
                             CType(f, frmNewName).TxtName.Text = "Dock 3"
                             CType(f, frmNewName).BtOK.PerformClick()
                         End Sub)
        OpenAndConnect()
        Assert.Equal("Connected to Unnamed Device: HH-0042", Member("LblStatus").Text)
        Assert.Equal("Mobile Sales Order Verification not Installed", Member("LblProgram").Text)
        Click("BtName")
        Assert.Equal("Connected to Dock 3", Member("LblStatus").Text)
        ' A work folder gone before the form closes is no error.
        Directory.Delete(Globals.AppPath & "/Exports", True)
        Form.Close()

        ' Next time the handheld is known by its name.
        OpenAndConnect()
        Assert.Equal("Connected to Dock 3", Member("LblStatus").Text)
        Assert.Equal("Re&name Device", Member("BtName").Text)
    End Sub

    ''' <summary>Exports the order to the handheld as the user does: select it, Export.</summary>
    Private Sub ExportOrder()
        Installed()
        FormDriver.Drive()
        OpenAndConnect()
        Dim list As ListView = Member("LVTxns")
        Assert.Equal("RT1", list.Items(0).SubItems(1).Text)
        list.Items(0).Selected = True
        Click("Export")
    End Sub

    <Fact()> _
    Public Sub InstallsTheProgramFromTheCabs()
        ' A handheld scanner with .NET CF and its scanner support, but not the program.
        File.AppendAllText(Device & "/Device.txt", "HHP=True" & vbCrLf)
        File.WriteAllText(Device & "/Windows/GAC_mscorlib_v2_0_0_0_cneutral_1.dll", "")
        File.WriteAllText(Device & "/Windows/GAC_System.Net.IrDA_v2_0_0_0_cneutral_1.dll", "")
        File.WriteAllText(Device & "/Windows/Scanner.dll", "")
        Dim mobile As String = Globals.AppPath & "/Mobile"
        Directory.CreateDirectory(mobile)
        File.WriteAllText(mobile & "/Devices.txt", "DEV" & vbTab & "Dolphin" & vbTab & "\Windows" & vbTab & vbTab & "5" & vbTab & "1" & vbCrLf & _
                          "INS" & vbTab & "\Windows\Scanner.dll" & vbTab & "Scanner.+.cab" & vbTab & "Scanner Support" & vbCrLf)
        File.WriteAllText(mobile & "/MSOV.CAB", "\Program Files\Mobile Sales Order Verification\Mobile Sales Order Verification.exe" & vbCrLf)
        Try
            FormDriver.Drive()
            OpenAndConnect()
            Assert.Equal("Dolphin", Member("LblDeviceType").Text)
            Click("BtInstall")
            Assert.Empty(FormDriver.Messages)
            Assert.Empty(Directory.GetFiles(Device, "*.CAB"))
            ' The install ends by toggling the connection; the user connects again.
            Assert.Equal("Not Connected", Member("LblStatus").Text)
            Click("Connect")
            Assert.Equal("Mobile Sales Order Verification Installed", Member("LblProgram").Text)
        Finally
            Directory.Delete(mobile, True)
        End Try
    End Sub

    <Fact()> _
    Public Sub RunsTheProgramOnTheHandheld()
        Installed()
        FormDriver.Drive()
        OpenAndConnect()
        Click("BtRun")
        Assert.Equal("Mobile Sales Order Verification is Running", Member("LblProgram").Text)
        Assert.False(CType(Member("BtInstall"), ToolStripButton).Enabled)
    End Sub

    <Fact()> _
    Public Sub ExportsAnOrderToTheHandheld()
        ExportOrder()
        Dim lines As String() = File.ReadAllLines(MobilePath & "/Imports/ST1_RT1.txt")
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("HD" & vbTab & "T1" & vbTab & "RT1" & vbTab & "Acme" & vbTab, lines(0))
        Assert.Contains("DT" & vbTab & "Bolt" & vbTab & vbTab & vbTab & vbTab & "5" & vbTab & "0" & vbTab & "True" & vbTab & "False" & vbTab & "ea" & vbTab & vbTab & "1" & vbTab & "5", lines)
        Assert.True(File.Exists(MobilePath & "/Imports/SITES.txt"))
        ' Checked out: gone from the list here, out on the handheld, kept in the database.
        Assert.Equal(0, CType(Member("LVTxns"), ListView).Items.Count)
        Assert.Equal("To Be Loaded", CType(Member("LVTxnsOut"), ListView).Items(0).SubItems(2).Text)
        Assert.Equal(ScanStatus.CheckedOut, CType(Qbd.Transaction(0).Status, ScanStatus))
        Form.Close()
        OpenAndConnect()
        Assert.Equal("RT1", CType(Member("LVTxnsOut"), ListView).Items(0).SubItems(1).Text)
    End Sub

    <Fact()> _
    Public Sub AnOrderWithNothingLeftToPickIsNotExported()
        For Each line As QBData.TxnLineRow In Qbd.TxnLine
            line.PrevQty = line.LineQty
            line.RemQty = 0
        Next
        Globals.base.SetAllLineStatus(Qbd)
        Qbd.AcceptChanges()
        ExportOrder()
        Assert.Equal("Cannot Transfer Transaction With No Unfilled Lines", FormDriver.Messages(0))
        Assert.False(File.Exists(MobilePath & "/Imports/ST1_RT1.txt"))
        Assert.Equal(ScanStatus.Filled, CType(Qbd.Transaction(0).Status, ScanStatus))
    End Sub

    <Fact()> _
    Public Sub TheShipDateFilterListsTheOrdersOfTheDayWrittenDayFirst()
        Qbd.Transaction(0).DDate = #3/8/2024#
        Qbd.AcceptChanges()
        Global.Verification.My.Settings.ShowFilterShipDate = True
        Installed()
        FormDriver.Drive()
        OpenAndConnect()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Member("DPShip").Value = #3/8/2024#
            Member("ChShipDateFilter").Checked = True
            Assert.Equal(1, CType(Member("LVTxns"), ListView).Items.Count)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>
    ''' What the handheld program does once the order is scanned: it takes the order out of Imports,
    ''' writes the scans into Exports and reports the order's state in LStat.txt; then the user
    ''' refreshes and imports it.
    ''' </summary>
    Private Sub ScanAndImport(ByVal ParamArray lines() As String)
        File.Delete(MobilePath & "/Imports/ST1_RT1.txt")
        File.WriteAllText(MobilePath & "/Exports/ST1_RT1.txt", "HD" & vbTab & "T1" & vbTab & "RT1" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf)
        File.WriteAllText(MobilePath & "/Exports/LStat.txt", "T1" & vbTab & "Scanned")
        Click("BtRefresh")
        Dim list As ListView = Member("LVTxnsOut")
        Assert.Equal("Scanned", list.Items(0).SubItems(2).Text)
        list.Items(0).Selected = True
        Click("Import")
    End Sub

    ''' <summary>Scans of the order: 3 of 5 bolts, both drills with their serial numbers.</summary>
    Private ReadOnly Scans As String() = { _
        "DT" & vbTab & "Bolt" & vbTab & vbTab & vbTab & vbTab & "5" & vbTab & "3" & vbTab & "False" & vbTab & "False" & vbTab & "ea" & vbTab & vbTab & "1" & vbTab & "5", _
        "DT" & vbTab & "Drill" & vbTab & vbTab & vbTab & vbTab & "2" & vbTab & "2" & vbTab & "True" & vbTab & "False" & vbTab & "ea" & vbTab & vbTab & "1" & vbTab & "2", _
        "LI" & vbTab & "SN-1" & vbTab & "1", "LI" & vbTab & "SN-2" & vbTab & "1"}

    Private Function Count(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Globals.DbConn.Open()
        Count = CInt(Command("SELECT COUNT(*) FROM " & sql, values).ExecuteScalar)
        Globals.DbConn.Close()
    End Function

    ''' <summary>
    ''' The scans are recorded and saved: the order is short, its scans load again with it, the
    ''' serial numbers, update messages and item flags are in the database, and it is checked in.
    ''' </summary>
    Private Sub AssertRecorded()
        Assert.True(FormDriver.Messages.Count = 0, String.Join(vbLf, FormDriver.Messages.ToArray))
        Assert.Equal(ScanStatus.Short, CType(Qbd.Transaction(0).Status, ScanStatus))
        Dim again As New QBData
        AccountBaseTests.Order(again, "T1", AccountBaseTests.L("Bolt", 5, 0, 0), AccountBaseTests.L("Drill", 2, 0, 0))
        Globals.base.LoadScanData(again)
        Globals.base.SetAllLineStatus(again)
        Assert.Equal(3.0, again.TxnLineTotal.FindRow("T1", "Bolt").PrevQty)
        Assert.Equal(2, Count("LineDetailData WHERE TxnID = ? AND Item = ?", "T1", "Drill"))
        Assert.Equal(2, Count("[Update] WHERE TxnID = ?", "T1"))
        Assert.Equal(2, Count("UpdateLI WHERE ID IN (SELECT ID FROM [Update] WHERE Item = ?)", "Drill"))
        Assert.Equal(1, Count("ItemList WHERE Name = ? AND HasSerial = ?", "Bolt", False))
        Assert.Equal(0, Count("CheckedOut"))
        Assert.Equal(0, Count("CheckedOutLines"))
    End Sub

    <Fact()> _
    Public Sub ImportsTheScansTheHandheldWrote()
        ExportOrder()
        Directory.CreateDirectory(MobilePath & "/Exports")
        Dim shown As New List(Of String)
        FormDriver.Drive(Sub(f)
                             shown.Add(f.GetType.Name)
                             f.DialogResult = DialogResult.Cancel
                         End Sub)
        ScanAndImport(Scans)
        Assert.Equal(New String() {"FrmPrint"}, shown.ToArray)
        Assert.False(File.Exists(MobilePath & "/Exports/ST1_RT1.txt"))
        Assert.Equal(0, CType(Member("LVTxnsOut"), ListView).Items.Count)
        AssertRecorded()
    End Sub

    <Fact()> _
    Public Sub ImportErrorsLeaveTheOrderOnTheHandheld()
        ExportOrder()
        Dim list As ListView = Member("LVTxnsOut")
        ' Taken by the handheld but not yet sent back: refused.
        File.Delete(MobilePath & "/Imports/ST1_RT1.txt")
        Click("BtRefresh")
        list.Items(0).Selected = True
        Click("Import")
        Assert.Equal("Import Failed Please Select Send Transaction on the HandHeld", FormDriver.Messages(0))
        ' A file in Imports for no order out: the user removes it.
        File.WriteAllText(MobilePath & "/Imports/SX9_R9.txt", "")
        Click("BtRefresh")
        Assert.StartsWith("The Following Inport File Appears Invaild", FormDriver.Messages(1))
        Assert.False(File.Exists(MobilePath & "/Imports/SX9_R9.txt"))
        ' Scans of an item the order does not have: not recorded, the file goes back to the handheld.
        Directory.CreateDirectory(MobilePath & "/Exports")
        ScanAndImport("DT" & vbTab & "Saw" & vbTab & vbTab & vbTab & vbTab & "1" & vbTab & "1")
        Assert.StartsWith("Import Failed Could Not Be Recorded Correctly", FormDriver.Messages(2))
        Assert.True(File.Exists(MobilePath & "/Exports/ST1_RT1.txt"))
        Assert.Equal("RT1", list.Items(0).SubItems(1).Text)
        Assert.Equal(ScanStatus.CheckedOut, CType(Qbd.Transaction(0).Status, ScanStatus))
        ' A serial number another station saved meanwhile: the save fails and lets the database go.
        Globals.DbConn.Open()
        Command("INSERT INTO LineDetailData (TxnID, Item, [Value], Site, SiteName) VALUES (?, ?, ?, '', '')", "T1", "Drill", "SN-1").ExecuteNonQuery()
        Globals.DbConn.Close()
        ScanAndImport(Scans)
        Assert.StartsWith("Import Failed Could Not Be Recorded Correctly", FormDriver.Messages(3))
        Assert.Equal(1, Count("LineDetailData"))
    End Sub

    ''' <summary>MainForm offers the remote scan terminal while a terminal's folder is in Remote.</summary>
    <Fact()> _
    Public Sub RemoteTerminalMenuFollowsTheTerminalFolders()
        Dim main As New MainForm
        Dim menu As ToolStripMenuItem = FormDriver.Member(main, "MuRemoteScanTerminal")
        Dim handle As IntPtr = main.Handle
        Dim terminal As String = Globals.AppPath & "/Remote/Dock4"
        Dim waitFor As Action(Of Boolean) = Sub(shown)
                                                For i As Integer = 1 To 40
                                                    If menu.Available = shown Then Exit For
                                                    FormDriver.Settle()
                                                Next
                                                Assert.Equal(shown, menu.Available)
                                            End Sub
        Try
            waitFor(False)
            Directory.CreateDirectory(terminal)
            waitFor(True)
            Directory.Delete(terminal)
            waitFor(False)
        Finally
            If Directory.Exists(terminal) Then Directory.Delete(terminal)
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The remote scan terminal (FrmRemote, as MainForm's Remote Scan Terminal menu opens it): the
    ''' folder Remote\Dock3 beside the program. Exported, the order waits in its Imports folder;
    ''' the terminal takes it and writes the scans into its Exports folder.
    ''' </summary>
    <Fact()> _
    Public Sub RemoteTerminalExportsAndImports()
        Dim terminal As String = Globals.AppPath & "/Remote/Dock3"
        Directory.CreateDirectory(terminal)
        Try
            FormDriver.Drive()
            Dim remote As New FrmRemote(Qbd, True, True, True, True, False, "pat")
            remote.Show()
            remote.LVTxns.Items(0).Selected = True
            remote.BtExport.PerformClick()
            Assert.True(File.Exists(terminal & "/Imports/ST1_RT1.txt"))
            Assert.Equal("To Be Loaded", remote.LVTerminal.Items(0).SubItems(2).Text)
            Assert.Equal(1, Count("CheckedOut WHERE DeviceID = ?", "Dock3"))

            ' Not yet sent back: refused. Then the scans come back and are imported.
            File.Delete(terminal & "/Imports/ST1_RT1.txt")
            remote.BtRefresh.PerformClick()
            remote.LVTerminal.Items(0).Selected = True
            remote.BtImport.PerformClick()
            FormDriver.Settle()
            Assert.StartsWith("Import Failed: the terminal has", FormDriver.Messages(0))
            FormDriver.Messages.Clear()
            Directory.CreateDirectory(terminal & "/Exports")
            File.WriteAllText(terminal & "/Exports/ST1_RT1.txt", "HD" & vbCrLf & String.Join(vbCrLf, Scans))
            remote.BtRefresh.PerformClick()
            Assert.Equal("Scanned", remote.LVTerminal.Items(0).SubItems(2).Text)
            remote.LVTerminal.Items(0).Selected = True
            remote.BtImport.PerformClick()
            Assert.Equal(0, remote.LVTerminal.Items.Count)
            AssertRecorded()
            remote.Dispose()
        Finally
            Directory.Delete(terminal, True)
        End Try
    End Sub

End Class
