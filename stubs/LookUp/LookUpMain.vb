' Stand-in for the suite's external serial/lot look-up program (Globals.LookUpLink, started with
' "-q"): a search window over the serial and lot values (LineDetailData) of Verification.mdb in its
' own folder, read through System.Data.OleDb as the program reads it.
Imports System.Data.OleDb
Imports System.IO

Module LookUpMain

    Sub Main()
        Dim Folder As String = Path.GetDirectoryName(GetType(LookUpMain).Assembly.Location)
        Application.Run(SearchForm("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Folder & "\Verification.mdb"))
    End Sub

    ''' <summary>
    ''' The search window over the database of the connection string: what is typed into its box
    ''' lists each serial or lot value that holds it, with its order, item, quantity and time stamp.
    ''' An empty box lists nothing.
    ''' </summary>
    Function SearchForm(ByVal connectionString As String) As Form
        Dim f As New Form
        Dim Box As New TextBox
        Dim Grid As New DataGridView
        Dim Adapter As New OleDbDataAdapter
        Dim Value As New OleDbParameter("Value", OleDbType.VarWChar)
        Adapter.SelectCommand = New OleDbConnection(connectionString).CreateCommand
        Adapter.SelectCommand.CommandText = "SELECT TxnID, RefN, Item, [Value], Qty, TStamp FROM LineDetailData WHERE [Value] LIKE ?"
        Adapter.SelectCommand.Parameters.Add(Value)
        f.Text = "Search Serial & Lot Numbers"
        f.ClientSize = New Size(640, 300)
        Box.Dock = DockStyle.Top
        Grid.Dock = DockStyle.Fill
        Grid.ReadOnly = True
        Grid.AllowUserToAddRows = False
        f.Controls.Add(Grid)
        f.Controls.Add(Box)
        AddHandler Box.TextChanged, Sub(sender As Object, e As EventArgs)
                                        Dim Found As New DataTable
                                        If Box.Text <> "" Then
                                            Value.Value = "%" & Box.Text & "%"
                                            Adapter.Fill(Found)
                                        End If
                                        Grid.DataSource = Found
                                        Grid.AutoResizeColumns()
                                    End Sub
        Return f
    End Function

End Module
