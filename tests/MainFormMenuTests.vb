Imports System.IO
Imports System.Windows.Forms
Imports Globals = Verification.Globals

''' <summary>
''' The menus and the reporting tab of the main window, driven as a user drives them.
''' </summary>
Public Class MainFormMenuTests
    Inherits MainFormTests

    ''' <summary>
    ''' This is the same settings object the program uses. Tests change it before Start, and call
    ''' Reload to see what the program saved.
    ''' </summary>
    Private ReadOnly Settings As Global.Verification.My.MySettings = Global.Verification.My.Settings

    Public Sub New()
        ' Other runs save the settings: each test starts from the defaults.
        Settings.Reset()
        ' With log-on off, Start does not wait on the log-on dialog; the log-on test turns it on
        ' itself. UpdateOn stays on because, as the properties test shows, turning it off removes
        ' the Report tab.
        Settings.LoginOn = False
        Settings.Barcode = "Barcode"
        Settings.UpdateOn = True
    End Sub

    ''' <summary>Scans one item of the order on its detail tab and finishes it with Done.</summary>
    Private Sub ScanDone(ByVal refN As String, ByVal barcode As String)
        ' The order must be selected on the list tab before the detail tab shows its lines.
        ShowPage("TabPageList")
        SelectOrder(refN)
        ShowPage("TabPageDetail")
        Dim box As TextBox = CType(Member("TxtScanCode"), TextBox)
        box.Text = barcode
        ' Setting the text alone does not scan. The key-press handler is invoked through
        ' reflection with a carriage return, as pressing Enter in the box raises it.
        GetType(MainForm).GetMethod("TxtScanCode_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, New Object() {box, New KeyPressEventArgs(ControlChars.Cr)})
        Click("BtDone")
    End Sub

    ''' <summary>Answers the next dialog of type T with the user's steps.</summary>
    Private Sub Answer(Of T As Form)(ByVal steps As Action(Of T))
        ' The steps run after the driver's tick, so that a message box they open is answered too.
        FormDriver.Dialog = Sub(d As Form)
                                ' Dialog is cleared at once, so these steps answer only one
                                ' dialog. Later dialogs fall back to the driver's default of
                                ' Cancel. BeginInvoke lets the timer tick return before the steps
                                ' run, so a message box they open is still answered by the next
                                ' tick.
                                FormDriver.Dialog = Nothing
                                d.BeginInvoke(New MethodInvoker(Sub()
                                                                    steps(CType(d, T))
                                                                    ' The steps may already have closed the dialog, for
                                                                    ' example through its OK button. It is closed here
                                                                    ' only if it is still showing.
                                                                    If d.Visible Then d.Close()
                                                                End Sub))
                            End Sub
    End Sub

    ''' <summary>A line of the order as the program holds it.</summary>
    Private Function Line(ByVal refN As String, ByVal item As String) As QBData.TxnLineTotalRow
        ' The order and item are put between single quotes in the row filters, so neither may
        ' itself contain a quote.
        Dim txn As String = Data.Transaction.Select("RefN = '" & refN & "'")(0)("TxnID")
        Return Data.TxnLineTotal.Select("TxnID = '" & txn & "' AND Name = '" & item & "'")(0)
    End Function

    <Fact()> _
    Public Sub ListFiltersAndSiteChoice()
        Settings.SitesOn = True
        Settings.ShowFilterShipDate = True
        Start()
        ' Passing Nothing for both reference numbers, with a wide date range, loads every order.
        GetOrders(Nothing, Nothing, #1/1/2000#, #12/31/2099#)
        ' The ship date, on a machine that writes dates day first.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' #3/8/2024# is 8 March. Under en-GB it is written 08/03/2024, and the ship-date filter
        ' must still match only 1001.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            CType(Member("DPShip"), DateTimePicker).Value = #3/8/2024#
            CType(Member("ChShowShipDate"), CheckBox).Checked = True
            Assert.Equal(New String() {"1001"}, Listed)
            CType(Member("ChShowShipDate"), CheckBox).Checked = False
        Finally
            ' The culture is restored in Finally, so a failed assertion does not leave later code
            ' running day first.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim cmb As ComboBox = CType(Member("CmbSite"), ComboBox)
        ' The order picked before the site is chosen stays the current and the loaded one.
        SelectOrder("1004")
        ' Choosing a site after 1004 is selected keeps 1004 both as the list's current row and as
        ' the order loaded on the detail tab.
        cmb.SelectedItem = "Main Warehouse"
        Assert.Equal("1004", CType(Member("GridList"), DataGridView).CurrentRow.Cells("DGCListRefN").Value)
        Assert.Equal("1004", CType(Member("LblRefNum"), Label).Text)
        cmb.SelectedItem = "Dock Store"
        ' The chosen site is saved as its ListID, and the detail tab shows its name.
        Assert.Equal("80000002-1704000102", Settings.LastSite)
        Assert.Equal("Dock Store", CType(Member("LblDetailSite"), Label).Text)
        CType(Member("ChShowClosed"), CheckBox).Checked = False
        ' With closed orders hidden, three remain. They are sorted because only the set is checked
        ' here, not the list's order.
        Assert.Equal(New String() {"1001", "1002", "1004"}, Listed.OrderBy(Function(x) x).ToArray)
        CType(Member("ChShowShort"), CheckBox).Checked = False
        ' Nothing of 1002 is to pick at the Dock Store; at the Main Warehouse nothing of 1004.
        Assert.Equal(New String() {"1002"}, Listed)
        ' Switching site re-applies the short filter for that site, and the detail label follows
        ' the new site.
        cmb.SelectedItem = "Main Warehouse"
        Assert.Equal(New String() {"1004"}, Listed)
        Assert.Equal("Main Warehouse", CType(Member("LblDetailSite"), Label).Text)
    End Sub

    ''' <summary>The grid's row that shows the order's message, made current as a click does.</summary>
    Private Sub PickMessage(ByVal grid As String, ByVal refN As String)
        Dim g As DataGridView = CType(Member(grid), DataGridView)
        ' The row is found through its bound DataRowView; First throws if no row shows that order.
        ' Settle then lets the grid's selection handlers run as after a click.
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("RefN") = refN).Cells(0)
        FormDriver.Settle()
    End Sub

    <Fact()> _
    Public Sub ReportTabSendsSelectedMessagesAsInvoice()
        Start()
        GetOrders("1001", "1002")
        ' Each scan finished with Done leaves one update message, so 1002 and 1001 each have one.
        ScanDone("1002", "012345678950")
        ScanDone("1001", "012345678943")
        ShowPage("TabPageReport")
        Click("BtReportSelectAll")
        ' Select All moves both messages to the selected grid. Unselecting 1002 leaves only 1001,
        ' so the send removes that message and keeps 1002's.
        PickMessage("GridSelectedMessages", "1002")
        Click("BtReportUnselect")
        Click("BtReportSend")
        Assert.Equal(1, Data.Update.Count)
        Assert.Equal("1002", Data.Update(0).RefN)
        ' After the send, Select All is enabled again for the remaining message.
        Assert.True(CType(Member("BtReportSelectAll"), Button).Enabled)

        Dim doc As New Xml.XmlDocument
        doc.Load(Company)
        ' The company's XML file shows 1001's line as invoiced once, and an invoice for that item
        ' to the order's customer.
        Assert.Equal("1", doc.SelectSingleNode("//SalesOrderRet[RefNumber='1001']/SalesOrderLineRet[ItemRef/FullName='Gift Wrap']/Invoiced").InnerText)
        Assert.Equal("Bayside Marine", doc.SelectSingleNode("//InvoiceRet[InvoiceLineRet/ItemRef/FullName='Gift Wrap']/CustomerRef/FullName").InnerText)
        GetOrders("1001", "1001")
        ' Reloading 1001 brings the invoiced quantity back as PrevQty 1.
        Assert.Equal(1.0, Line("1001", "Gift Wrap").PrevQty)
        ' Another station sent the message meanwhile: the save fails and lets the database go.
        DeleteMessagesElsewhere()
        ShowPage("TabPageReport")
        Click("BtReportSelectAll")
        ' The messages were removed from the database under the program, so the save throws. The
        ' second cleanup leaves no rows for the next test.
        Assert.ThrowsAny(Of Exception)(Sub() Click("BtReportSend"))
        DeleteMessagesElsewhere()
    End Sub

    ''' <summary>Empties the saved update messages, as another station does when it sends or deletes them.</summary>
    Private Sub DeleteMessagesElsewhere()
        Globals.DbConn.Open()
        ' Update is bracketed because it is an SQL keyword.
        Command("DELETE FROM [Update]").ExecuteNonQuery()
        Globals.DbConn.Close()
    End Sub

    <Fact()> _
    Public Sub ReportTabDeletesSelectedMessages()
        Start()
        GetOrders("1002", "1002")
        ScanDone("1002", "012345678950")
        ' The unsent scan already counts as PrevQty 1 on the reloaded order.
        Assert.Equal(1.0, Line("1002", "Tool Kit").PrevQty)
        ShowPage("TabPageReport")
        PickMessage("GridMessages", "1002")
        Click("BtReportSelect")
        Click("BtReportDelete")
        Assert.Equal(0, Data.Update.Count)
        ' The scan is taken back: the order is to do again.
        GetOrders("1002", "1002")
        ' Once the message is deleted, PrevQty is back to 0 and the line is to be scanned again.
        Assert.Equal(0.0, Line("1002", "Tool Kit").PrevQty)
        ' A message another station took meanwhile: the save fails and lets the database go.
        ScanDone("1002", "012345678950")
        DeleteMessagesElsewhere()
        ShowPage("TabPageReport")
        Click("BtReportSelectAll")
        Assert.ThrowsAny(Of Exception)(Sub() Click("BtReportDelete"))
        DeleteMessagesElsewhere()
    End Sub

    ''' <summary>Clicks a report of the File menu's Print or Preview list and answers its dialog.</summary>
    Private Sub Report(Of T As Form)(ByVal menu As String, ByVal name As String, ByVal steps As Action(Of T))
        ' The dialog opens modally inside the menu click, so its answer must be set up before the
        ' click.
        Answer(steps)
        ' The report is found by its text in the drop-down; First throws if the menu has no such
        ' entry.
        CType(Member(menu), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = name).PerformClick()
        FormDriver.Settle()
    End Sub

    <Fact()> _
    Public Sub FileMenuPrintsExportsAndPreviewsReports()
        Start()
        GetOrders("1001", "1002")
        SelectOrder("1001")
        Dim target As String = Path.GetTempFileName
        ' The packing slip covers only the selected 1001: its customer and item appear, but 1002's
        ' Tool kit does not.
        Report(Of FrmPrint)("MuPrint", "Packing Slip", Sub(f)
                                                           f.ChFile.Checked = True
                                                           f.CmbType.Text = "Text"
                                                           f.TxtPath.Text = target
                                                           f.BtPrint.PerformClick()
                                                       End Sub)
        Dim text As String = File.ReadAllText(target)
        Assert.Contains("Bayside Marine", text)
        Assert.Contains("Gift wrap, roll", text)
        Assert.DoesNotContain("Tool kit", text)

        Dim spool As String = Path.Combine(Folder, "Spool")
        ' Printing to the printer rather than a file is expected to add exactly one file under
        ' Spool in Folder.
        Dim before As Integer = If(Directory.Exists(spool), Directory.GetFiles(spool).Length, 0)
        Report(Of FrmPrint)("MuPrint", "Pick List", Sub(f)
                                                        f.ChFile.Checked = False
                                                        f.BtPrint.PerformClick()
                                                    End Sub)
        Assert.Equal(before + 1, Directory.GetFiles(spool).Length)

        ' The preview's text is read from the viewer's first control. The pick list covers both
        ' loaded orders.
        Report(Of frmPrintPreview)("MuPrev", "Pick List", Sub(f) text = f.Viewer.Controls(0).Text)
        Assert.Contains("Gift wrap, roll", text)
        Assert.Contains("Tool kit", text)
    End Sub

    <Fact()> _
    Public Sub ExportToAMissingFolderIsRefused()
        Start()
        GetOrders("1001", "1001")
        Dim open As Boolean
        Report(Of FrmPrint)("MuPrint", "Pick List", Sub(f)
                                                        f.ChFile.Checked = True
                                                        f.TxtPath.Text = Path.Combine(Folder, "no such folder", "pick.txt")
                                                        f.BtPrint.PerformClick()
                                                        ' Visible is read right after Print. The dialog
                                                        ' stays open, the message names the missing folder,
                                                        ' and the path is not kept as LastPrintPath.
                                                        open = f.Visible
                                                    End Sub)
        Assert.True(open)
        Assert.Contains("no such folder", FormDriver.Messages.Last)
        Assert.NotEqual(Path.Combine(Folder, "no such folder", "pick.txt"), Settings.LastPrintPath)
    End Sub

    <Fact()> _
    Public Sub RefusedUpdateKeepsItsMessagesAndSendsAToDo()
        Settings.TxnAccount = "Accounts Receivable"
        Settings.ToDoOnError = True
        Dim doc As New Xml.XmlDocument
        doc.Load(Company)
        doc.DocumentElement.RemoveChild(doc.SelectSingleNode("//AccountRet"))
        doc.Save(Company)
        Start()
        GetOrders("1002", "1002")
        ScanDone("1002", "012345678950")
        ShowPage("TabPageReport")
        Click("BtReportSelectAll")
        Click("BtReportSend")
        Assert.StartsWith("Could not invoice Sales Order 1002", FormDriver.Messages.Last)
        Assert.Equal(1, Data.Update.Count)
        doc.Load(Company)
        Assert.Equal(1, doc.SelectNodes("//InvoiceRet").Count)
        Assert.StartsWith("Could not invoice Sales Order 1002", doc.SelectSingleNode("//ToDoRet/Notes").InnerText)
    End Sub

    <Fact()> _
    Public Sub OpenNewCompanyAsksWhetherACopyIsTheSameCompany()
        Start()
        GetOrders("1001", "1001")
        Dim id As Guid = Settings.LastCompanyID
        Dim copies As String() = {Path.Combine(Folder, "Copy1.xml"), Path.Combine(Folder, "Copy2.xml")}
        For Each copy As String In copies
            File.Copy(Company, copy, True)
        Next
        ' Yes: the same company at another place, its items kept.
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", copies(0))
        ' The answers are taken in order: OK for the first message box, then Yes for the
        ' duplicate-company question. The variable points the company at the first copy.
        FormDriver.Answers.Enqueue(DialogResult.OK)
        FormDriver.Answers.Enqueue(DialogResult.Yes)
        Click("MuNewCompany")
        Assert.StartsWith("Verification has detected a duplicate Company file", FormDriver.Messages.Last)
        Assert.Equal(copies(0), Settings.LastCompany)
        ' Yes keeps the saved company ID and the items already loaded.
        Assert.Equal(id, Settings.LastCompanyID)
        Assert.NotEmpty(Data.ItemList)
        ' No: a new company with an ID of its own; the items of the other are gone.
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", copies(1))
        FormDriver.Answers.Enqueue(DialogResult.OK)
        FormDriver.Answers.Enqueue(DialogResult.No)
        Click("MuNewCompany")
        Assert.Equal(copies(1), Settings.LastCompany)
        ' No gives the copy an ID of its own and empties the item list.
        Assert.NotEqual(id, Settings.LastCompanyID)
        Assert.Empty(Data.ItemList)
    End Sub

    <Fact()> _
    Public Sub ReportHeaderFilledFromTheCompany()
        Start()
        Answer(Of FrmReportHeader)(Sub(f)
                                       ' BtCompany fills the header from the company, and OK saves
                                       ' it both to the report data and to the HDCompany setting.
                                       f.BtCompany.PerformClick()
                                       f.BtOK.PerformClick()
                                   End Sub)
        Click("MuReportHeader")
        Assert.Equal("Harbor Supply Co.", Globals.base.GetReportData.ReportHeader(0).Company)
        Settings.Reload()
        Assert.Equal("Harbor Supply Co.", Settings.HDCompany)
    End Sub

    ''' <summary>The names of the grid's columns in the order it shows them.</summary>
    Private Function Shown(ByVal grid As String) As String()
        ' Columns are sorted by DisplayIndex, so the names follow what the user sees, not the
        ' order the columns were added.
        Return CType(Member(grid), DataGridView).Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).ToArray
    End Function

    <Fact()> _
    Public Sub PropertiesSavedAndColumnLayoutFollows()
        Start()
        ' With the focus on the list, as after a click on an order.
        GetOrders("1001", "1004")
        Dim order As String() = Nothing
        Answer(Of FrmProperties)(Sub(f)
                                     ' The user turns the list's column order round.
                                     Dim rows As DataRow() = f.DsPropertiesData.ListGrid.Select("", "DisplayIndex DESC")
                                     For i As Integer = 0 To rows.Length - 1
                                         rows(i)("DisplayIndex") = i
                                     Next
                                     order = rows.Select(Function(r) CStr(r("Name"))).ToArray
                                     f.DsPropertiesData.ListGrid.Select("Name = 'DGCListPON'")(0)("Visible") = False
                                     f.DsPropertiesData.DetailGrid.Select("Name = 'DGCDetailType'")(0)("Visible") = False
                                     f.ChUpdateOn.Checked = False
                                     f.BtOK.PerformClick()
                                 End Sub)
        ' Properties is opened with the list focused, as after clicking an order.
        CType(Member("GridList"), DataGridView).Focus()
        Click("MuProperties")
        Assert.False(CType(Member("DGCListPON"), DataGridViewColumn).Visible)
        Assert.False(CType(Member("DGCDetailType"), DataGridViewColumn).Visible)
        Assert.DoesNotContain(CType(Member("TabPageReport"), TabPage), CType(Member("Tabs"), TabControl).TabPages.Cast(Of TabPage))
        Settings.Reload()
        Assert.False(Settings.UpdateOn)
        Assert.False(Settings.DetailCols.Visible("DGCDetailType"))
        Assert.Equal(order, Shown("GridList"))
        ' After Exit and a new Start, the reversed order must come back from the saved settings.
        Click("MuExit")
        Start()
        Assert.Equal(order, Shown("GridList"))
    End Sub

    <Fact()> _
    Public Sub ItemListShowsItemsWithCustomFieldNames()
        Start()
        ' These are filled inside the dialog's steps and read after the click returns.
        Dim headers As String() = Nothing, count As Integer, mpn As String = ""
        GetOrders("1001", "1001")
        Answer(Of FrmItemList)(Sub(f)
                                   headers = f.GridItems.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText).ToArray
                                   count = f.GridItems.Rows.Count
                                   Dim widget As DataGridViewRow = f.GridItems.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Name").Value) = "Widget Blue")
                                   ' The column is found by its header text, which comes from the
                                   ' custom field's name, and its value is read for Widget Blue.
                                   mpn = CStr(widget.Cells(f.GridItems.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = "Manufacturer Part #").Index).Value)
                               End Sub)
        Click("MuViewItemList")
        Assert.Equal(Data.ItemList.Count, count)
        Assert.Equal("WB-100", mpn)
        Assert.Contains("Barcode", headers)
        Assert.Contains("Location", headers)
    End Sub

    <Fact()> _
    Public Sub LogOnAsksUntilOKAndAbortExits()
        Settings.LoginOn = True
        Dim shown As Integer = 0
        FormDriver.Drive(Sub(d As Form)
                             Dim f As FrmLogIn = CType(d, FrmLogIn)
                             shown += 1
                             ' The first dialog is cancelled and must be asked again. The second
                             ' time the name is typed in lower case, and the assertions expect it
                             ' stored as "Front Desk".
                             If shown = 1 Then f.BtCancel.PerformClick() Else f.CmbUser.Text = "front desk" : f.BtOK.PerformClick()
                         End Sub)
        ' A new form is made and shown here, instead of using Start, so log-on runs with the
        ' handler set by Drive.
        Main = New MainForm
        Main.Show()
        FormDriver.Settle()
        Assert.Equal(2, shown)
        Assert.Equal("Front Desk", Member("User"))
        Assert.Equal("Front Desk", Settings.LastUser(0))

        Dim names As String = ""
        FormDriver.Dialog = Sub(d As Form)
                                names = String.Join(",", CType(d, FrmLogIn).CmbUser.Items.Cast(Of String))
                                CType(d, FrmLogIn).BtExit.PerformClick()
                            End Sub
        Click("MuLogOff")
        ' Log-off offers the users logged on so far, only Front Desk. Exit from that dialog hides
        ' the main window.
        Assert.Equal("Front Desk", names)
        Assert.False(Main.Visible)
    End Sub

    <Fact()> _
    Public Sub SearchStartsTheLookUpProgram()
        Settings.LidSerial = True
        Start()
        ' LidSerial makes the Search item available.
        Assert.True(CType(Member("MuSearch"), ToolStripItem).Available)
        Click("MuSearch")
        Dim p As Process = CType(Member("m_searchp"), Process)
        ' The look-up program is started with "-q", and closing the main window must end it within
        ' five seconds.
        Assert.Equal("-q", p.StartInfo.Arguments)
        Main.Close()
        Assert.True(p.WaitForExit(5000))
    End Sub

    <Fact()> _
    Public Sub HelpMenu()
        Start()
        ' The Help item is hidden, while the contact information is shown in a message box.
        Assert.False(CType(Member("MuHelpHelp"), ToolStripItem).Available)
        Click("MuContactInfo")
        Assert.Contains("support@sample-software.example", FormDriver.Messages.Last)

        Dim outbox As String = Path.Combine(Folder, "Outbox")
        Dim before As Integer = If(Directory.Exists(outbox), Directory.GetFiles(outbox).Length, 0)
        ' The third control is the cancel button, so no mail file may be written. The second
        ' attempt replaces the placeholder text and sends with the second control.
        Answer(Of Form)(Sub(f) CType(f.Controls(2), Button).PerformClick())
        Click("MuSendEmail")
        Assert.Equal(before, If(Directory.Exists(outbox), Directory.GetFiles(outbox).Length, 0))
        Answer(Of Form)(Sub(f)
                            f.Controls(0).Text = f.Controls(0).Text.Replace("Type Message Here", "How do I scan serial numbers?")
                            CType(f.Controls(1), Button).PerformClick()
                        End Sub)
        Click("MuSendEmail")
        ' The newest file by write time is the mail just written, and the closing message must
        ' name its path.
        Dim newest As String = Directory.GetFiles(outbox).OrderBy(Function(f) File.GetLastWriteTime(f)).Last
        Dim mail As String = File.ReadAllText(newest)
        Assert.Equal(before + 1, Directory.GetFiles(outbox).Length)
        Assert.Contains(newest, FormDriver.Messages.Last)
        Assert.Contains("Subject: Sales Order Verification Support Question", mail)
        ' The body must hold the version line, a row of asterisks, and then the typed question.
        Assert.Matches("Version: [^*]+\*+\s+How do I scan serial numbers\?", mail)
        Assert.DoesNotContain("Type Message Here", mail)

        Dim text As String = ""
        Answer(Of Form)(Sub(f)
                            text = f.Controls(0).Text
                            ' The text of the first control says the program is not registered.
                            ' The code typed in is refused with a message that quotes it.
                            f.Controls(1).Text = "1234-5678"
                            CType(f.Controls(2), Button).PerformClick()
                        End Sub)
        Click("MuRegInfo")
        Assert.Contains("not registered", text)
        Assert.Contains("""1234-5678"" is not valid", FormDriver.Messages.Last)

        ' The About form's labels and version text are read as one string separated by "|".
        Answer(Of FrmAbout)(Sub(f) text = f.LblProgram.Text & "|" & f.LblVersion.Text & "|" & f.TxtVersions.Text)
        Click("MuAbout")
        Assert.StartsWith("Sales Order Verification|Version 1.0.0.0 (For QuickBooks)|", text)
    End Sub

    <Fact()> _
    Public Sub ExitSavesSettingsAndColumnWidths()
        Start()
        ' The width and the closed-order filter are saved on Exit and must come back on the next
        ' Start.
        CType(Member("DGCListRefN"), DataGridViewColumn).Width = 137
        CType(Member("ChShowClosed"), CheckBox).Checked = False
        Click("MuExit")
        Settings.Reload()
        Assert.False(Settings.ShowClosed)
        Assert.Equal(137, Settings.ListCols.Width("DGCListRefN"))

        Start()
        Assert.Equal(137, CType(Member("DGCListRefN"), DataGridViewColumn).Width)
        Assert.False(CType(Member("ChShowClosed"), CheckBox).Checked)
    End Sub

    <Fact()> _
    Public Sub RemoteScanTerminalOpensWithTheOrders()
        ' A folder under Remote in AppPath makes the remote scan terminal menu available. The
        ' dialog must show that terminal with the two loaded orders. The folder is removed in
        ' Finally.
        Dim terminal As String = Path.Combine(Globals.AppPath, "Remote", "Dock1")
        Directory.CreateDirectory(terminal)
        Try
            Start()
            GetOrders("1001", "1002")
            Assert.True(CType(Member("MuRemoteScanTerminal"), ToolStripItem).Available)
            Dim shown As String = ""
            Answer(Of FrmRemote)(Sub(f) shown = f.CmbTerminal.Text & ":" & f.LVTxns.Items.Count)
            Click("MuRemoteScanTerminal")
            Assert.Equal("Dock1:2", shown)
        Finally
            Directory.Delete(terminal)
        End Try
    End Sub

End Class
