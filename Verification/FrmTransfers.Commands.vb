' Handles the form's commands for moving transactions between the PC and a handheld reached
' through objRapi, and for installing the handheld software. Exports build a text file under
' Exports, copy it to the device's Imports folder, mark the transaction checked out in
' DsDeviceData, and then send the site list once. Check-in and check-out change rows in
' DsDeviceData, and the changes are written back through the data adapters on DbConn, which is
' opened only for each update. While a batch of transfers or installs runs, DisplayTimer is turned
' off. The transaction filter is rebuilt from the toolbar toggles and the ship-date picker, but
' only after IsLoaded is set.
Partial Friend Class FrmTransfers
	Inherits System.Windows.Forms.Form
	Private Function GetTxnFromFileName(ByVal filename As String) As String
		Try
			' Drops the first character and keeps the text up to the first underscore, so
			' "X42_1001" gives "42". An empty or null name throws inside the Try and returns an
			' empty string.
			Return filename.Substring(1).Split(New Char() {"_"c})(0)
		Catch ex As Exception
			Return String.Empty
		End Try
	End Function

	''' <summary>
	''' Writes CheckedOut before CheckedOutLines. If either update throws, the Finally still closes
	''' the connection, but AcceptChanges is skipped and the changes stay pending.
	''' </summary>
	Private Sub CheckInTxn(ByVal TxnID As String)
		CheckInRows(qbd, DsDeviceData, TxnID)
		With DsDeviceData
			If .HasChanges Then
				DbConn.Open()
				Try
					DACheckedOut.Update(.CheckedOut)
					DACheckedOutLines.Update(.CheckedOutLines)
				Finally
					DbConn.Close()
				End Try
			End If
			' Runs even when nothing changed, so the DataSet's row states are reset after every
			' call.
			.AcceptChanges()
		End With
	End Sub

	Private Sub CheckOutTxn(ByVal TxnID As String)
		' Mirrors CheckInTxn, but also passes DeviceID so the rows are tied to this handheld.
		CheckOutRows(qbd, DsDeviceData, TxnID, DeviceID)
		With DsDeviceData
			If .HasChanges Then
				DbConn.Open()
				Try
					DACheckedOut.Update(.CheckedOut)
					DACheckedOutLines.Update(.CheckedOutLines)
				Finally
					DbConn.Close()
				End Try
			End If
			.AcceptChanges()
		End With
	End Sub
	Public Sub RefreshDisplay()
		If objRapi.IsConnected Then
			CheckHHTxnStatus()
			TestIsLoaded()
		Else
			' Once the link drops, the connection is closed and the highlight is cleared from the
			' Install and Run buttons.
			objRapi.Close()
			BtInstall.BackColor = SystemColors.Control
			BtRun.BackColor = SystemColors.Control
		End If
	End Sub

    Private Sub BtName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtName.Click
        Dim F As New frmNewName(DeviceID, DsDeviceData, False)
        ' The dialog edits DsDeviceData directly, and only a confirmed rename is saved to
        ' DeviceList and shown again. The dialog is disposed whatever it returns.
        If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                With DsDeviceData
                    If .HasChanges Then
                        DbConn.Open()
                        Try
                            DADeviceList.Update(.DeviceList)
                        Finally
                            DbConn.Close()
                        End Try
                    End If
                    .AcceptChanges()
                End With
            Catch ex As Exception
                Throw ex
            End Try
            DisplayDevice()
        End If
        F.Dispose()
        F = Nothing
    End Sub

    Private Sub BtInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtInstall.Click
        Dim rows() As DeviceData.DeviceInstallsRow
        ' Runs one ActionTimer pass first and stops display refreshes while the blocking installs
        ' run.
        ActionTimer_Tick(sender, e)
        DisplayTimer.Enabled = False

        ' The Compact Framework is installed only when its detection file is missing. The "+" in
        ' the cab pattern is replaced by the CPU folder name inside InstallCab.
        InstallCab("\Windows\GAC_System.Net.IrDA_v2_0_0_0_cneutral_1.dll", "NETCFv2.*.+.cab", ".Net Compact Framework 2")

        If m_CurDevice Is Nothing Then
            MsgBox("Unknown Device: No Scanner Support", vbOKOnly + vbCritical, "Tranfers")
        Else

            ' Every DeviceInstalls row for the current device gives a detection file, a cab
            ' pattern and a display name, and each is installed in turn.
            rows = DsDeviceData.DeviceInstalls.Select("ID = " & CurDevice.ID)
            If rows.Length > 0 Then
                Dim row As DeviceData.DeviceInstallsRow
                For Each row In rows
                    InstallCab(row.Detect, row.Cab, row.Display)
                Next
            Else
                MsgBox(CurDevice.Name & ": No Scanner Support", vbOKOnly + vbCritical, "Tranfers")
            End If
        End If

        ' force is True, so the mobile application is reinstalled even when it is already present.
        InstallCab(MobileName, "M*V.CAB", "Installing Mobile Verification", True)

        Connect_Click(sender, e)
    End Sub

    Private Sub InstallCab(ByVal File As String, ByVal cab As String, ByVal disp As String, Optional ByVal force As Boolean = False)

        ' Without force, nothing is done when the detection file already exists on the device.
        If force OrElse objRapi.FileExists(File) = False Then
			Dim cabs() As String, cabArg As String
			Dim vm As Integer = objRapi.GetCeOsVerMajor()
			' An OS major version below 5 always takes the ArmV4 cabs. A version-5 device takes
			' them only when both HHP checks pass, so vm=5 on a 7600 gives ArmV4, while vm=6
			' always gives ArmV4i and silent install arguments.
			If (vm < 5) OrElse (vm < 6 AndAlso objRapi.IsHHP(True) AndAlso objRapi.IsHHP7600(True)) Then
				cabs = IO.Directory.GetFiles(Globals.AppPath & "\Mobile", cab.Replace("+", "ArmV4"))
				cabArg = "/noaskdest /delete 2"
			Else
				cabs = IO.Directory.GetFiles(Globals.AppPath & "\Mobile", cab.Replace("+", "ArmV4i"))
				cabArg = "/silent /delete 2"
			End If

			' The exception is not caught in BtInstall_Click, so a missing cab stops the remaining
			' installs and the reconnect.
			If cabs.Length = 0 Then
				MsgBox("Error: " & disp & " Install File Not Found")
				Throw New Exception(disp & " not found from " & cab)
			Else
				' When several files match the pattern, the first one returned by GetFiles is
				' used.
				cab = cabs(0)
			End If
			If Not TxtAction.Text = "" Then TxtAction.Text &= vbCrLf
			Dim dest As String = "\" & IO.Path.GetFileName(cab)
			TxtAction.Text &= "Installing - " & disp & " . "

			' The +1 keeps Maximum above zero even for an empty cab.
			PBar.Maximum = FileLen(cab) + 1
			objRapi.CopyPCFileToCE(cab, dest, True, True)
			PBar.Value = PBar.Maximum
			TxtAction.Text &= vbCrLf & "Follow Instructions on The Handheld . "
			objRapi.Shell("\Windows\wceload.exe", cabArg & " """ & dest & """")

            Dim tsize As Integer

            PBar.Value = 0
            Do
                ' The bar fills as the copied cab on the device shrinks or disappears. tsize
                ' exceeds Maximum only when the device reports a negative size, and it is clamped
                ' there.
                tsize = PBar.Maximum - objRapi.FileLen(dest)
                If tsize > PBar.Maximum Then
                    PBar.Value = PBar.Maximum
                Else
                    PBar.Value = tsize
                End If
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(200)
            Loop While objRapi.FileExists(dest) AndAlso objRapi.IsConnected

            PBar.Value = 0
            PBar.Maximum = 100
            Dim i As Integer
            ' A fixed pause of 101 steps of 100 ms, about ten seconds, runs after the cab
            ' disappears and before the connection is checked.
            For i = PBar.Minimum To PBar.Maximum
                PBar.Value = i
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            Next

            PBar.Value = PBar.Maximum
            System.Threading.Thread.Sleep(200)
            If Not objRapi.IsConnected Then
                TxtAction.Text &= "Lost Connection"
                ' A lost connection is raised to the caller, so BtInstall_Click stops before any
                ' later installs and the reconnect.
                Throw New Exception("Lost Connecttion")
            Else
                TxtAction.Text &= "Done"
                PBar.Value = 0
            End If

        End If
    End Sub

	Private Sub BtRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtRefresh.Click
		' A manual refresh is ignored while DisplayTimer is paused by a running transfer or
		' install.
		If DisplayTimer.Enabled Then
			DisplayTimer_Tick(sender, e)
		End If
	End Sub
	Private Sub BtRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtRun.Click
		' Launches the mobile application on the device, then TestIsLoaded updates the display to
		' match.
		objRapi.Shell(MobileName, MobileName)
		TestIsLoaded()
	End Sub
	Private Sub MuClose_Click(ByVal sender As Object, ByVal e As EventArgs)
		Me.Close()
	End Sub

	Private Sub TxtAction_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtAction.TextChanged
		If Me.InvokeRequired Then
			' Action is marshalled onto the form's thread when the text changes from another
			' thread.
			Me.Invoke(New adel(AddressOf Action))
		Else
			Me.Action()
		End If
	End Sub
	Private Sub TxtAction_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtAction.GotFocus
		' Focus is pushed to Export, so the log box never keeps the keyboard.
		Export.Focus()
	End Sub

	Private Sub DVTxns_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DVTxns.ListChanged
		' Redraws are suppressed until loading has finished.
		If IsLoaded Then DrawTxns()
	End Sub

	Private Sub DVHH_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DVHH.ListChanged
		If IsLoaded Then DrawHHTxns()
	End Sub

	Private Sub BtFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtClosed.Click, BtFilled.Click, BtOpen.Click, BtOver.Click, BtShort.Click
        If Not sender Is Nothing Then
            With CType(sender, ToolStripButton)
                ' Flipping Checked raises CheckedChanged, which swaps the image and rebuilds the
                ' filter.
                .Checked = Not .Checked
            End With
        End If
	End Sub
	Private Sub BtFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtClosed.CheckedChanged, BtFilled.CheckedChanged, BtOpen.CheckedChanged, BtOver.CheckedChanged, BtShort.CheckedChanged, DPShip.ValueChanged, ChShipDateFilter.CheckedChanged
        ' The date picker and ship-date checkbox share this handler, so only ToolStripButtons get
        ' the check image.
        If Not sender Is Nothing AndAlso (TypeOf sender Is ToolStripButton) Then
            With CType(sender, ToolStripButton)
                If .Checked Then
                    .Image = My.Resources.CHECKMRK
                Else
                    .Image = My.Resources.Blank
                End If
            End With
        End If
		' Each unchecked status adds an exclusion ending in " AND ". The fixed "Status <
		' CheckedOut" term closes the chain, so there is never a dangling AND, and checked-out
		' rows never show here.
		If (IsLoaded) Then
			Dim f As New System.Text.StringBuilder
			If (Not BtOpen.Checked) Then
				f.Append("Status <> ")
				f.Append(ScanStatus.Open)
				f.Append(" AND ")
			End If
			If Not BtShort.Checked Then
				f.Append("Status <> ")
				f.Append(ScanStatus.Short)
				f.Append(" AND ")
			End If
			If Not BtFilled.Checked Then
				f.Append("Status <> ")
				f.Append(ScanStatus.Filled)
				f.Append(" AND ")
			End If
			If (Not BtOver.Checked) Then
				f.Append("Status <> ")
				f.Append(ScanStatus.Over)
				f.Append(" AND ")
			End If
			If (Not BtClosed.Checked) Then
				f.Append("Status <> ")
				f.Append(ScanStatus.Closed)
				f.Append(" AND ")
			End If
			f.Append("Status < ")
			f.Append(ScanStatus.CheckedOut)
			If TxnFilter <> "" Then
				f.Append(" AND ")
				f.Append(TxnFilter)
			End If
            ' Covers a single day, from midnight of the picked date up to midnight of the next. The
            ' filter reads its date literals in the invariant culture.
            If ShipDateOn AndAlso ChShipDateFilter.Checked Then
                f.Append(" AND DDate >= #")
                f.Append(DPShip.Value.Date.ToString(Globalization.CultureInfo.InvariantCulture))
                f.Append("# AND DDate < #")
                f.Append(DPShip.Value.Date.AddDays(1).ToString(Globalization.CultureInfo.InvariantCulture))
                f.Append("#")
            End If
            ' The filter is reassigned only when its text differs, which avoids a ListChanged
            ' redraw when nothing changed.
            If f.ToString <> DVTxns.RowFilter Then
                DVTxns.RowFilter = f.ToString
            End If
		End If
	End Sub

	Private Sub LVTxns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVTxns.SelectedIndexChanged, LVTxns.VisibleChanged
		' sender is late-bound here. Export is enabled only while the list is visible and has a
		' selection.
		Export.Enabled = sender.SelectedItems.Count > 0 AndAlso sender.Visible
	End Sub

	Private Sub LVTxnsOut_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVTxnsOut.VisibleChanged, LVTxnsOut.SelectedIndexChanged
		Import.Enabled = sender.SelectedItems.Count > 0 AndAlso sender.Visible
	End Sub

	Private Sub Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Export.Click, LVTxns.ItemActivate
		Dim lvi As ListViewItem
		' Sends run one after another on the UI thread. Afterwards ActionTimer is started and
		' display refreshes resume.
		DisplayTimer.Enabled = False
		Cursor.Current = Cursors.WaitCursor
		For Each lvi In LVTxns.SelectedItems
			SendTxn(lvi)
		Next
		Cursor.Current = Cursors.Default
		ActionTimer.Enabled = True
		DisplayTimer.Enabled = True
	End Sub

	Private Sub SendTxn(ByVal lvi As ListViewItem)
		Dim Empty As Boolean = True
		' The "*" in Pattern becomes column 0, an underscore, then column 1 without asterisks, so
		' "42" and "*1001" give "42_1001". When Pattern has one character before its "*",
		' GetTxnFromFileName gives back "42".
		Dim filename As String = Globals.AppPath & "\Exports\" & Me.Pattern.Replace("*", lvi.SubItems(0).Text & "_" & lvi.SubItems(1).Text.Trim("*"))
		Dim build = New Text.StringBuilder()
		Try
			build.Append(TxnFileText(qbd, lvi, ScnPat, Empty))
			' An order with no open lines is neither written nor transferred.
			If (Empty) Then
				MsgBox("Cannot Transfer Transaction With No Unfilled Lines", MsgBoxStyle.Critical, "Error")
				Exit Sub
			End If
			Dim out As New IO.StreamWriter(filename, False)
			out.Write(build.ToString)
			out.Close()

		Catch ex As Exception
            ' Any failure while building or writing is shown and ends without sending or checking
            ' out.
            MsgBox("Export " & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End Try
		Dim dest As String

        PBar.Maximum = FileLen(filename)
		If Not TxtAction.Text = "" Then TxtAction.Text &= vbCrLf
		TxtAction.Text &= "Sending " & Globals.base.TxnShort & " # " & lvi.SubItems(1).Text & " to Device: " & DeviceName & " . "
		objRapi.MkDir(MobilePath & "\Imports")
        ' The same name is used on the device under MobilePath\Imports. A non-empty return from
        ' the copy is treated as an error text.
        dest = objRapi.CopyPCFileToCE(filename, MobilePath & "\Imports\" & Me.Pattern.Replace("*", lvi.SubItems(0).Text & "_" & lvi.SubItems(1).Text.Trim("*")), True, True)

		PBar.Value = PBar.Maximum
		If dest <> "" Then
			TxtAction.Text &= dest
			MsgBox("Export " & dest, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
		Else
            TxtAction.Text &= "Done"
            ' Only a successful copy checks out the transaction, keyed by column 0.
            CheckOutTxn(lvi.SubItems(0).Text)
		End If
		System.Threading.Thread.Sleep(10)
		PBar.Value = 0
        ' Runs after every send attempt, even after a failed copy.
        SendSites()

    End Sub

    Private Sub SendSites()
        Dim dest As String = MobilePath & "\Imports\SITES.txt"
		' The site list is written only when SITES.txt is not already on the device, so it goes
		' once until the device removes it.
		If Not objRapi.FileExists(dest) Then
            PBar.Maximum = m_sitelist.Length
            If Not TxtAction.Text = "" Then TxtAction.Text &= vbCrLf
            TxtAction.Text &= "Sending Site List to Device: " & DeviceName & " . "
			objRapi.MkDir(MobilePath & "\Imports")
			dest = objRapi.WriteToCEFile(m_sitelist, dest, True, True)
            PBar.Value = PBar.Maximum
            If dest <> "" Then
                TxtAction.Text &= dest
                MsgBox("Export " & dest, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            Else
                TxtAction.Text &= "Done"
            End If
            System.Threading.Thread.Sleep(10)
            PBar.Value = 0
        End If
	End Sub

	Private Sub Import_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Import.Click, LVTxnsOut.ItemActivate
		Dim lvi As ListViewItem
		DisplayTimer.Enabled = False
		Cursor.Current = Cursors.WaitCursor
		' Mirrors Export_Click for the device-side list, fetching each selected transaction
		' through GetTxn.
		For Each lvi In LVTxnsOut.SelectedItems
			GetTxn(lvi)
		Next
		Cursor.Current = Cursors.Default
		ActionTimer.Enabled = True
		DisplayTimer.Enabled = True
	End Sub
End Class
