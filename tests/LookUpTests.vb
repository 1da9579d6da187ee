Imports System.Windows.Forms

''' <summary>
''' The look-up program that View > Search Serial &amp; Lot Numbers starts, its search box typed into
''' as a user types, over a fresh database holding two serials and a lot.
''' </summary>
Public Class LookUpTests

    <Fact()> _
    Public Sub TypedValuesListTheSerialsAndLotsThatHoldThem()
        Verification.Globals.DbConn = FreshConnection("LookUpTests")
        Verification.Globals.DbConn.Open()
        ' Each row gives TxnID, RefN, Item, Value and Qty. The Concat appends the time stamp and
        ' empty Site and SiteName for the last three parameters.
        For Each row As Object() In New Object()() { _
                New Object() {"TX-1", "1004", "Drill 18V", "SN-D-9001", 1}, _
                New Object() {"TX-1", "1004", "Drill 18V", "SN-D-9002", 1}, _
                New Object() {"TX-2", "1005", "Hinge Brass", "HB-2403", 6}}
            Command("INSERT INTO LineDetailData (TxnID, RefN, Item, [Value], Qty, TStamp, Site, SiteName) VALUES (?, ?, ?, ?, ?, ?, ?, ?)", _
                row.Concat({Now, "", ""}).ToArray).ExecuteNonQuery()
        Next
        Verification.Globals.DbConn.Close()

        ' The search form reads the LookUpTests.mdb file in Folder, the database FreshConnection
        ' made and the inserts above filled.
        Using f As Form = LookUp.LookUpMain.SearchForm("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Folder & "\LookUpTests.mdb")
            f.Show()
            Dim box As TextBox = f.Controls.OfType(Of TextBox).Single
            Dim grid As DataGridView = f.Controls.OfType(Of DataGridView).Single
            ' listed types into the box and lets the queued events run so the grid can refresh. It
            ' then joins the first five cells of each row with "|".
            Dim listed = Function(typed As String)
                             box.Text = typed
                             FormDriver.Settle()
                             Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Take(5).Select(Function(c) c.FormattedValue))).ToArray
                         End Function
            ' "D-9001" is only part of a value, yet it finds SN-D-9001 and not SN-D-9002.
            Assert.Equal(New String() {"TX-1|1004|Drill 18V|SN-D-9001|1"}, listed("D-9001"))
            Assert.Equal(New String() {"TX-2|1005|Hinge Brass|HB-2403|6"}, listed("HB-2403"))
            ' A value found in no row leaves the grid empty.
            Assert.Empty(listed("ZZ-77"))
        End Using
    End Sub

End Class
