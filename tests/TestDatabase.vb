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
End Module
