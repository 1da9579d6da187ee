' Runs the reporting tab of the main form. Buttons set or clear the Selected flag on rows of the
' Update table, which the two grids display, and each handler re-evaluates which buttons make
' sense for the current row counts and current rows. Send and Delete write changes through the
' data adapters on one open connection. The Update table is saved before UpdateLI so that the
' RowUpdated handler can move child rows onto database-generated IDs first. Error logging to a
' text file and closing or reopening the scanner port when the base suspends or resumes complete
' the file.
Imports BaseClasses
Imports System.Data.OleDb

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires whenever rows enter or leave GridSelectedMessages. Bulk actions (unselect all, delete,
    ''' send) need at least one row there, while a single unselect also needs a current row.
    ''' </summary>
    Private Sub GridSelectedMessagesChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridSelectedMessages.RowsAdded, GridSelectedMessages.RowsRemoved
        If GridSelectedMessages.RowCount > 0 Then
            BtReportUnselectAll.Enabled = True
            BtReportDelete.Enabled = True
            BtReportSend.Enabled = True
        Else
            BtReportUnselectAll.Enabled = False
            BtReportDelete.Enabled = False
            BtReportSend.Enabled = False
        End If

        If GridSelectedMessages.CurrentRow Is Nothing Then
            BtReportUnselect.Enabled = False
        Else
            BtReportUnselect.Enabled = True
        End If
    End Sub

    Private Sub GridMessagesSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridMessages.SelectionChanged
        'If the user click on the whitespace in the datagrid then
        'the CurrentRow should be nothing and the select button should be disabled.
        If GridMessages.CurrentRow Is Nothing Then
            BtReportSelect.Enabled = False
        Else
            BtReportSelect.Enabled = True
        End If
    End Sub

    Private Sub GridSelectedMessagesSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridSelectedMessages.SelectionChanged
        'If the user click on the whitespace in the datagrid then
        'the CurrentRow should be nothing and the unselect button should be disabled.
        If GridSelectedMessages.CurrentRow Is Nothing Then
            BtReportUnselect.Enabled = False
        Else
            BtReportUnselect.Enabled = True
        End If
    End Sub

    Private Sub ChReportShowCurrent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChReportShowCurrent.CheckedChanged

        If ChReportShowCurrent.Checked Then
            ' Limits the view to the current transaction. Single quotes are doubled so an ID such
            ' as O'Neil becomes 'O''Neil' and the filter expression still parses. An empty filter
            ' shows every row.
            DVReportMessages.RowFilter = "TxnID = '" & Replace(txn, "'", "''") & "'"
        Else
            DVReportMessages.RowFilter = ""
        End If

        ' Changing the filter changes which rows are visible, so every button state is recomputed
        ' here, not only the one for the filtered grid.
        If GridMessages.RowCount > 0 Then
            BtReportSelectAll.Enabled = True
        Else
            BtReportSelectAll.Enabled = False
        End If

        If GridMessages.CurrentRow Is Nothing Then
            BtReportSelect.Enabled = False
        Else
            BtReportSelect.Enabled = True
        End If

        If GridSelectedMessages.RowCount > 0 Then
            BtReportUnselectAll.Enabled = True
            BtReportDelete.Enabled = True
            BtReportSend.Enabled = True
        Else
            BtReportUnselectAll.Enabled = False
            BtReportDelete.Enabled = False
            BtReportSend.Enabled = False
        End If

        If GridSelectedMessages.CurrentRow Is Nothing Then
            BtReportUnselect.Enabled = False
        Else
            BtReportUnselect.Enabled = True
        End If
    End Sub

    Private Sub ChReportSelectCurrent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChReportSelectCurrent.CheckedChanged
        Dim i As Integer

        ' When checked, each Update row ends up selected exactly when its TxnID equals txn, so
        ' rows from other transactions are cleared. Unchecking leaves all flags as they are and
        ' only refreshes the buttons.
        If ChReportSelectCurrent.Checked Then
            For i = 0 To DsQbData.Update.Rows.Count - 1
                With DsQbData.Update.Item(i)
                    .Selected = (.TxnID = txn)
                End With
            Next
        End If

        If GridMessages.RowCount > 0 Then
            BtReportSelectAll.Enabled = True
        Else
            BtReportSelectAll.Enabled = False
        End If

        If GridMessages.CurrentRow Is Nothing Then
            BtReportSelect.Enabled = False
        Else
            BtReportSelect.Enabled = True
        End If

        If GridSelectedMessages.RowCount > 0 Then
            BtReportUnselectAll.Enabled = True
            BtReportDelete.Enabled = True
            BtReportSend.Enabled = True
        Else
            BtReportUnselectAll.Enabled = False
            BtReportDelete.Enabled = False
            BtReportSend.Enabled = False
        End If

        If GridSelectedMessages.CurrentRow Is Nothing Then
            BtReportUnselect.Enabled = False
        Else
            BtReportUnselect.Enabled = True
        End If
    End Sub

    Private Sub BtReportSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtReportSelect.Click
        If GridMessages.CurrentRow Is Nothing Then Exit Sub

        ' The flag is written on the underlying DataRow, so the change lands in the Update table
        ' itself and not just in the grid's view.
        CType(GridMessages.CurrentRow.DataBoundItem, DataRowView).Row.Item("Selected") = True

        ' A manual choice ends automatic selection of the current transaction. Because the box is
        ' then unchecked, its handler only refreshes the buttons and does not reset any flags.
        ChReportSelectCurrent.Checked = False
    End Sub

    Private Sub BtReportSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtReportSelectAll.Click
        Dim i As Integer
        ' Walks the whole Update table, so rows hidden by the RowFilter are selected as well.
        For i = 0 To DsQbData.Update.Rows.Count - 1
            With DsQbData.Update.Item(i)
                .Selected = True
            End With
        Next
        ChReportSelectCurrent.Checked = False
    End Sub

    Private Sub BtReportUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtReportUnselect.Click
        If GridSelectedMessages.CurrentRow Is Nothing Then Exit Sub

        CType(GridSelectedMessages.CurrentRow.DataBoundItem, DataRowView).Row.Item("Selected") = False

        ChReportSelectCurrent.Checked = False
    End Sub

    Private Sub BtReportUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtReportUnselectAll.Click
        Dim i As Integer
        For i = 0 To DsQbData.Update.Rows.Count - 1
            With DsQbData.Update.Item(i)
                .Selected = False
            End With
        Next
        ChReportSelectCurrent.Checked = False
    End Sub

    Private Sub BtReportSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtReportSend.Click
        ' The base works on the whole dataset before anything is saved.
        base.ReportUpdate(DsQbData)

        If DsQbData.HasChanges Then
            ' The empty branch means nothing is written when only tables other than Update have
            ' pending changes.
            If DsQbData.Update.GetChanges Is Nothing Then
            Else
                Globals.DbConn.Open()
                Try
                    ' Update must be saved first. Its RowUpdated handler rewrites the parent IDs
                    ' that UpdateLI rows point to before UpdateLI is written.
                    DAUpdates.Update(DsQbData.Update)
                    DsQbData.UpdateLI.ClearUp()
                    DAUpdateLI.Update(DsQbData.UpdateLI)
                Finally
                    ' The connection is closed even if an adapter throws. The exception then skips
                    ' AcceptChanges, so the changes stay pending.
                    Globals.DbConn.Close()
                End Try
            End If
            ' Marks every table in the dataset unchanged, including tables not written above.
            DsQbData.AcceptChanges()
        End If
    End Sub

    Private Sub BtReportDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtReportDelete.Click
        Dim i As Integer

        ' Runs backwards because deleting a row that was only added removes it from the
        ' collection, which shifts the indexes of the rows after it.
        For i = DsQbData.Update.Rows.Count - 1 To 0 Step -1
            With DsQbData.Update.Item(i)
                'Make sure this row is selected
                If Not .IsSelectedNull AndAlso .Selected Then
                    ' Records an offsetting scan line with the quantity negated, for example Qty 5
                    ' becomes -5, so the deleted row's effect is reversed.
                    base.AddScanDataLine(DsQbData, .TxnID, ._Item, -.Qty, .Conversion, .OrgSite)
                    ' Child UpdateLI rows are removed while the parent row is still intact and
                    ' addressable, before its own Delete.
                    DsQbData.UpdateLI.DeleteAndRemoveRows(DsQbData.Update.Item(i))
                    .Delete()
                End If
            End With
        Next

        If DsQbData.HasChanges Then
            If DsQbData.Update.GetChanges Is Nothing Then
            Else
                Globals.DbConn.Open()
                Try
                    DAUpdates.Update(DsQbData.Update)
                    DsQbData.UpdateLI.ClearUp()
                    DAUpdateLI.Update(DsQbData.UpdateLI)
                    DALIDetail.Update(DsQbData.LineDetailData)
                Finally
                    Globals.DbConn.Close()
                End Try
            End If
            DsQbData.AcceptChanges()
        End If
        ' Reloads with no transaction after the rows have been removed.
        LoadTxn(Nothing)
    End Sub


    Private Sub DAUpdates_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles DAUpdates.RowUpdated
        Dim NewID As Integer

        ' Only inserts get a new database ID. comGetIDValue runs on the connection that Send or
        ' Delete holds open.
        If e.StatementType = StatementType.Insert Then
            NewID = CInt(comGetIDValue.ExecuteScalar)
            ' Child UpdateLI rows are repointed while e.Row still carries the old temporary ID,
            ' which is needed to find them. The parent's ID is overwritten only afterwards.
            DsQbData.UpdateLI.UpdateIDRows(CInt(e.Row.Item("ID")), NewID)
            e.Row.Item("ID") = NewID
        End If
    End Sub

    Protected Sub LogError(ByVal ex As Exception, ByVal func As String)
        Try
            ' Appends one timestamped line to VerBaseErrorLog.txt under the application path. If
            ' writing fails, the error is shown in a message box instead of being thrown to the
            ' caller.
            My.Computer.FileSystem.WriteAllText(Globals.AppPath & "\VerBaseErrorLog.txt", Now.ToString & " " & func & " error: " & ex.Message & vbCrLf, True)
        Catch ex1 As Exception
            MsgBox(ex1.Message, MsgBoxStyle.Critical, "Logging Error")
        End Try
    End Sub

    Protected Sub LogError(ByVal mess As String, ByVal func As String)
        Try
            ' Same log file as the exception overload, but it takes a ready-made message text.
            My.Computer.FileSystem.WriteAllText(Globals.AppPath & "\VerBaseErrorLog.txt", Now.ToString & " " & func & ": " & mess & vbCrLf, True)
        Catch ex1 As Exception
            MsgBox(ex1.Message, MsgBoxStyle.Critical, "Logging Error")
        End Try
    End Sub

    Private Delegate Sub CIdel(ByVal s As String)

    Private Sub base_Resume() Handles base.Resume
        ' Reopens the port only when an earlier suspend recorded that it had closed it.
        If m_scannersuspended Then ComScannerDetail.Open()
    End Sub

    Private Sub base_Suspend() Handles base.Suspend
        ' Remembers that the port was open, so that Resume knows to reopen it.
        If ComScannerDetail.IsOpen Then
            m_scannersuspended = True
            ComScannerDetail.Close()
        End If
    End Sub

End Class
