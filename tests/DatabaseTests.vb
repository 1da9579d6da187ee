Imports System.IO
Imports System.Resources
Imports System.Text.RegularExpressions

''' <summary>
''' The adapters of MainForm and FrmTransfers as their designer code builds them (command texts from
''' the designer code or the forms' resources, parameters, column mappings), run through the OleDb
''' stand-in against the empty database made from Verification.sql. The OleDb types are reached by
''' name: the framework's System.Data.OleDb would make them ambiguous here.
''' </summary>
Public Class DatabaseTests

    Private ReadOnly Program As Reflection.Assembly = GetType(Verification.Globals).Assembly
    ' Where the tests run from: under the runner's shadow copy, Globals.AppPath is the copy's folder.
    Private ReadOnly Folder As String = Path.GetDirectoryName(New Uri(Program.CodeBase).LocalPath)
    Private Identity As Object
    Private Checked As Integer

    <Fact()> _
    Public Sub EveryDesignerAdapterSavesAndReloadsARow()
        Dim Problems As New List(Of String)
        Dim Conn As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbConnection"), _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Folder & "\Verification.mdb")
        Conn.Open()
        Try
            CheckForm("MainForm", "MainForm.6.vb", "M", Conn, Problems)
            CheckForm("FrmTransfers", "FrmTransfers.Designer.vb", "F", Conn, Problems)
        Finally
            Conn.Close()
        End Try
        Assert.True(Problems.Count = 0, String.Join(vbLf, Problems.ToArray))
        Assert.Equal(14, Checked)
    End Sub

    Private Sub CheckForm(ByVal form As String, ByVal file As String, ByVal tag As String, ByVal conn As Object, ByVal problems As List(Of String))
        Dim Code As String = System.IO.File.ReadAllText(Path.Combine(Folder, "../../002_Verification/src/" & file))
        ' One statement a line, each string literal in one piece.
        Code = Regex.Replace(Code, """ & _\s*\n\s*""", "")
        Code = Code.Replace(""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """, vbCrLf)
        Dim Resources As New ResourceManager("Verification." & form, Program)
        Dim Commands As New Dictionary(Of String, Object)
        For Each m As Match In Regex.Matches(Code, "Me\.(\w+)\.CommandText = (?:""([^""]*)""|resources\.GetString\(""([^""]+)""\))")
            Commands(m.Groups(1).Value) = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbCommand"))
            Commands(m.Groups(1).Value).CommandText = If(m.Groups(3).Success, Resources.GetString(m.Groups(3).Value), m.Groups(2).Value)
            Commands(m.Groups(1).Value).Connection = conn
        Next
        For Each m As Match In Regex.Matches(Code, "Me\.(\w+)\.Parameters\.AddRange\((.*)\)\r?\n")
            For Each p As Match In Regex.Matches(m.Groups(2).Value, "OleDbParameter\(""\w+"", System\.Data\.OleDb\.OleDbType\.\[?(\w+)\]?, (\d+), (?:""(\w+)""|System\.Data\.ParameterDirection\.Input, (False, )?CType\((\d+), Byte\), CType\(0, Byte\), ""(\w+)"", System\.Data\.DataRowVersion\.(\w+), (True, )?Nothing)\)")
                Dim Type As Object = [Enum].Parse(Program.GetType("System.Data.OleDb.OleDbType"), p.Groups(1).Value)
                Dim Args As Object() = New Object() {"", Type, CInt(p.Groups(2).Value), p.Groups(3).Value}
                If Not p.Groups(3).Success Then
                    Dim Version As DataRowVersion = [Enum].Parse(GetType(DataRowVersion), p.Groups(7).Value)
                    If p.Groups(4).Success Then
                        Args = New Object() {"", Type, CInt(p.Groups(2).Value), ParameterDirection.Input, False, CByte(p.Groups(5).Value), CByte(0), p.Groups(6).Value, Version, Nothing}
                    Else
                        Args = New Object() {"", Type, CInt(p.Groups(2).Value), ParameterDirection.Input, CByte(p.Groups(5).Value), CByte(0), p.Groups(6).Value, Version, p.Groups(8).Success, Nothing}
                    End If
                End If
                Commands(m.Groups(1).Value).Parameters.Add(Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbParameter"), Args))
            Next
        Next
        For Each m As Match In Regex.Matches(Code, "Me\.(\w+)\.TableMappings\.AddRange\((.*)\)\r?\n")
            Try
                CheckAdapter(m.Groups(1).Value, m.Groups(2).Value, Code, Commands, tag, conn)
            Catch ex As Exception
                problems.Add(form & "." & m.Groups(1).Value & ": " & ex.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Saves a new row through the adapter, reads it back, changes every column the UPDATE sets and
    ''' reads it back again. After an insert into [Update], SELECT @@IDENTITY gives the row's ID.
    ''' </summary>
    Private Sub CheckAdapter(ByVal name As String, ByVal mappingCode As String, ByVal code As String, ByVal commands As Dictionary(Of String, Object), ByVal tag As String, ByVal conn As Object)
        Dim Adapter As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbDataAdapter"))
        Dim Mapping As New Dictionary(Of String, String)
        Dim ColumnMappings As New List(Of Common.DataColumnMapping)
        For Each m As Match In Regex.Matches(mappingCode, "DataColumnMapping\(""(\w+)"", ""(\w+)""\)")
            Mapping(m.Groups(1).Value) = m.Groups(2).Value
            ColumnMappings.Add(New Common.DataColumnMapping(m.Groups(1).Value, m.Groups(2).Value))
        Next
        Dim TableName As String = Regex.Match(mappingCode, "DataTableMapping\(""Table"", ""(\w+)""").Groups(1).Value
        Adapter.TableMappings.Add(New Common.DataTableMapping("Table", TableName, ColumnMappings.ToArray))
        For Each m As Match In Regex.Matches(code, "Me\." & name & "\.(\w+)Command = Me\.(\w+)")
            CallByName(Adapter, m.Groups(1).Value & "Command", CallType.Let, commands(m.Groups(2).Value))
            Assert.Equal(commands(m.Groups(2).Value).CommandText.Split("?"c).Length - 1, commands(m.Groups(2).Value).Parameters.Count)
        Next
        Identity = commands("comGetIDValue")
        Dim RowUpdated As Reflection.EventInfo = Adapter.GetType.GetEvent("RowUpdated")
        RowUpdated.AddEventHandler(Adapter, [Delegate].CreateDelegate(RowUpdated.EventHandlerType, Me, Me.GetType.GetMethod("OnRowUpdated")))

        Dim Data As New DataSet
        Adapter.Fill(Data)
        Dim Table As DataTable = Data.Tables(TableName)
        For Each Column As String In Mapping.Values
            Assert.True(Table.Columns.Contains(Column), "SELECT lacks " & Column)
        Next
        Dim Row As DataRow = Table.NewRow
        Dim Saved As New List(Of String)
        For Each p As Object In Adapter.InsertCommand.Parameters
            Saved.Add(DataSetColumn(p.SourceColumn, Mapping))
            Row(Saved(Saved.Count - 1)) = NewValue(Table.Columns(Saved(Saved.Count - 1)), tag)
        Next
        Table.Rows.Add(Row)
        Adapter.Update(Data)
        If TableName = "Update" Then Saved.Add("ID")
        Dim Key As String = Saved.Find(Function(c) Table.Columns(c).DataType Is GetType(String))
        ReadBack(Adapter, Row, Key, Saved)

        Dim Changed As New List(Of String)
        For Each p As Object In Adapter.UpdateCommand.Parameters
            If p.SourceVersion = DataRowVersion.Current Then
                Changed.Add(DataSetColumn(p.SourceColumn, Mapping))
                Row(Changed(Changed.Count - 1)) = NewValue(Table.Columns(Changed(Changed.Count - 1)), Row(Changed(Changed.Count - 1)))
            End If
        Next
        Adapter.Update(Data)
        ReadBack(Adapter, Row, Key, Changed)
        Checked += 1
    End Sub

    ''' <summary>What MainForm and FrmTransfers do after an insert into [Update]: take the new ID.</summary>
    Public Sub OnRowUpdated(ByVal sender As Object, ByVal e As Common.RowUpdatedEventArgs)
        If e.StatementType = StatementType.Insert AndAlso e.Row.Table.TableName = "Update" Then e.Row("ID") = Identity.ExecuteScalar
    End Sub

    Private Function DataSetColumn(ByVal sourceColumn As String, ByVal mapping As Dictionary(Of String, String)) As String
        If mapping.ContainsKey(sourceColumn) Then Return mapping(sourceColumn)
        Return sourceColumn
    End Function

    ''' <summary>A value for the column: from the tag for a new row, else changed from the old one.</summary>
    Private Function NewValue(ByVal column As DataColumn, ByVal old As Object) As Object
        Dim i As Integer = column.Ordinal + 1
        If column.DataType Is GetType(String) Then Return old & i
        If column.DataType Is GetType(Boolean) Then Return Not (TypeOf old Is Boolean AndAlso old)
        If column.DataType Is GetType(Date) Then Return If(TypeOf old Is Date, CDate(old), New Date(2024, 3, 14, 10, 20, 30)).AddDays(i)
        Return Convert.ChangeType(If(IsNumeric(old), old + 1, i + 0.5 * (i Mod 2)), column.DataType)
    End Function

    ''' <summary>Fills a new DataSet, finds the row by its key text and compares the columns.</summary>
    Private Sub ReadBack(ByVal adapter As Object, ByVal row As DataRow, ByVal key As String, ByVal columns As List(Of String))
        Dim Data As New DataSet
        adapter.Fill(Data)
        Dim Found As DataRow = Nothing
        For Each r As DataRow In Data.Tables(row.Table.TableName).Rows
            If Equals(r(key), row(key)) Then Found = r
        Next
        Assert.NotNull(Found)
        For Each c As String In columns
            Assert.True(Equals(row(c), Found(c)), c & ": saved " & row(c).ToString & ", read " & Found(c).ToString)
        Next
    End Sub

End Class
