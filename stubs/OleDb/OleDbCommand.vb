' Stands in for the Jet OLE DB provider (System.Data.OleDb): a command runs its text on the SQLite
' database, with the ? parameters bound by position.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Public CommandText As String
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New List(Of OleDbParameter)

        ''' <summary>
        ''' The same command for SQLite. Only what SQLite lacks is translated: Jet's @@IDENTITY is the
        ''' ID of the last row inserted on this connection.
        ''' </summary>
        Friend Function Sqlite() As SqliteCommand
            Dim Cmd As New SqliteCommand(CommandText, Connection.Inner)
            If CommandText = "SELECT @@IDENTITY" Then Cmd.CommandText = "SELECT last_insert_rowid()"
            For Each p As OleDbParameter In Parameters
                Dim Lite As New SqliteParameter
                Lite.SourceColumn = p.SourceColumn
                Lite.SourceVersion = p.SourceVersion
                Lite.SourceColumnNullMapping = p.SourceColumnNullMapping
                Lite.Value = p.Value
                Cmd.Parameters.Add(Lite)
            Next
            Return Cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using Cmd As SqliteCommand = Sqlite()
                Return Cmd.ExecuteNonQuery
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using Cmd As SqliteCommand = Sqlite()
                Return Cmd.ExecuteScalar
            End Using
        End Function

        ''' <summary>Nothing is held between runs.</summary>
        Public Sub Dispose()
        End Sub
    End Class

    ''' <summary>The type and size are not checked: SQLite takes the value as it is.</summary>
    Public Class OleDbParameter
        Public Value As Object
        Public SourceColumn As String
        Public SourceVersion As DataRowVersion = DataRowVersion.Current
        Public SourceColumnNullMapping As Boolean

        Public Sub New(ByVal name As String, ByVal type As OleDbType)
        End Sub

        Public Sub New(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer, ByVal sourceColumn As String)
            Me.SourceColumn = sourceColumn
        End Sub

        Public Sub New(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal value As Object)
            Me.SourceColumn = sourceColumn
            Me.SourceVersion = sourceVersion
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal sourceColumnNullMapping As Boolean, ByVal value As Object)
            Me.New(name, type, size, direction, False, precision, scale, sourceColumn, sourceVersion, value)
            Me.SourceColumnNullMapping = sourceColumnNullMapping
        End Sub
    End Class

    Public Enum OleDbType
        [Boolean]
        [Date]
        DBDate
        [Double]
        [Integer]
        SmallInt
        UnsignedTinyInt
        VarChar
        VarWChar
        WChar
    End Enum

End Namespace
