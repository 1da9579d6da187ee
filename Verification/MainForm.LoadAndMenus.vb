' Main form code for loading and closing, grid column layout and the menu commands. On load, the
' saved company is opened through Base, its line-item detail is written back to the local
' database, and sites are loaded; on first showing the form maximizes and may demand a logon,
' whose permissions later gate the Properties dialog. Column widths and filter checkboxes are
' written to My.Settings on close, and LoadGridCols applies saved column layouts, correcting the
' order under Mono. Menu commands mostly build a modal dialog from DsQbData and the current filter
' state, show it, then dispose it. Row changes in GridList drive Base.MenuMode through
' SetMenuMode.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Text
Imports IxrorelRegisterLib2005
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.IO

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Preferance Settings "

    ''' <summary>
    ''' Applies each column's saved order, width and visibility from ci, except for IgnoreCol, which
    ''' is not read from ci and is then pushed to the far right. Every other column name must have
    ''' an entry in ci.
    ''' </summary>
    Private Sub LoadGridCols(ByVal Grid As DataGridView, ByVal ci As ColumnInfoList, ByVal IgnoreCol As DataGridViewColumn)
        For Each col As DataGridViewColumn In Grid.Columns
            If col IsNot IgnoreCol Then
                SetColumn(col, ci)
            End If
        Next
        ' Under .NET, setting DisplayIndex shifts the other columns, so giving IgnoreCol the last
        ' index moves the rest left by one and keeps their relative order.
        IgnoreCol.DisplayIndex = Grid.Columns.Count - 1
        ShowSavedOrder(Grid, ci, IgnoreCol)
    End Sub

    ''' <summary>
    ''' Mono's grid does not shift the other columns when one column's DisplayIndex is set: it sorts
    ''' them all again by DisplayIndex, ties in the columns' own order, so the LoadGridCols loops can
    ''' end in another order. Under Mono each column, in saved order (equal orders in the columns' own
    ''' order), is then moved past the last one, the skipped column last.
    ''' </summary>
    Private Sub ShowSavedOrder(ByVal Grid As DataGridView, ByVal ci As ColumnInfoList, ByVal IgnoreCol As DataGridViewColumn)
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        Dim cols As New SortedList(Of Integer, DataGridViewColumn)
        For Each col As DataGridViewColumn In Grid.Columns
            ' The key sorts first by saved order and then by column index. With 4 columns, order 1
            ' at index 2 gives 6 and order 1 at index 0 gives 4, so ties follow column order.
            ' Because an index is always below Count, keys of different orders cannot collide.
            If col IsNot IgnoreCol Then cols.Add(ci.item(col.Name).order * Grid.Columns.Count + col.Index, col)
        Next
        ' Integer.MaxValue sorts after every other key, so the skipped column is moved last.
        If IgnoreCol IsNot Nothing Then cols.Add(Integer.MaxValue, IgnoreCol)
        For Each col As DataGridViewColumn In cols.Values
            col.DisplayIndex = Grid.Columns.Count
        Next
    End Sub

    ''' <summary>
    ''' Reads the ci entry matching the column's Name; DisplayIndex, Width and Visible are set in
    ''' that order.
    ''' </summary>
    Private Sub SetColumn(ByVal Col As DataGridViewColumn, ByVal ci As ColumnInfoList)
        With ci.item(Col.Name)
            Col.DisplayIndex = .order
            Col.Width = .width
            Col.Visible = .visible
        End With
    End Sub

#End Region

#Region " Load / Close "

    Private Sub ShowTabs()
        ' loading stays True while every page is removed and added back, and is reset only after
        ' layout resumes.
        loading = True
        With Tabs
            .SuspendLayout()
            ' Under Mono, removing the page that holds the focus enters the tab control, which then
            ' reads the selected page of the emptied collection: the focus leaves the pages first.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then .Focus()
            .TabPages.Clear()
            With .Controls
                ' The List and Detail pages are always added, in that order, so they come first.
                .Add(TabPageList)
                .Add(TabPageDetail)

                Try
                    If Base.LIMode.IsLot OrElse Base.LIMode.IsSerial Then
                        TabPageLineItems.Text = Base.LIMode.TabLabel
                        .Add(TabPageLineItems)
                    End If
                Catch ex As Exception
                    .Add(TabPageLineItems)
                End Try

                Try
                    If My.Settings.UpdateOn Then
                        .Add(TabPageReport)
                    End If
                Catch ex As Exception
                    .Add(TabPageReport)
                End Try

            End With
            .ResumeLayout()
        End With
        loading = False
    End Sub

    Private Sub LblClass_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClass.TextChanged
        ' The caption label is shown only when the value label has text.
        LblClassLab.Visible = (Me.LblClass.Text <> "")
    End Sub

    Private Sub LblFromDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblFromDate.TextChanged
        LblFromDateLab.Visible = (Me.LblFromDate.Text <> "")
        ' Refresh repaints both labels at once instead of waiting for the next paint cycle.
        LblFromDateLab.Refresh()
        LblFromDate.Refresh()
    End Sub

    Private Sub LblToDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblToDate.TextChanged
        LblToDateLab.Visible = (Me.LblToDate.Text <> "")
        LblToDateLab.Refresh()
        LblToDate.Refresh()
    End Sub

    Private Sub DVQBFileInfo_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DVQBFileInfo.ListChanged
        ' AndAlso stops at the row count, so an empty QBFileInfo table never gets indexed. Getting
        ' transactions needs a first row whose XmlMajor is set and at least 2.
        BtGetTxns.Enabled = (DsQbData.QBFileInfo.Rows.Count > 0 AndAlso Not DsQbData.QBFileInfo(0).IsXmlMajorNull AndAlso DsQbData.QBFileInfo(0).XmlMajor >= 2)
        MuGetTxns.Enabled = (DsQbData.QBFileInfo.Rows.Count > 0 AndAlso Not DsQbData.QBFileInfo(0).IsXmlMajorNull AndAlso DsQbData.QBFileInfo(0).XmlMajor >= 2)

        Try
            File = Base.CompanyFileName(DsQbData.QBFileInfo(0).QBFilePath)
        Catch ex As Exception
            ' With no QBFileInfo row, or on any failure in CompanyFileName, File ends empty.
            File = ""
        End Try

        Try
            ' Each chain first rewrites whichever word is currently shown into a common form, then
            ' rewrites that into the target. For "CA", "County" becomes "State" and then
            ' "Province". Other country codes leave the headers as they are, and errors, such as a
            ' missing row, are ignored.
            Select Case DsQbData.QBFileInfo(0).Country
                Case "US"
                    DGCListA1State.HeaderText = DGCListA1State.HeaderText.Replace("Province", "State").Replace("County", "State")
                    DGCListA2State.HeaderText = DGCListA2State.HeaderText.Replace("Province", "State").Replace("County", "State")
                Case "CA"
                    DGCListA1State.HeaderText = DGCListA1State.HeaderText.Replace("County", "State").Replace("State", "Province")
                    DGCListA2State.HeaderText = DGCListA2State.HeaderText.Replace("County", "State").Replace("State", "Province")
                Case "UK"
                    DGCListA1State.HeaderText = DGCListA1State.HeaderText.Replace("Province", "State").Replace("State", "County")
                    DGCListA2State.HeaderText = DGCListA2State.HeaderText.Replace("Province", "State").Replace("State", "County")
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If String.IsNullOrEmpty(My.Settings.LastCompany) Then
            ' With no company saved, the user is offered the same setup that the New Company menu
            ' runs.
            If MsgBox(Base.ProgramName & " does not have a company connected. would you like to set that up now?", MsgBoxStyle.YesNo, Base.ProgramName) = MsgBoxResult.Yes Then
                Me.MuNewCompany_Click(sender, e)
            End If
        Else
            If Base.Open(My.Settings.LastCompany, My.Settings.LastCompanyID, False) Then

                Base.Test(DsQbData)

                ' The saved path follows the path now recorded in the company's file info.
                My.Settings.LastCompany = DsQbData.QBFileInfo(0).QBFilePath
                ' Accepting here keeps the file-info edit from counting as a pending change in
                ' UpdateAccountTables' HasChanges check.
                DsQbData.QBFileInfo.AcceptChanges()
                UpdateAccountTables()
                LoadSites()
            End If
            ' Base.Close runs whether or not Open succeeded.
            Base.Close()
        End If
    End Sub

    Private Sub UpdateAccountTables()
        ' Writes back only when the dataset holds pending changes after the line-item detail is
        ' refreshed. Open and Update failures are ignored, and Close is attempted separately, so
        ' it still runs after a failed update.
        Base.UpdateLineItemDetail(DsQbData)

        If DsQbData.HasChanges Then
            Try
                DbConn.Open()
                DALIDetail.Update(DsQbData)
            Catch ex As Exception

            End Try

            Try
                DbConn.Close()
            Catch ex As Exception

            End Try

            ' Only LineDetailData is accepted; other tables keep their row states.
            DsQbData.LineDetailData.AcceptChanges()
        End If
    End Sub

    Private Sub LogOn()
        ' A logon is needed only when Base has users and logons are turned on in settings;
        ' otherwise the "who" columns and the log-off item are hidden and User is cleared.
        If Base.HasUsers AndAlso My.Settings.LoginOn Then
            If User = "" Then
                ' DoEvents lets pending painting finish before the modal logon dialog opens.
                Application.DoEvents()
                Me.MuLogOff_Click(Me, New System.EventArgs)
                Try
                    Me.MuLogOff.Visible = True
                    ' Setting TopMost to True and then False brings the form to the front without
                    ' leaving it on top.
                    Me.TopMost = True
                Catch ex As Exception
                End Try
                Try
                    Me.TopMost = False
                Catch ex As Exception
                End Try
            End If
            Try
                Me.DGCUpdate1Who.Visible = True
                Me.DGCUpdate2Who.Visible = True
            Catch ex As Exception
            End Try
        Else
            Try
                DGCUpdate1Who.Visible = False
                DGCUpdate2Who.Visible = False
            Catch ex As Exception
            End Try
            Me.MuLogOff.Visible = False
            User = ""
        End If
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The static flag limits maximizing and logon to the first showing.
        Static first As Boolean = True
        If first Then
            first = False
            Me.WindowState = FormWindowState.Maximized
            LogOn()
        End If
    End Sub

    Private Sub ClearOldCompanyData()
        ' In-memory data is cleared and sites are fetched again before the local tables are
        ' emptied.
        DsQbData.ClearOldCompanyData()

        Base.GetSites(DsQbData)

        ' Open sits outside the Try, while Finally closes the connection even if a DELETE throws.
        DbConn.Open()
        Try
            Dim cmd As OleDbCommand = DbConn.CreateCommand

            cmd.CommandText = "DELETE FROM CheckedOut"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM CheckedOutLines"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM CustomFields"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM ItemList"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM ScanData"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM Sites"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM UOM"
            cmd.ExecuteNonQuery()

            ' Update is bracketed because it is a SQL keyword.
            cmd.CommandText = "DELETE FROM [Update]"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM UpdateLI"
            cmd.ExecuteNonQuery()
            ' This runs after Sites has been emptied on the same connection, so the table ends
            ' with only the pending site rows that DASite writes from DsQbData.
            DASite.Update(DsQbData)
        Finally
            DbConn.Close()
        End Try
        DsQbData.AcceptChanges()
    End Sub

    Private Sub SaveGridColWdths(ByVal Grid As DataGridView, ByVal ci As ColumnInfoList)
        For Each Col As DataGridViewColumn In Grid.Columns
            ' Widths of 5 or less are not stored, so a column shrunk to near nothing keeps its
            ' earlier saved width; a width of 3 is skipped and 80 is saved.
            If Col.Width > 5 Then
                ci.Width(Col.Name) = Col.Width
            End If
        Next
    End Sub

    Private Sub MainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Widths are copied into Base's column lists first; all of My.Settings is saved at the
        ' end.
        SaveGridColWdths(GridList, Base.ListCols)
        SaveGridColWdths(GridDetail, Base.DetailCols)

        My.Settings.ShowCheckOut = ChCheckedOut.Checked
        My.Settings.ShowClosed = ChShowClosed.Checked
        My.Settings.ShowFilled = ChShowFilled.Checked
        My.Settings.ShowOpen = ChShowOpen.Checked
        My.Settings.ShowOver = ChShowOver.Checked
        My.Settings.ShowShort = ChShowShort.Checked
        My.Settings.ShowShipDate = ChShowShipDate.Checked
        My.Settings.HideClearedErrors = ChDetailHideCleared.Checked
        My.Settings.HideSLClearErrors = ChLIHideCleared.Checked
        My.Settings.RepShowCurrent = Me.ChReportShowCurrent.Checked
        My.Settings.RepSelectCurrent = Me.ChReportSelectCurrent.Checked

        ' A lookup process started from the View menu is killed if it is still running, before
        ' settings are saved.
        If Me.m_searchp IsNot Nothing AndAlso m_searchp.HasExited = False Then
            m_searchp.Kill()
        End If

        My.Settings.Save()
    End Sub

#End Region

#Region " Company File Menu "

    Private Sub MuNewCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuNewCompany.Click
        Dim OldId As Guid, NewId As Guid
        ' NewCompany returns Guid.Empty when no company results, which leads to the Else branch
        ' clearing the saved company so the next load offers setup.
        NewId = BASE.NewCompany(Me.DsQbData)

        OldId = My.Settings.LastCompanyID
        If Not Guid.Empty.Equals(NewId) Then
            ' A duplicate means the new file's ID matches the saved one while its path differs.
            If (My.Settings.LastCompany IsNot Nothing) AndAlso OldId.Equals(NewId) AndAlso My.Settings.LastCompany <> DsQbData.QBFileInfo(0).QBFilePath Then
                'ask user if company ID is the same.
                If MsgBox("Verification has detected a duplicate Company file" & vbNewLine & _
                          vbTab & DsQbData.QBFileInfo(0).QBFilePath & ControlChars.NewLine & _
                          "Do you want to treat this as the same Company file previously located at " & ControlChars.NewLine & _
                          vbTab & My.Settings.LastCompany & ControlChars.NewLine & _
                          vbNewLine & _
                          "If you select No, this Company file will be treated as a new Company file" & _
                          ControlChars.NewLine & _
                          "and the existing data for the previously connected Company file will be deleted.", MsgBoxStyle.YesNo, "Duplicate Company file detected") = MsgBoxResult.No Then
                    ' Answering No gives the file a fresh GUID, so OldId no longer matches and the
                    ' old company's local data is cleared below. Yes keeps the ID and its data and
                    ' only updates the path.
                    NewId = Base.RedoCompanyGUID(DsQbData.QBFileInfo(0))
                End If
            End If

            My.Settings.LastCompanyID = NewId
            My.Settings.LastCompany = DsQbData.QBFileInfo(0).QBFilePath
            File = Base.CompanyFileName(My.Settings.LastCompany)

            If BASE.Open(My.Settings.LastCompany, My.Settings.LastCompanyID, False) Then
                If Not OldId.Equals(NewId) Then
                    ' Old local data is deleted only when the company ID changed.
                    ClearOldCompanyData()
                End If
                UpdateAccountTables()
                LoadSites()
                Base.Close()
            End If

        Else
            My.Settings.LastCompanyID = Nothing
            My.Settings.LastCompany = ""
            File = ""
        End If
    End Sub

    Private Sub MuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuAbout.Click
        With New FrmAbout()
            ' A form shown with ShowDialog is not disposed when closed, so each dialog here is
            ' disposed explicitly.
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub MuRegInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuRegInfo.Click
        With New FrmReg(Base.ProgramName, 20, Major)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub MuContactInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuContactInfo.Click
        MsgBox("Sample Software Co." & ControlChars.NewLine & "100 Example Street   Suite 100" & ControlChars.NewLine & _
               "Anytown, ST 00000" & ControlChars.NewLine & "(555) 555-0100" & ControlChars.NewLine & "support@sample-software.example", _
               MsgBoxStyle.Information, "Contact Info")
    End Sub

    Private Sub MuSendEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuSendEmail.Click
        Dim Message As New IxrorelRegisterLib2005.Email, Body As New StringBuilder
        Message.To = "support@sample-software.example"
        Message.Subject = Base.ProgramName & " Support Question"
        Body.Append(Base.ProgramName).Append(" Version: ").Append(Version). _
                        Append(" (For ").Append(Base.AccountingSystem).Append(")"). _
                        Append(ControlChars.NewLine)
        ' The body holds the program version, the accounting system, Base.GetVersions output, a
        ' separator line and a placeholder for the user's text.
        Body.Append(Base.GetVersions(""))
        Body.Append(ControlChars.NewLine)
        Body.Append("*******************************************************")
        Body.Append(ControlChars.NewLine)
        Body.Append(ControlChars.NewLine)
        Body.Append("Type Message Here")
        Message.Body = Body.ToString
        Try
            Message.Send()
        Catch ex As Exception
            ' A failed send only shows a message; nothing is retried.
            MsgBox("Could Not Send Message", MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    Private Sub MuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuExit.Click
        ' Closing raises MainForm_Closed, which saves widths and settings.
        Me.Close()
    End Sub

#End Region

#Region " Options Menu "

    Private Sub MuProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuProperties.Click
        With New FrmProperties
            Dim ShowOptions As Boolean = True

            ' The list tab is selected before the dialog opens.
            Tabs.SelectedIndex = TabOrd.List
            If m_Permitions IsNot Nothing Then
                ShowOptions = False
                ' Each entry in m_Permitions enables the properties tab of the same index; tabs
                ' beyond the array's length keep their own Enabled state. With no permissions
                ' array, every tab stays available.
                For i As Integer = 0 To .Tabs.TabPages.Count - 1
                    If m_Permitions.GetLength(0) > i Then
                        .Tabs.TabPages.Item(i).Enabled = m_Permitions(i)
                    End If
                    ShowOptions = ShowOptions Or .Tabs.TabPages.Item(i).Enabled
                Next
            End If
            ' If no tab is enabled, the dialog is disposed unseen.
            If ShowOptions = False Then
                .Dispose()
                MsgBox("You Don't Have User Rights to Change Properties", MsgBoxStyle.Information, "")
                Exit Sub
            End If

            ' The PON column is listed only when Base.HasPON; the detail button column is never
            ' listed.
            If Base.HasPON Then
                For Each col As DataGridViewColumn In Me.GridList.Columns
                    .DsPropertiesData.ListGrid.AddListGridRow(col.HeaderText, col.Name, col.Visible, col.DisplayIndex)
                Next
            Else
                For Each col As DataGridViewColumn In Me.GridList.Columns
                    If col IsNot Me.DGCListPON Then
                        .DsPropertiesData.ListGrid.AddListGridRow(col.HeaderText, col.Name, col.Visible, col.DisplayIndex)
                    End If
                Next
            End If

            For Each col As DataGridViewColumn In Me.GridDetail.Columns
                If col IsNot Me.DGCDetailButton Then
                    .DsPropertiesData.DetailGrid.AddDetailGridRow(col.HeaderText, col.Name, col.Visible, col.DisplayIndex)
                End If
            Next col

            ' Accepting the rows gives the properties form an unchanged starting point.
            .DsPropertiesData.AcceptChanges()
            .DsQb = DsQbData
            .ShowDialog()
            If .Saved Then
                ' A saved change clears the loaded transactions.
                Base.ClearTxns(DsQbData)
            End If
            .Dispose()

            ' Current widths are stored before LoadSettings runs, after which remote settings are
            ' written out and logon rules are checked again.
            SaveGridColWdths(GridList, Base.ListCols)
            SaveGridColWdths(GridDetail, Base.DetailCols)
            LoadSettings()
            FrmRemote.RemoteSettingsOut()
            LogOn()
        End With
    End Sub

#End Region

#Region " Reports Menu "

    Private Sub MuViewItemList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuViewItemList.Click
        With New FrmItemList
            .ItemList = DsQbData.ItemList
            ' An empty filter selects every custom field, sorted by Index.
            .CFNames = DsQbData.CustomFields.Select("", "Index")
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub MuLogOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuLogOff.Click
        With New FrmLogIn
            If Base.HasUsers AndAlso My.Settings.LoginOn Then
                Dim DlRes As DialogResult
                User = ""
                Me.Enabled = False
                ' Cancel reopens the dialog, so it cannot be dismissed that way; the main form
                ' stays disabled until a non-Cancel result.
                Do
                    DlRes = .ShowDialog
                Loop While DlRes = Windows.Forms.DialogResult.Cancel
                ' The name is trimmed and proper-cased, so " admin user " becomes "Admin User".
                User = StrConv(.CmbUser.Text.Trim, VbStrConv.ProperCase)
                m_Permitions = .Permitions
                Me.Enabled = True
                ' Abort exits the application.
                If DlRes = Windows.Forms.DialogResult.Abort Then
                    Me.Hide()
                    Application.Exit()
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub MuReportHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuReportHeader.Click
        Dim r As QBData.QBFileInfoRow = Nothing
        Try
            ' If there is no file-info row, r stays Nothing and is passed as is.
            r = DsQbData.QBFileInfo(0)
        Catch ex As Exception
        End Try
        With New FrmReportHeader(r)
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub MuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        ' The report covers the transactions in DVList's current view, and sender's text selects
        ' which report GetReport builds.
        LoadSelecter2()

        ' Base stays visible with the caption "Preparing Report" while the report is built, and is
        ' hidden before the print dialog opens.
        Base.Show()
        Base.Text = "Preparing Report"

        With New FrmPrint(Base.GetReport(DsQbData, sender.text))
            Base.Hide()
            Cursor.Current = Cursors.Default
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub MuPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        LoadSelecter2()

        Base.Show()
        Base.Text = "Preparing Report"

        With New frmPrintPreview(Base.GetReport(DsQbData, sender.text))
            Base.Hide()
            Cursor.Current = Cursors.Default
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub LoadSelecter2()
        ' Clearing first keeps earlier selections from piling up.
        DsQbData.Selector2.Clear()
        For Each drv As DataRowView In DVList
            DsQbData.Selector2.AddSelector2Row(drv("TxnID"))
        Next
    End Sub

#End Region

#Region " Transfers Menu "

    Private Sub MuTransfers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuTransfers.Click
        Tabs.SelectedIndex = TabOrd.List
        Dim f As FrmTransfers
        ' The dialog receives the current filter checkboxes, user and ship date.
        f = New FrmTransfers(DsQbData, ChShowOpen.Checked, ChShowShort.Checked, _
                             ChShowOver.Checked, ChShowFilled.Checked, ChShowClosed.Checked, _
                             User, ChShowShipDate.Checked, DPShip.Value)

        ' Redraw stays off and the list grid stays hidden while the dialog runs; both are restored
        ' afterwards even if it throws, since the error is logged and not rethrown.
        disableredraw = True
        GridList.Visible = False

        Try
            f.ShowDialog(Me)
        Catch ex As Exception
            LogError(ex, True)
        End Try

        disableredraw = False
        GridList.Visible = True

        f.Dispose()
        f = Nothing
    End Sub

#End Region

#Region " Help Menu "

    Private Sub MuHelpHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuHelpHelp.Click
        ' Opens the help provider's help file at this form's keyword.
        Help.ShowHelp(Me, HelpProvider.HelpNamespace, HelpProvider.GetHelpKeyword(Me))
    End Sub

    Private Sub MuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MuSearch.Click
        If Me.IsMdiChild Then
            ' As an MDI child, the lookup request goes to the containing frame instead of starting
            ' a process.
            Base.SendFrameMsg("lookup")
        Else
            Dim lut As String = Globals.LookUpLink
            ' The lookup program starts only if the file exists and its name ends in ".exe" in any
            ' letter case. The process is kept in m_searchp so MainForm_Closed can kill it; start
            ' failures are ignored.
            If System.IO.File.Exists(lut) AndAlso lut.ToLower.EndsWith(".exe") Then
                Try
                    m_searchp = Process.Start(lut, "-q")
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
#End Region

#Region " File System Watcher "

    Private Sub MuRemoteScanTerminal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MuRemoteScanTerminal.Click
        Tabs.SelectedIndex = TabOrd.List
        Dim f As FrmRemote
        f = New FrmRemote(DsQbData, ChShowOpen.Checked, ChShowShort.Checked, _
                          ChShowOver.Checked, ChShowFilled.Checked, ChShowClosed.Checked, _
                          User)

        ' As with Transfers, the grid is hidden and redraw disabled only for the dialog's
        ' lifetime.
        disableredraw = True
        GridList.Visible = False

        Try
            f.ShowDialog(Me)

        Catch ex As Exception
            LogError(ex, True)
        End Try

        disableredraw = False
        GridList.Visible = True

        f.Dispose()
        f = Nothing
    End Sub

    Private Sub FSWRemote_CreatedDeleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FSWRemote.Deleted, FSWRemote.Created
        ' Rechecked on each create or delete: one subdirectory hides the menu, two or more show
        ' it.
        MuRemoteScanTerminal.Visible = Directory.GetDirectories(FSWRemote.Path).Length > 1
    End Sub

#End Region

#Region " Grid List "

    Private Sub GridList_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles GridList.RowsAdded
        ' Recalculates only while the mode is not already HasTxns.
        If Base.MenuMode <> AccountBaseClass.MenuModeType.HasTxns Then
            SetMenuMode()
        End If
    End Sub

    Private Sub GridList_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles GridList.RowsRemoved
        ' Only removal of the last row changes the mode.
        If GridList.RowCount > 0 Then
            Return
        End If
        SetMenuMode()
    End Sub

    Private Sub SetMenuMode()
        ' No rows gives NoTxns; rows under ScanLock give HasScanned; any other rows give HasTxns.
        If GridList.Rows.Count <= 0 Then
            Base.MenuMode = AccountBaseClass.MenuModeType.NoTxns
        ElseIf ScanLock Then
            Base.MenuMode = AccountBaseClass.MenuModeType.HasScanned
        Else
            Base.MenuMode = AccountBaseClass.MenuModeType.HasTxns
        End If
    End Sub

#End Region

#Region " Tool Strip "

    Private Property ShowShipOn() As Boolean
        Get
            Return m_showshipon
        End Get
        Set(ByVal value As Boolean)
            ' Setting the value also shows or hides the ship-date controls and reapplies the list
            ' filter.
            m_showshipon = value
            ChShowShipDate.Visible = value
            DPShip.Visible = value
            SetListFilter()
        End Set
    End Property

    Private Sub ChShow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChShowShipDate.CheckedChanged, DPShip.ValueChanged, ChShowOpen.CheckedChanged, ChShowOver.CheckedChanged, ChShowShort.CheckedChanged, ChShowFilled.CheckedChanged, ChCheckedOut.CheckedChanged, ChShowClosed.CheckedChanged
        ' Any filter checkbox or ship date change reapplies the list filter right away.
        SetListFilter()
    End Sub

#End Region

End Class
