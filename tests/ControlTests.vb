Imports System.Drawing
Imports System.Windows.Forms

Public Class ControlTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the class after each test, so resetting the settings here keeps the colours
    ''' set by the status-column test out of later tests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Global.Verification.My.Settings.Reset()
    End Sub

    <Fact()> _
    Public Sub TabChangeHidesOldPageBeforeShowingNew()
        Dim tabs As New TabControlEx
        Dim log As New List(Of String)
        Using f As New Form
            f.Controls.Add(tabs)
            For Each name As String In New String() {"List", "Detail", "Report"}
                Dim page As New TabPageEx
                page.Text = name
                ' SelectedTab is read when the old page's PageHide fires. The expected "hide List
                ' at Detail" shows that by then the selection has already moved to the new page,
                ' and that the hide comes before the new page's PageShow.
                AddHandler page.PageHide, Sub(s As Object, e As EventArgs) log.Add("hide " & CType(s, TabPage).Text & " at " & tabs.SelectedTab.Text)
                AddHandler page.PageShow, Sub(s As Object, e As EventArgs) log.Add("show " & CType(s, TabPage).Text)
                tabs.Controls.Add(page)
            Next
            f.Show()
            tabs.SelectedIndex = 1
            Assert.Equal(New String() {"hide List at Detail", "show Detail"}, log.ToArray)

            log.Clear()
            ' The second half expects that selecting a disabled page is refused. SelectedIndex
            ' stays at 1, and neither page raises PageHide or PageShow.
            tabs.TabPages(2).Enabled = False
            tabs.SelectedIndex = 2
            Assert.Equal(1, tabs.SelectedIndex)
            Assert.Empty(log)
        End Using
    End Sub

    <Fact()> _
    Public Sub StatusColumnShowsTextAndColoursOfEachStatus()
        Dim table As New DataTable
        table.Columns.Add("Status", GetType(Byte))
        table.Columns.Add("ScanQty", GetType(Double))
        ' One row is added per Status value, stored as a Byte as the Status column holds it, so
        ' the text and colour of every status are checked.
        For Each s As Verification.Globals.Status In [Enum].GetValues(GetType(Verification.Globals.Status))
            table.Rows.Add(CByte(s), 1.0)
        Next
        Dim grid As New DataGridView
        Dim status As New DataGridViewCStatusTextColumn
        Dim qty As New DataGridViewTextBoxColumn
        status.DataPropertyName = "Status"
        qty.DataPropertyName = "ScanQty"
        grid.AutoGenerateColumns = False
        grid.RowHeadersVisible = False
        grid.Columns.AddRange(New DataGridViewColumn() {status, qty})
        grid.Size = New Size(300, 300)
        Using f As New Form
            f.ClientSize = grid.Size
            f.Controls.Add(grid)
            grid.DataSource = table
            f.Show()
            ' The colours are set after the form is shown, and the bitmap is drawn later. So the
            ' column must pick up the settings when it paints, not only when it is created.
            Global.Verification.My.Settings.NSBack = Color.Yellow
            Global.Verification.My.Settings.CBack = Color.LightGreen
            Global.Verification.My.Settings.OBack = Color.Red
            ' ColorColumns names further columns that take the status row's colour. That is why
            ' the pixel check below covers both the status cell (0) and the quantity cell (1).
            status.ColorColumns = New DataGridViewColumn() {qty}
            status.ShowColors = True
            ' Without a current cell or selection, no selection highlight is painted, so the
            ' sampled pixels show only the status colour or the default.
            grid.CurrentCell = Nothing
            grid.ClearSelection()

            Dim shot As New Bitmap(grid.Width, grid.Height)
            grid.DrawToBitmap(shot, New Rectangle(Point.Empty, grid.Size))
            Dim expect As New Dictionary(Of Verification.Globals.Status, Color)
            expect(Verification.Globals.Status.NonScanable) = Color.Yellow
            expect(Verification.Globals.Status.Filled) = Color.LightGreen
            expect(Verification.Globals.Status.Over) = Color.Red
            For i As Integer = 0 To table.Rows.Count - 1
                Dim s As Verification.Globals.Status = CType(table.Rows(i)("Status"), Verification.Globals.Status)
                Assert.Equal(Verification.Globals.StatusToString(s, ""), grid.Rows(i).Cells(0).FormattedValue)
                ' Statuses with no entry in expect must keep the grid's default cell back colour.
                Dim back As Color = grid.DefaultCellStyle.BackColor
                If expect.ContainsKey(s) Then back = expect(s)
                For c As Integer = 0 To 1
                    Dim r As Rectangle = grid.GetCellDisplayRectangle(c, i, False)
                    ' The pixel is sampled 5 in from the cell's right edge and 4 below its top,
                    ' inside the cell and off its border lines. Colours are compared by ToArgb,
                    ' since a named Color and the unnamed one from GetPixel are not Equal even
                    ' when their values match.
                    Assert.Equal(back.ToArgb, shot.GetPixel(r.Right - 5, r.Top + 4).ToArgb)
                Next
            Next

            status.ShowNonScan = False
            ' With ShowNonScan turned off, the NonScanable status formats as an empty string
            ' instead of its text.
            Assert.Equal("", grid.Rows(Verification.Globals.Status.NonScanable).Cells(0).FormattedValue)
        End Using
    End Sub

    <Fact()> _
    Public Sub RowViewShowsTheLineInDisplayOrder()
        Dim data As New QBData
        Dim line As QBData.TxnLineTotalRow = data.TxnLineTotal.NewTxnLineTotalRow
        line.Status = CByte(Verification.Globals.Status.Short)
        line.LineQty = 5
        line.ScanQty = 2
        data.TxnLineTotal.AddTxnLineTotalRow(line)
        Dim view As New TxnItemRowView
        ' The columns are added as Scanned, Status, Prev, Line, with DisplayOrder 2, 0, 1, 3.
        ' SetToDisplayOrder sorts the items, so Text lists Status, Prev, Scanned, Line.
        For Each c As String() In New String()() {New String() {"ScanQty", "Scanned", "2"}, New String() {"Status", "Status", "0"}, _
                                                  New String() {"PrevQty", "Prev", "1"}, New String() {"LineQty", "Line", "3"}}
            Dim col As New TxnItemRowViewColumn
            col.DataColumn = c(0)
            col.Header = c(1)
            col.IsStatus = (c(0) = "Status")
            ' PrevQty is never set on the row, so that part falls back to DefaultValue and reads
            ' "Prev: 0", not an N1 number. Set quantities go through N1, so 2 becomes "2.0". The
            ' status column shows the status's name.
            col.DefaultValue = "0"
            col.Format = "N1"
            col.Visible = True
            col.DisplayOrder = CInt(c(2))
            view.Items.Add(col)
        Next
        view.Items.SetToDisplayOrder()
        view.Data = line
        Assert.Equal("Status: Short   Prev: 0   Scanned: 2.0   Line: 5.0", view.Text)
        ' The row is changed after being assigned to Data, and Text follows without Data being set
        ' again.
        line.ScanQty = 5
        line.Status = CByte(Verification.Globals.Status.Filled)
        Assert.Equal("Status: Filled   Prev: 0   Scanned: 5.0   Line: 5.0", view.Text)
        ' With no row, Text is empty rather than headers with empty values.
        view.Data = Nothing
        Assert.Equal("", view.Text)
    End Sub

End Class
