Imports System.IO
Imports System.Windows.Forms
Imports Globals = Verification.Globals

''' <summary>
''' The menus and the reporting tab of the main window, driven as a user drives them.
''' </summary>
Public Class MainFormMenuTests
    Inherits MainFormTests

    Private ReadOnly Settings As Global.Verification.My.MySettings = Global.Verification.My.Settings

    Public Sub New()
        ' Other runs save the settings: each test starts from the defaults.
        Settings.Reset()
        Settings.LoginOn = False
        Settings.Barcode = "Barcode"
        Settings.UpdateOn = True
    End Sub

    Private Sub Page(ByVal name As String)
        CType(Member("Tabs"), TabControl).SelectedTab = CType(Member(name), TabPage)
        FormDriver.Settle()
    End Sub

    ''' <summary>Scans one item of the order on its detail tab and finishes it with Done.</summary>
    Private Sub ScanDone(ByVal refN As String, ByVal barcode As String)
        Page("TabPageList")
        SelectOrder(refN)
        Page("TabPageDetail")
        Dim box As TextBox = CType(Member("TxtScanCode"), TextBox)
        box.Text = barcode
        GetType(MainForm).GetMethod("TxtScanCode_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, New Object() {box, New KeyPressEventArgs(ControlChars.Cr)})
        Click("BtDone")
    End Sub

    ''' <summary>Answers the next dialog of type T with the user's steps.</summary>
    Private Sub Answer(Of T As Form)(ByVal steps As Action(Of T))
        FormDriver.Dialog = Sub(d As Form)
                                FormDriver.Dialog = Nothing
                                steps(CType(d, T))
                                If d.Visible Then d.Close()
                            End Sub
    End Sub

    ''' <summary>A line of the order as the program holds it.</summary>
    Private Function Line(ByVal refN As String, ByVal item As String) As QBData.TxnLineTotalRow
        Dim txn As String = Data.Transaction.Select("RefN = '" & refN & "'")(0)("TxnID")
        Return Data.TxnLineTotal.Select("TxnID = '" & txn & "' AND Name = '" & item & "'")(0)
    End Function

    <Fact()> _
    Public Sub ListFiltersAndSiteChoice()
        Settings.SitesOn = True
        Start()
        GetOrders(Nothing, Nothing, #1/1/2000#, #12/31/2099#)
        Dim cmb As ComboBox = CType(Member("CmbSite"), ComboBox)
        cmb.SelectedItem = "Dock Store"
        Assert.Equal("80000002-1704000102", Settings.LastSite)
        Assert.Equal("Dock Store", CType(Member("LblDetailSite"), Label).Text)
        CType(Member("ChShowClosed"), CheckBox).Checked = False
        Assert.Equal(New String() {"1001", "1002", "1004"}, Listed.OrderBy(Function(x) x).ToArray)
        CType(Member("ChShowShort"), CheckBox).Checked = False
        ' Nothing of 1002 is to pick at the Dock Store; at the Main Warehouse nothing of 1004.
        Assert.Equal(New String() {"1002"}, Listed)
        cmb.SelectedItem = "Main Warehouse"
        Assert.Equal(New String() {"1004"}, Listed)
    End Sub

    ''' <summary>The grid's row that shows the order's message, made current as a click does.</summary>
    Private Sub PickMessage(ByVal grid As String, ByVal refN As String)
        Dim g As DataGridView = CType(Member(grid), DataGridView)
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("RefN") = refN).Cells(0)
        FormDriver.Settle()
    End Sub

    <Fact()> _
    Public Sub ReportTabSendsSelectedMessagesAsInvoice()
        Start()
        GetOrders("1001", "1002")
        ScanDone("1002", "012345678950")
        ScanDone("1001", "012345678943")
        Page("TabPageReport")
        Click("BtReportSelectAll")
        PickMessage("GridSelectedMessages", "1002")
        Click("BtReportUnselect")
        Click("BtReportSend")
        Assert.Equal(1, Data.Update.Count)
        Assert.Equal("1002", Data.Update(0).RefN)

        Dim doc As New Xml.XmlDocument
        doc.Load(Company)
        Assert.Equal("1", doc.SelectSingleNode("//SalesOrderRet[RefNumber='1001']/SalesOrderLineRet[ItemRef/FullName='Gift Wrap']/Invoiced").InnerText)
        Assert.Equal("Bayside Marine", doc.SelectSingleNode("//InvoiceRet[InvoiceLineRet/ItemRef/FullName='Gift Wrap']/CustomerRef/FullName").InnerText)
        GetOrders("1001", "1001")
        Assert.Equal(1.0, Line("1001", "Gift Wrap").PrevQty)
    End Sub

    <Fact()> _
    Public Sub ReportTabDeletesSelectedMessages()
        Start()
        GetOrders("1002", "1002")
        ScanDone("1002", "012345678950")
        Assert.Equal(1.0, Line("1002", "Tool Kit").PrevQty)
        Page("TabPageReport")
        PickMessage("GridMessages", "1002")
        Click("BtReportSelect")
        Click("BtReportDelete")
        Assert.Equal(0, Data.Update.Count)
        ' The scan is taken back: the order is to do again.
        GetOrders("1002", "1002")
        Assert.Equal(0.0, Line("1002", "Tool Kit").PrevQty)
    End Sub

    <Fact()> _
    Public Sub FileMenuPrintsExportsAndPreviewsReports()
        Start()
        GetOrders("1001", "1002")
        SelectOrder("1001")
        Dim target As String = Path.GetTempFileName
        Answer(Of FrmPrint)(Sub(f)
                                f.ChFile.Checked = True
                                f.CmbType.Text = "Text"
                                f.TxtPath.Text = target
                                f.BtPrint.PerformClick()
                            End Sub)
        CType(Member("MuPrint"), ToolStripMenuItem).DropDownItems(0).PerformClick()
        FormDriver.Settle()
        Console.WriteLine(File.ReadAllText(target))
        Dim text As String = ""
        Answer(Of frmPrintPreview)(Sub(f) text = f.Viewer.Controls(0).Text)
        CType(Member("MuPrev"), ToolStripMenuItem).DropDownItems(1).PerformClick()
        FormDriver.Settle()
        Console.WriteLine(text)
    End Sub

End Class
