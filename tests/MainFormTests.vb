Imports System.IO
Imports System.Windows.Forms
Imports Globals = Verification.Globals

''' <summary>
''' The jobs of the main window are driven through its own controls and handlers as a user drives
''' them, against a copy of the sample company and a fresh database. The test classes of the main
''' window inherit the setting up and the user's steps from here.
''' </summary>
Public MustInherit Class MainFormTests
    Implements IDisposable

    Protected ReadOnly Company As String
    Friend Main As MainForm

    Public Sub New()
        Dim name As String = Me.GetType.Name
        Company = Path.Combine(Folder, name & ".xml")
        File.Copy(Path.Combine(Folder, "SampleCompany.xml"), Company, True)
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", Company)
        Globals.DbConn = FreshConnection(name)
        Globals.base = New QBAccountBase.QBSalesOrders
        Dim s = Global.Verification.My.Settings
        s.LastCompany = ""
        s.LastCompanyID = Guid.Empty
        s.LoginOn = False
        s.Barcode = "Barcode"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Dispose()
        ' Settings the test changed, or the program saved, are put back.
        Global.Verification.My.Settings.Reset()
    End Sub

    ''' <summary>A private field, control or property of the main window, as its handlers reach it.</summary>
    Protected Function Member(ByVal name As String) As Object
        Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase
        Dim p As Reflection.PropertyInfo = GetType(MainForm).GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(Main, Nothing)
        Return GetType(MainForm).GetField(name, Flags).GetValue(Main)
    End Function

    Protected Function Data() As QBData
        Return CType(Member("DsQbData"), QBData)
    End Function

    Protected Sub Click(ByVal name As String)
        Dim item As Object = Member(name)
        If TypeOf item Is ToolStripItem Then CType(item, ToolStripItem).PerformClick() Else CType(item, Button).PerformClick()
        FormDriver.Settle()
    End Sub

    ''' <summary>Opens a tab of the window, as a click on it does.</summary>
    Protected Sub ShowPage(ByVal name As String)
        CType(Member("Tabs"), TabControl).SelectedTab = CType(Member(name), TabPage)
        FormDriver.Settle()
    End Sub

    ''' <summary>Starts the program's window and connects the sample company when it offers to.</summary>
    Protected Sub Start()
        FormDriver.Drive()
        Main = New MainForm
        Main.Show()
        FormDriver.Settle()
    End Sub

    ''' <summary>Get Sales Orders, answering the dialog with a number range or (fromRefN Nothing) a date range.</summary>
    Protected Sub GetOrders(ByVal fromRefN As String, ByVal toRefN As String, Optional ByVal fromDate As Date = Nothing, Optional ByVal toDate As Date = Nothing)
        FormDriver.Dialog = Sub(d As Form)
                                Dim t As TabControl = CType(d.Controls.Find("Tabs", True)(0), TabControl)
                                Dim dlg As Object = d
                                If fromRefN Is Nothing Then
                                    t.SelectedIndex = 0
                                    dlg.FromDate = fromDate
                                    dlg.ToDate = toDate
                                Else
                                    t.SelectedIndex = 1
                                    dlg.FromRefN = fromRefN
                                    dlg.ToRefN = toRefN
                                End If
                                d.DialogResult = DialogResult.OK
                            End Sub
        Click("BtGetTxns")
    End Sub

    ''' <summary>The order numbers the list shows, in its order.</summary>
    Protected Function Listed() As String()
        Dim refs As New List(Of String)
        For Each r As DataRowView In CType(Member("DVList"), DataView)
            refs.Add(CStr(r("RefN")))
        Next
        Return refs.ToArray
    End Function

    ''' <summary>Picks an order in the list, as a click on its row does.</summary>
    Protected Sub SelectOrder(ByVal refN As String)
        Dim grid As DataGridView = CType(Member("GridList"), DataGridView)
        For Each row As DataGridViewRow In grid.Rows
            If CStr(CType(row.DataBoundItem, DataRowView)("RefN")) = refN Then grid.CurrentCell = row.Cells(row.Cells.Count - 1)
        Next
        FormDriver.Settle()
    End Sub

End Class

Public Class MainFormStartTests
    Inherits MainFormTests

    <Fact()> _
    Public Sub StartOffersToConnectACompanyAndConnectsIt()
        Start()
        Assert.Contains("does not have a company connected", FormDriver.Messages(0))
        Assert.Equal(Company, Global.Verification.My.Settings.LastCompany)
        Assert.NotEqual(Guid.Empty, Global.Verification.My.Settings.LastCompanyID)
        Assert.Equal(2, Data.Sites.Count)
        Assert.Equal("&Get Sales Orders", CType(Member("BtGetTxns"), Button).Text)
    End Sub

    <Fact()> _
    Public Sub OrdersComeByNumberAndByDateAndTheListShowsThem()
        Start()
        GetOrders("1001", "1002")
        Assert.Equal(New String() {"1001", "1002"}, Listed.OrderBy(Function(x) x).ToArray)
        SelectOrder("1002")
        Assert.Equal("1002", CType(Member("LblRefNum"), Label).Text)

        GetOrders(Nothing, Nothing, #1/1/2000#, #12/31/2099#)
        Assert.Equal(4, Data.Transaction.Count)
    End Sub

End Class
