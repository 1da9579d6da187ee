Imports System.Windows.Forms

Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Settings is the shared settings object. Dispose resets it, so the page FrmGetTxn remembers
    ''' does not carry into another test.
    ''' </summary>
    Private ReadOnly Settings As Verification.My.MySettings = Verification.My.Settings

    ''' <summary>The accounting plug-in's base with nothing overridden.</summary>
    Private Class PlainBase
        Inherits AccountBaseClass
        Public Sub New()
            MyBase.New(Guid.Empty)
        End Sub
    End Class

    Public Sub New()
        ' Globals.base is shared by every test class. A base that another test already set is
        ' kept, and a plain one is made only when none exists.
        If Verification.Globals.base Is Nothing Then Verification.Globals.base = New PlainBase
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Settings.Reset()
    End Sub

    Private Shared Function AddRow(ByVal t As DataTable, ByVal ParamArray values() As Object) As DataRow
        Dim r As DataRow = t.NewRow
        ' The values alternate column name and value: ("TxnID", "T1", "RefN", "10T1") sets two
        ' columns.
        For i As Integer = 0 To values.Length - 1 Step 2
            r(CStr(values(i))) = values(i + 1)
        Next
        t.Rows.Add(r)
        Return r
    End Function

    ''' <summary>Chooses a range in FrmGetTxn as the user does; MainForm passes its values to GetTxns.</summary>
    Private Shared Function Choose(ByVal page As Integer, ByVal fill As Action(Of FrmGetTxn)) As FrmGetTxn
        Dim frm As New FrmGetTxn
        frm.Show()
        frm.Tabs.SelectedIndex = page
        fill(frm)
        frm.BtOK.PerformClick()
        ' DialogResult being OK after the click shows that the entered values were accepted. The
        ' caller reads the range from the form after it is closed.
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        frm.Close()
        Return frm
    End Function

    ''' <summary>Exports the report through FrmPrint as the user does and returns the file's text.</summary>
    Private Shared Function Export(ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument) As String
        Dim path As String = IO.Path.GetTempFileName
        ' The report goes to a text file at the temporary path. The form is disposed before the
        ' file is read back.
        Dim frm As New FrmPrint(report)
        frm.Show()
        frm.ChFile.Checked = True
        frm.CmbType.Text = "Text"
        frm.TxtPath.Text = path
        frm.BtPrint.PerformClick()
        frm.Dispose()
        Return IO.File.ReadAllText(path)
    End Function

    <Fact()> _
    Public Sub GetTxnGivesDateOrNumberRange()
        Dim frm As FrmGetTxn = Choose(0, Sub(f)
                                             ' The 10:30 time is dropped: FromDate comes back as
                                             ' the date alone.
                                             f.DPFrom.Value = #3/1/2024 10:30:00 AM#
                                             f.DPTo.Value = #3/31/2024#
                                         End Sub)
        Assert.Equal(0, frm.Type)
        Assert.Equal(#3/1/2024#, frm.FromDate)
        Assert.Equal(#3/31/2024#, frm.ToDate)

        frm = Choose(1, Sub(f)
                            ' The spaces around the reference number are trimmed in FromRefN.
                            f.TxtFromRefN.Text = " 1001 "
                            f.TxtToRefN.Text = "1005"
                        End Sub)
        Assert.Equal(1, frm.Type)
        Assert.Equal("1001", frm.FromRefN)
        Assert.Equal("1005", frm.ToRefN)

        ' The page last used opens next time.
        Assert.Equal(1, New FrmGetTxn().Type)
    End Sub

    <Fact()> _
    Public Sub PickListExportsOpenLinesOfListedOrders()
        Dim q As New QBData
        For Each id As String In New String() {"T1", "T2", "T3"}
            AddRow(q.Transaction, "TxnID", id, "RefN", "10" & id)
        Next
        ' Only Widget (open on T1) and Gadget (short on T2) should be picked. Bolt is closed,
        ' Freight is non-scanable, Nut has nothing remaining and is Filled, and T3 is not among
        ' the chosen orders, so its RefN "10T3" must not appear.
        AddRow(q.TxnLine, "TxnID", "T1", "Name", "Widget", "IsClosed", False, "RemQty", 3.0, "Status", Verification.Globals.Status.Open)
        AddRow(q.TxnLine, "TxnID", "T1", "Name", "Bolt", "IsClosed", True, "RemQty", 5.0, "Status", Verification.Globals.Status.Open)
        AddRow(q.TxnLine, "TxnID", "T2", "Name", "Gadget", "IsClosed", False, "RemQty", 1.0, "Status", Verification.Globals.Status.Short)
        AddRow(q.TxnLine, "TxnID", "T2", "Name", "Freight", "IsClosed", False, "RemQty", 1.0, "Status", Verification.Globals.Status.NonScanable)
        AddRow(q.TxnLine, "TxnID", "T2", "Name", "Nut", "IsClosed", False, "RemQty", 0.0, "Status", Verification.Globals.Status.Filled)
        AddRow(q.TxnLine, "TxnID", "T3", "Name", "Thing", "IsClosed", False, "RemQty", 2.0, "Status", Verification.Globals.Status.Open)
        ' Selector2 holds the orders the pick list covers.
        q.Selector2.AddSelector2Row("T1")
        q.Selector2.AddSelector2Row("T2")

        Dim text As String = Export(New PickList(q, Verification.Globals.base.GetReportData()))
        Assert.Contains("Widget", text)
        Assert.Contains("Gadget", text)
        For Each left As String In New String() {"Bolt", "Freight", "Nut", "Thing", "10T3"}
            Assert.DoesNotContain(left, text)
        Next
    End Sub

End Class
