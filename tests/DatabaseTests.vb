Imports Globals = Verification.Globals

''' <summary>
''' The adapters of MainForm and FrmTransfers, as their InitializeComponent builds them (the SQL of
''' the designer code and the forms' resources), on the empty database made from Verification.sql:
''' a row of the form's own DataSet saved through an adapter comes back; changed in every column
''' the adapter's UPDATE sets, it comes back changed; deleted, it is gone.
''' </summary>
Public Class DatabaseTests
    Implements IDisposable

    Private ReadOnly Main As MainForm
    Private ReadOnly Transfers As FrmTransfers

    Public Sub New()
        Globals.DbConn = FreshConnection("DatabaseTests")
        Globals.base = New QBAccountBase.QBBaseClass
        Main = New MainForm
        Transfers = New FrmTransfers(New QBData, True, True, True, True, False, "", False, Today)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Main.Dispose()
        Transfers.Dispose()
    End Sub

    ''' <summary>Saves a row through each adapter of the form, reads it back, changes it, deletes it.</summary>
    Private Sub RoundTrip(ByVal form As Object, ByVal data As String, ByVal ParamArray adapters() As String)
        For Each name As String In adapters
            Dim adapter As Object = Member(form, name)
            Dim table As DataTable = CType(Member(form, data), DataSet).Tables(CStr(adapter.TableMappings(0).DataSetTable))
            Dim row As DataRow = table.NewRow
            Dim saved As List(Of String) = Columns(adapter, adapter.InsertCommand, table, row, form.GetType.Name)
            table.Rows.Add(row)
            If table.TableName = "Update" Then saved.Add("ID")
            Save(adapter, table)
            ReadBack(adapter, table, Nothing, row, saved)
            Dim changed As List(Of String) = Columns(adapter, adapter.UpdateCommand, table, row, Nothing)
            Save(adapter, table)
            ReadBack(adapter, table, Nothing, row, changed)
            Dim key As Object() = Array.ConvertAll(KeyColumns(table), Function(c) row(c))
            row.Delete()
            Save(adapter, table)
            Assert.True(ReadBack(adapter, table, key, Nothing, Nothing) Is Nothing, name & ": deleted row still there")
        Next
    End Sub

    ''' <summary>
    ''' Gives each DataSet column that the command's Current parameters take a value: a new one from
    ''' the tag, or the old one changed.
    ''' </summary>
    Private Function Columns(ByVal adapter As Object, ByVal command As Object, ByVal table As DataTable, ByVal row As DataRow, ByVal tag As String) As List(Of String)
        Columns = New List(Of String)
        For Each p As Object In command.Parameters
            If p.SourceVersion <> DataRowVersion.Current Then Continue For
            Dim column As String = p.SourceColumn
            If adapter.TableMappings(0).ColumnMappings.Contains(column) Then column = adapter.TableMappings(0).ColumnMappings(column).DataSetColumn
            Columns.Add(column)
            row(column) = NewValue(table.Columns(column), If(tag Is Nothing, row(column), tag))
        Next
    End Function

    Private Shared Function KeyColumns(ByVal table As DataTable) As String()
        If table.PrimaryKey.Length = 0 Then Return New String() {table.Columns(0).ColumnName}
        Return Array.ConvertAll(table.PrimaryKey, Function(c) c.ColumnName)
    End Function

    Private Sub Save(ByVal adapter As Object, ByVal table As DataTable)
        Globals.DbConn.Open()
        Try
            adapter.Update(table)
        Finally
            Globals.DbConn.Close()
        End Try
    End Sub

    ''' <summary>A value for the column: from the tag for a new row, else changed from the old one.</summary>
    Private Shared Function NewValue(ByVal column As DataColumn, ByVal old As Object) As Object
        Dim i As Integer = column.Ordinal + 1
        If column.DataType Is GetType(String) Then Return old & i
        If column.DataType Is GetType(Boolean) Then Return Not (TypeOf old Is Boolean AndAlso old)
        If column.DataType Is GetType(Date) Then Return If(TypeOf old Is Date, CDate(old), New Date(2024, 3, 14, 10, 20, 30)).AddDays(i)
        Return Convert.ChangeType(If(IsNumeric(old), old + 1, i + 0.5 * (i Mod 2)), column.DataType)
    End Function

    ''' <summary>Fills a copy of the table and compares the row found by its key; Nothing when none.</summary>
    Private Function ReadBack(ByVal adapter As Object, ByVal table As DataTable, ByVal key As Object(), ByVal row As DataRow, ByVal columns As List(Of String)) As DataRow
        Dim data As DataSet = table.DataSet.Clone
        adapter.Fill(data)
        Dim keys As String() = KeyColumns(table)
        If row IsNot Nothing Then key = Array.ConvertAll(keys, Function(c) row(c))
        For Each found As DataRow In data.Tables(table.TableName).Rows
            If Enumerable.Range(0, keys.Length).All(Function(k) Equals(found(keys(k)), key(k))) Then
                For Each c As String In If(columns, New List(Of String))
                    Assert.True(Equals(row(c), found(c)), table.TableName & "." & c & ": saved " & row(c).ToString & ", read " & found(c).ToString)
                Next
                Return found
            End If
        Next
        Assert.True(row Is Nothing, table.TableName & ": saved row not found")
        Return Nothing
    End Function

    <Fact()> _
    Public Sub TheFormsAdaptersSaveReadBackChangeAndDelete()
        RoundTrip(Main, "DsQbData", "DACustomFields", "DASite", "DAUom", "DAItemList", "DAUpdates", "DAUpdateLI", "DALIDetail")
        RoundTrip(Transfers, "qbd", "DAItemList", "DAUpdates", "DAUpdateLI", "DALIDetail")
        RoundTrip(Transfers, "DsDeviceData", "DADeviceList", "DACheckedOut", "DACheckedOutLines")
    End Sub

    Private Shared Function Schema() As String
        Dim cmd As Object = Globals.DbConn.CreateCommand
        cmd.CommandText = "SELECT group_concat(sql, ';') FROM sqlite_master"
        Globals.DbConn.Open()
        Schema = cmd.ExecuteScalar
        Globals.DbConn.Close()
    End Function

    <Fact()> _
    Public Sub SchemaUpgradeLeavesAFreshDatabaseAsItIs()
        Globals.DbConn = FreshConnection("DatabaseTests")
        Dim fresh As String = Schema()
        Globals.DbConn.Open()
        GetType(MainForm).GetMethod("UpdateDBTables", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, Nothing)
        Globals.DbConn.Close()
        Assert.Equal(fresh, Schema())
    End Sub

End Class
