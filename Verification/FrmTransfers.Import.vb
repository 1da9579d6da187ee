' Pulls transactions off a handheld over RAPI and records them locally, with the status in each
' list row choosing the action. GetTxn either refuses the row, deletes an already-handled file on
' the device, or copies the file from the device Exports folder into the local Imports folder,
' deletes the device copy and passes the local copy to ReportAndRecordScans. ReportAndRecordScans
' records the scans, can show a packing slip, writes changed tables through the data adapters, and
' checks the transaction in. DAUpdates_RowUpdated runs during that save to carry newly assigned
' IDs into child rows, while two timers refresh the display and clear the action text.
Imports System.IO
Imports System.Threading
Imports IxrorelRapiLib

Partial Friend Class FrmTransfers
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Class Declarations"

#End Region

#Region "Controls"

#End Region

#Region "Database Objects"

#End Region

#Region "RAPI"

#End Region

#End Region

#Region "General Functions"

    ''' <summary>
    ''' Reports progress in TxtAction and PBar, and shows a message box on each failure. The file
    ''' name replaces every "*" in Pattern with column 0, "_" and column 1 with its asterisks
    ''' trimmed, so "12" and "*345*" give "12_345".
    ''' </summary>
    Private Sub GetTxn(ByVal lvi As ListViewItem)
        Dim File As String
        File = Pattern.Replace("*", lvi.SubItems(0).Text & "_" & lvi.SubItems(1).Text.Trim("*"c))
        If TxtAction.Text <> "" Then TxtAction.Text += vbNewLine
        TxtAction.Text += "Getting " & Globals.base.TxnShort & " # " & lvi.SubItems(1).Text & " From Device: " & DeviceName & " . "
        ' The status column is compared in lower case, so any capitalisation matches; statuses not
        ' listed below are treated as ready to copy from Exports.
        Select Case lvi.SubItems(2).Text.ToLower

            ' Unknown and in-process rows fail without any device call.
            Case "unknown"
                PBar.Value = PBar.Maximum
                TxtAction.Text += " Failed"
                MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Status unknown.", MsgBoxStyle.Critical, "Error")

            Case "in process"
                PBar.Value = PBar.Maximum
                TxtAction.Text += " Failed"
                MsgBox("Import Failed Please Select Send Transaction on the HandHeld", MsgBoxStyle.Critical, "Error")

            ' Here the file only needs removing from the device Imports folder; nothing is copied
            ' or recorded before the check-in.
            Case "to be loaded"
                If objRapi.DeleteFile(MobilePath & "\Imports\" & File) = False Then
                    TxtAction.Text += " Failed"
                    PBar.Value = PBar.Maximum
                    MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not remove from Imports.", MsgBoxStyle.Critical, "Error")
                Else 'transfer successful
                    CheckInTxn(lvi.SubItems(0).Text)
                    TxtAction.Text += " Done"
                    PBar.Value = PBar.Maximum
                End If

            Case "open"

                ' An open transaction is removed from the device Exports folder and checked in
                ' without copying or recording scans.
                If objRapi.DeleteFile(MobilePath & "\Exports\" & File) = False Then
                    TxtAction.Text += " Failed"
                    PBar.Value = PBar.Maximum
                    MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not remove from Exports.", MsgBoxStyle.Critical, "Error")
                Else 'transfer successful

                    CheckInTxn(lvi.SubItems(0).Text)

                    TxtAction.Text += " Done"
                    PBar.Value = PBar.Maximum
                End If

            Case Else

                'Copy the file from the handheld
                If objRapi.FileExists(MobilePath & "\Exports\" & File) = True Then

                    ' The bar's maximum becomes the file length on the device, and it jumps
                    ' straight to full once the copy returns.
                    PBar.Maximum = objRapi.FileLen(MobilePath & "\Exports\" & File)
                    ' The device copy is deleted only after this copy reports success, so a failed
                    ' copy leaves the file on the handheld.
                    If objRapi.CopyCEFileToPC(MobilePath & "\Exports\" & File, AppPath & "\Imports\" & File, True, True) = True Then

                        PBar.Value = PBar.Maximum
                        'Delete the file from the handheld
                        If objRapi.DeleteFile(MobilePath & "\Exports\" & File) = True Then
                            'Process the file
                            'Update the datatables
                            Try
                                ' Any exception from recording, including database writes, lands
                                ' in the Catch below, which pushes the local copy back to the
                                ' device Exports folder so the transaction can be fetched again.
                                ReportAndRecordScans(lvi, AppPath & "\Imports\" & File)
                                TxtAction.Text += " Done"
                            Catch ex As Exception
                                'write errors to log
                                TxtAction.Text += " Failed"
                                LogError(ex, False)
                                MsgBox("Import Failed Could Not Be Recorded Correctly:" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
                                're-transfer the transaction to the handheld
                                If TxtAction.Text <> "" Then TxtAction.Text += vbNewLine
                                TxtAction.Text += "Restoring " & Globals.base.TxnShort & " # " & lvi.SubItems(1).Text & " to Device: " & DeviceName & " . "
                                ' The bar is sized from the local file length this time, since the
                                ' device copy was already deleted.
                                PBar.Maximum = FileLen(AppPath & "\Imports\" & File)
                                ' After a failed import, the local copy is sent back to Exports.
                                ' File now holds the copy result: empty counts as success, and
                                ' anything else is added to the action text.
                                File = objRapi.CopyPCFileToCE(AppPath & "\Imports\" & File, MobilePath & "\Exports\" & File, True, True)
                                PBar.Value = PBar.Maximum
                                If File = "" Then
                                    TxtAction.Text += " Done"
                                Else
                                    TxtAction.Text += File
                                End If

                            End Try
                        Else
                            ' The file is already copied locally but is neither recorded nor
                            ' checked in when the device delete fails.
                            TxtAction.Text += " Failed"
                            MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not remove from Exports.", MsgBoxStyle.Critical, "Error")
                        End If 'Delete
                    Else 'Copy
                        TxtAction.Text += " Failed"
                        PBar.Value = PBar.Maximum

                        MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Could not copy Transaction.", MsgBoxStyle.Critical, "Error")
                    End If 'Copy
                Else
                    TxtAction.Text += " Failed"
                    PBar.Value = PBar.Maximum

                    MsgBox("Import Failed Could Not Remove From HandHeld:" & vbNewLine & "Transaction not found.", MsgBoxStyle.Critical, "Error")
                End If 'Exists

        End Select

        ' Every branch ends here, so the bar is always reset to zero for the next transaction
        ' after a 10 ms pause.
        Thread.Sleep(10)
        PBar.Value = 0

    End Sub

    ''' <summary>
    ''' Exceptions are not caught here; they propagate to GetTxn, and then neither AcceptChanges nor
    ''' CheckInTxn runs.
    ''' </summary>
    Private Sub ReportAndRecordScans(ByVal lvi As ListViewItem, ByVal file As String)
        Dim ChangedTable As QBData.TxnLineDataTable

        ' RecordScans returns the changed line table, which is later passed to SaveScanData.
        ChangedTable = RecordScans(qbd, DsDeviceData, m_user, lvi.SubItems(0).Text, file, My.Settings.UpdateOn)

        ' The base form is shown with a caption while the report is prepared, then hidden on both
        ' paths before the report is disposed.
        If base.HasPackingSlip Then

            base.Show()
            base.Text = "Preparing Report"

            Dim rep As CrystalDecisions.CrystalReports.Engine.ReportDocument
            rep = base.GetReport(qbd, "Packing Slip")


            ' With AutoPack on, the slip opens in a modal FrmPrint that is disposed once closed;
            ' otherwise the report is built but not displayed.
            If My.Settings.AutoPack Then
                Cursor.Current = Cursors.WaitCursor
                Dim pr As New FrmPrint(rep)

                base.Hide()
                Cursor.Current = Cursors.Default
                pr.ShowDialog(Me)
                pr.Dispose()
            Else
                base.Hide()
            End If


            rep.Dispose()
        End If

        ' Runs whether or not a packing slip was produced.
        base.ClearPackSlip(qbd)

        'this function will save the data for the next report to use. Even with updates. 
        base.SaveScanData(lvi.SubItems(0).Text, ChangedTable, qbd)

        'this will update the quickbooks company to bring it into sync.
        If My.Settings.UpdateOn AndAlso My.Settings.AutoUpdate Then
            base.ReportUpdate(qbd)
        End If

        ' The empty Then branch makes the database work run only when at least one of the four
        ' tables holds changes.
        If qbd.Update.GetChanges Is Nothing AndAlso qbd.UpdateLI.GetChanges Is Nothing AndAlso qbd.LineDetailData.GetChanges Is Nothing AndAlso qbd.ItemList.GetChanges Is Nothing Then
        Else
            ' The Finally closes the connection even if an adapter update throws, and the
            ' exception still reaches GetTxn.
            DbConn.Open()
            Try

                If qbd.ItemList.GetChanges IsNot Nothing Then
                    ' UpdateTxnItems runs on the item list before its adapter writes it.
                    qbd.ItemList.UpdateTxnItems()
                    DAItemList.Update(qbd.ItemList)
                End If
                'if we updated a report on the handheld update the database
                If qbd.Update.GetChanges IsNot Nothing Then
                    ' Must run before DAUpdateLI.Update, so DAUpdates_RowUpdated has rewritten the child
                    ' IDs first.
                    DAUpdates.Update(qbd.Update)
                    'clear up the ids
                    qbd.UpdateLI.ClearUp()
                End If


                If qbd.UpdateLI.GetChanges IsNot Nothing Then DAUpdateLI.Update(qbd.UpdateLI)
                If qbd.LineDetailData.GetChanges IsNot Nothing Then DALIDetail.Update(qbd.LineDetailData)


            Finally
                DbConn.Close()
            End Try

        End If

        ' Pending changes are accepted only after every adapter update succeeded, so a failure
        ' leaves them pending.
        qbd.AcceptChanges()
        CheckInTxn(lvi.SubItems(0).Text)


    End Sub

#End Region

#Region "Timer Events"

    Private Sub ActionTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionTimer.Tick
        ' One-shot: the timer disables itself before clearing the action text.
        ActionTimer.Enabled = False
        If InvokeRequired Then
            ' Invoke runs ClearAction on the form's thread through the parameterless adel
            ' delegate.
            Invoke(New adel(AddressOf ClearAction)) 'Fire a clearaction thread
        Else
            ClearAction()
        End If
    End Sub

    Private Sub DisplayTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayTimer.Tick
        ' The timer stays off while RefreshDisplay runs, so ticks cannot overlap, and is
        ' re-enabled at the end so the refresh keeps repeating.
        DisplayTimer.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        If InvokeRequired Then
            Invoke(New adel(AddressOf RefreshDisplay)) 'Fire a changeform thread
        Else
            RefreshDisplay()
        End If
        Cursor.Current = Cursors.Default
        Thread.Sleep(0)
        DisplayTimer.Enabled = True
    End Sub

#End Region

#Region "Data Events"
    Private Sub DAUpdates_RowUpdated(ByVal sender As System.Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles DAUpdates.RowUpdated

        ' Only inserted rows get a new ID. The row's old ID is the key UpdateIDRows uses to find
        ' child rows in UpdateLI, so it must run before the row's ID is overwritten.
        If e.StatementType = StatementType.Insert Then
            Dim coid As Integer = comGetIDValue.ExecuteScalar()
            qbd.UpdateLI.UpdateIDRows(e.Row("ID"), coid)
            e.Row("ID") = coid
        End If

    End Sub

#End Region

#Region "Control Events"


    ''' <summary>
    ''' Shared by LVTxns and LVTxnsOut. Only three-column lists are resized, and column 0 keeps its
    ''' width.
    ''' </summary>
    Private Sub LVTxns_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVTxns.Resize, LVTxnsOut.Resize
        Dim lv As ListView
        Dim newsize As Integer

        lv = sender
        If lv.Columns.Count = 3 Then
            ' Width 400 with a 17-pixel scrollbar gives 378 for Min0, and a 378 result shifted
            ' right by one gives 189 per column.
            newsize = Min0(lv.Width - SystemInformation.VerticalScrollBarWidth - 5) >> 1
            lv.Columns(1).Width = newsize
            lv.Columns(2).Width = newsize
        End If
        lv = Nothing

    End Sub

#End Region

#Region "Cleanup"

    Private Sub base_Suspend() Handles base.Suspend
        ' The RAPI connection is closed whenever the base form raises Suspend.
        objRapi.Close()
    End Sub

    Public Delegate Sub FileStep(ByVal at As Integer)
    Public Delegate Sub ConChange()
    ''' <summary>
    ''' The parameterless signature both timer handlers pass to Invoke.
    ''' </summary>
    Private Delegate Sub adel()

#End Region


End Class
