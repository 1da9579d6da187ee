' Sets up the main form at startup. LoadCrystal binds report data to a ReportHeader report and
' renders it in a throwaway viewer, and it ends the application if that fails. LoadOnceSettings
' renames labels and grid headers with the transaction, date, entity and address terms from
' Globals.Base, and it restores checkbox states from My.Settings. It then prunes old saved report
' files and old database rows, and fills DsQbData from the data adapters. Finally it applies the
' list filter and builds the print menus.
#Region " Imports "

Imports System.IO
Imports System.Data.OleDb
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Runtime.InteropServices

#End Region 'Imports

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Programatically Modify GUI"
    ''' <summary>
    ''' Any exception while creating, binding or refreshing the report is treated as Crystal Reports
    ''' being unavailable. The error is logged, the user is told, and the application exits.
    ''' </summary>
    Private Sub LoadCrystal()
        Try
            Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = New ReportHeader
            report.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation
            report.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
            report.PrintOptions.PaperSource = CrystalDecisions.Shared.PaperSource.Upper
            report.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default
            report.SetDataSource(Globals.Base.GetReportData().ReportHeader)
            Dim cry As New CrystalDecisions.Windows.Forms.CrystalReportViewer
            cry.ReportSource = report
            cry.RefreshReport()
            ' The viewer and the report are only needed for the check, so both are disposed right
            ' after the refresh.
            cry.Dispose()
            report.Dispose()
        Catch ex As Exception
            LogError(ex, "LoadCrystal")
            MsgBox("Crystal Reports Must Be Installed")
            Application.Exit()
        End Try
    End Sub

    'need to do some settings loads after the resources are all loaded
    'like the settings for checkboxes, etc.
    Private Sub LoadOnceSettings()
        ' Stays True unless SaveFreq is outside 1 to 4. In that case the two database deletes
        ' below are skipped.
        Dim LimitSavedReports As Boolean = True
        Text = Globals.Base.ProgramName
        TabPageDetail.Text = " " & (Globals.Base.TxnLong) & " Detail  "
        TabPageList.Text = " " & (Globals.Base.TxnLong) & " List  "
        Me.ChReportSelectCurrent.Text = ChReportSelectCurrent.Text.Replace("#TxnLong#", Globals.Base.TxnLong)
        Me.ChReportShowCurrent.Text = ChReportShowCurrent.Text.Replace("#TxnLong#", Globals.Base.TxnLong)
        Me.BtGetTxns.Text = "&Get " & Globals.Base.TxnLong & "s"
        ' Only the exact term "Invoice" gets "Qty Invoiced". Every other transaction term gets
        ' "Qty Ordered".
        If Globals.Base.TxnLong <> "Invoice" Then
            DGCDetailLineQty.HeaderText = "Qty Ordered" 'Edit Quantity column name
        Else
            DGCDetailLineQty.HeaderText = "Qty Invoiced" 'Edit Quantity column name
        End If
        LblRefNumLab.Text = Globals.Base.TxnShort & " Number:"
        DGCListRefN.HeaderText = Globals.Base.TxnShort & " #"
        DGCUpdate1RefN.HeaderText = Globals.Base.TxnShort & " #"
        DGCUpdate2RefN.HeaderText = Globals.Base.TxnShort & " #"
        MuGetTxns.Text = "&Get " & Globals.Base.TxnShort & "s"
        ChShowShipDate.Text = ChShowShipDate.Text.Replace("#DATE#", Globals.Base.Date)
        LblDateLab.Text = Globals.Base.Date & ":"
        DGCListDDate.HeaderText = Globals.Base.Date
        DGCListOther.HeaderText = Globals.Base.OtherColumnName
        LblNameLab.Text = Globals.Base.Entity & "'s Name:"
        DGCListName.HeaderText = Globals.Base.Entity & "'s Name"
        DGCUpdate1Entity.HeaderText = Globals.Base.Entity & "'s Name"
        DGCUpdate2Entity.HeaderText = Globals.Base.Entity & "'s Name"
        DGCListMsg.HeaderText = Globals.Base.Entity & "'s Msg"
        LblAddrLab1.Text = Globals.Base.Address1 & " Address:"
        DGCListA1L1.HeaderText = Globals.Base.Address1 & " Addr 1"
        DGCListA1L2.HeaderText = Globals.Base.Address1 & " Addr 2"
        DGCListA1L3.HeaderText = Globals.Base.Address1 & " Addr 3"
        DGCListA1L4.HeaderText = Globals.Base.Address1 & " Addr 4"
        DGCListA1City.HeaderText = Globals.Base.Address1 & " City"
        DGCListA1State.HeaderText = Globals.Base.Address1 & " State"
        DGCListA1Zip.HeaderText = Globals.Base.Address1 & " Zip"
        LblAddrLab2.Text = Globals.Base.Address2 & " Address:"
        DGCListA2L1.HeaderText = Globals.Base.Address2 & " Addr 1"
        DGCListA2L2.HeaderText = Globals.Base.Address2 & " Addr 2"
        DGCListA2L3.HeaderText = Globals.Base.Address2 & " Addr 3"
        DGCListA2L4.HeaderText = Globals.Base.Address2 & " Addr 4"
        DGCListA2City.HeaderText = Globals.Base.Address2 & " City"
        DGCListA2State.HeaderText = Globals.Base.Address2 & " State"
        DGCListA2Zip.HeaderText = Globals.Base.Address2 & " Zip"
        ChShowFilled.Text = "Show " & Globals.Base.CompletedInFull
        ' Both the help string and the tooltip are built in the designer with a "##" placeholder,
        ' which is replaced by the CompletedInFull term.
        HelpProvider.SetHelpString(ChShowFilled, HelpProvider.GetHelpString(ChShowFilled).Replace("##", Globals.Base.CompletedInFull))
        ToolTip.SetToolTip(ChShowFilled, ToolTip.GetToolTip(ChShowFilled).Replace("##", Globals.Base.CompletedInFull))
        Me.DGCDetailPrevQty.HeaderText = Globals.Base.Completed & " Qty"
        Me.DGCDetailRemQty.HeaderText = "To be " & Globals.Base.Completed
        If Globals.Base.ShowClosed Then
            ChShowClosed.Visible = True
        Else
            ChShowClosed.Visible = False
        End If
        ' The loading flag is held True only while these seven filter checkboxes are restored. The
        ' hide-cleared and report checkboxes below are set after it is cleared.
        loading = True
        ChCheckedOut.Checked = My.Settings.ShowCheckOut
        ChShowClosed.Checked = My.Settings.ShowClosed
        ChShowFilled.Checked = My.Settings.ShowFilled
        ChShowOpen.Checked = My.Settings.ShowOpen
        ChShowShipDate.Checked = My.Settings.ShowShipDate
        ChShowOver.Checked = My.Settings.ShowOver
        ChShowShort.Checked = My.Settings.ShowShort
        loading = False
        ChDetailHideCleared.Checked = My.Settings.HideClearedErrors
        ChLIHideCleared.Checked = My.Settings.HideSLClearErrors

        ChReportShowCurrent.Checked = My.Settings.RepShowCurrent
        ChReportSelectCurrent.Checked = My.Settings.RepShowCurrent

        LoadSettings()
        Try
            'Delete older saved reports
            Dim DeleteDate As Long = Now.AddDays(-1 * My.Settings.SaveRep).ToString("yyMMddHHmmss")
            Dim strFile() As String
            For Each strfile1 As String In Directory.GetFiles(Globals.AppPath & "\Reports")
                Try
                    ' The stamp is taken from the text after the last underscore in the file name.
                    ' A name whose last part is not numeric throws, and the inner Catch skips that
                    ' file. A missing Reports folder is caught by the outer Catch.
                    strFile = Path.GetFileNameWithoutExtension(strfile1).Split("_"c)
                    If DeleteDate > CLng(strFile(strFile.Length - 1)) Then
                        IO.File.Delete(strfile1)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try

        ' SaveFreq chooses the unit of SavePeriod: 1 for years, 2 for months, 3 for weeks, 4 for
        ' days. For example, SaveFreq 3 with SavePeriod 2 gives a cutoff 14 days before now.
        Select Case My.Settings.SaveFreq
            Case 1
                ComDelete.Parameters(0).Value = Now.AddYears(-1 * My.Settings.SavePeriod)
            Case 2
                ComDelete.Parameters(0).Value = Now.AddMonths(-1 * My.Settings.SavePeriod)
            Case 3
                ComDelete.Parameters(0).Value = Now.AddDays(-7 * My.Settings.SavePeriod)
            Case 4
                ComDelete.Parameters(0).Value = Now.AddDays(-1 * My.Settings.SavePeriod)
            Case Else
                LimitSavedReports = False
        End Select
        Try
            DbConn.Open()
            If LimitSavedReports Then
                ' Both deletes reuse the same parameter value set above. Only the command text
                ' changes between them.
                ComDelete.CommandText = "Delete FROM ScanData WHERE TStamp < ?"
                ComDelete.ExecuteNonQuery()
                ComDelete.CommandText = "Delete FROM LineDetailData WHERE TStamp < ?"
                ComDelete.ExecuteNonQuery()
            End If
            UpdateDBTables()
            DACustomFields.Fill(DsQbData)
            DAItemList.Fill(DsQbData)
            DAUpdates.Fill(DsQbData)
            DAUpdateLI.Fill(DsQbData)
            DALIDetail.Fill(DsQbData)

            DAUom.Fill(DsQbData)
            DASite.Fill(DsQbData)
            ' Adds a blank Selector row after the fills. AcceptChanges then marks all loaded rows,
            ' including this one, as unchanged, so later updates see no pending inserts from
            ' startup.
            DsQbData.Selector.AddSelectorRow("")
            DsQbData.AcceptChanges()
        Catch ex As Exception
            ' A failure anywhere in this block shows only the message. The remaining fills are
            ' skipped, but startup continues.
            MsgBox(ex.Message)
        End Try
        ' The connection is closed in its own Try so that a failed Open above does not stop the
        ' rest of startup.
        Try
            DbConn.Close()
        Catch ex As Exception
        End Try
        SetListFilter()
        base.SetUpPrintMenus(MuPrint, AddressOf MuPrint_Click)
        base.SetUpPrintMenus(MuPrev, AddressOf MuPrev_Click)
        ' The Transfers menu is shown if either of the two installation checks returns True.
        MuTransfers.Visible = IsRapiInstalled() OrElse IsWindowsMobileDeviceCenterInstalled()
    End Sub


#End Region 'Programatically Modify GUI

End Class
