' Stands in for the Jet OLE DB provider (System.Data.OleDb): the database named by the connection
' string's Data Source is an SQLite file, worked through Mono.Data.Sqlite.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As New SqliteConnection
        Private m_ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>Only Data Source counts: the database file, in Windows or local path form.</summary>
        Public Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                Dim Jet As New DbConnectionStringBuilder
                Dim Lite As New DbConnectionStringBuilder
                Jet.ConnectionString = value
                Lite("Data Source") = CStr(Jet("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
                ' Jet does not create a missing database either.
                Lite("FailIfMissing") = True
                Inner.ConnectionString = Lite.ConnectionString
                m_ConnectionString = value
            End Set
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Dim Cmd As New OleDbCommand
            Cmd.Connection = Me
            Return Cmd
        End Function

        ''' <summary>
        ''' Columns: COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH (the n of a TEXT(n) column) of the table
        ''' named by restrictions(2). Tables: the user table named by restrictions(2).
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim Result As New DataTable
            Using Cmd As New SqliteCommand(Nothing, Inner)
                If schema = OleDbSchemaGuid.Tables Then
                    Cmd.CommandText = "SELECT name AS TABLE_NAME, 'TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table' AND name = ?"
                Else
                    Cmd.CommandText = "SELECT name AS COLUMN_NAME, CASE WHEN instr(type, '(') > 0 THEN CAST(substr(type, instr(type, '(') + 1) AS INTEGER) END AS CHARACTER_MAXIMUM_LENGTH FROM pragma_table_info(?)"
                End If
                Cmd.Parameters.Add(New SqliteParameter)
                Cmd.Parameters(0).Value = restrictions(2)
                Using Adapter As New SqliteDataAdapter(Cmd)
                    Adapter.Fill(Result)
                End Using
            End Using
            Return Result
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Columns As Guid = Guid.NewGuid
        Public Shared ReadOnly Tables As Guid = Guid.NewGuid
    End Class

End Namespace
