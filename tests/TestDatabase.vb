Imports System.IO

''' <summary>
''' A fresh empty database for a test class: a copy of the one the build made from Verification.sql,
''' so a run never finds the rows of an earlier run.
''' </summary>
Public Module TestDatabase

    Public ReadOnly Program As Reflection.Assembly = GetType(Verification.Globals).Assembly
    Public ReadOnly Folder As String = Path.GetDirectoryName(New Uri(Program.CodeBase).LocalPath)

    Public Function FreshConnection(ByVal name As String) As Object
        File.Copy(Path.Combine(Folder, "Verification.mdb"), Path.Combine(Folder, name & ".mdb"), True)
        Return Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbConnection"), _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Folder & "\" & name & ".mdb")
    End Function

    ''' <summary>A command on the program's connection, its ? parameters taking the values in order.</summary>
    Public Function Command(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Command = Verification.Globals.DbConn.CreateCommand
        Command.CommandText = sql
        For Each v As Object In values
            Dim p As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbParameter"), "?", [Enum].Parse(Program.GetType("System.Data.OleDb.OleDbType"), "VarWChar"))
            p.Value = v
            Command.Parameters.Add(p)
        Next
    End Function
End Module
