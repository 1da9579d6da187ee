' Stands in for the Jet OLE DB provider (System.Data.OleDb): an adapter fills and saves DataSet
' tables through an SQLite adapter that runs the same commands.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Private WithEvents Inner As New SqliteDataAdapter
        Public SelectCommand As OleDbCommand
        Public InsertCommand As OleDbCommand
        Public UpdateCommand As OleDbCommand
        Public DeleteCommand As OleDbCommand

        ''' <summary>Raised after each row is saved, before the row's changes are accepted.</summary>
        Public Event RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs)

        Public ReadOnly Property TableMappings() As DataTableMappingCollection
            Get
                Return Inner.TableMappings
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Inner.SelectCommand = SelectCommand.Sqlite
            Return Inner.Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Inner.SelectCommand = SelectCommand.Sqlite
            Return Inner.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet) As Integer
            SetCommands()
            Return Inner.Update(dataSet)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            SetCommands()
            Return Inner.Update(dataTable)
        End Function

        ''' <summary>
        ''' A missing command throws here even when no row needs it, unlike the real adapter.
        ''' </summary>
        Private Sub SetCommands()
            Inner.InsertCommand = InsertCommand.Sqlite
            Inner.UpdateCommand = UpdateCommand.Sqlite
            Inner.DeleteCommand = DeleteCommand.Sqlite
        End Sub

        Private Sub Inner_RowUpdated(ByVal sender As Object, ByVal e As RowUpdatedEventArgs) Handles Inner.RowUpdated
            ' Status set by a handler on these new args never reaches the inner adapter, unlike
            ' the real event.
            RaiseEvent RowUpdated(Me, New OleDbRowUpdatedEventArgs(e.Row, e.Command, e.StatementType, e.TableMapping))
        End Sub
    End Class

    Public Class OleDbRowUpdatedEventArgs
        Inherits RowUpdatedEventArgs

        Public Sub New(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub
    End Class

End Namespace
