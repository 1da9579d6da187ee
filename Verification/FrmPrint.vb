Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Prints a report, or exports it to a file. The choice, the file and its format are remembered
''' (LastPrintIsFile, LastPrintPath, LastPrintType).
''' </summary>
Friend Class FrmPrint

    ''' <summary>
    ''' The report to print or export; the form keeps it but never disposes it.
    ''' </summary>
    Private m_report As ReportDocument

    Public Sub New(ByVal report As ReportDocument)
        InitializeComponent()
        m_report = report
        CmbType.Items.AddRange([Enum].GetNames(GetType(ExportFormatType)))
        ' IndexOf gives -1 when the saved name is not a format name, and Math.Max turns that into
        ' 0, so the first format is selected.
        CmbType.SelectedIndex = Math.Max(0, CmbType.Items.IndexOf(My.Settings.LastPrintType))
        TxtPath.Text = My.Settings.LastPrintPath
        ChFile.Checked = My.Settings.LastPrintIsFile
        ' Called directly because assigning Checked its current value raises no CheckedChanged,
        ' and the enabled states and button text must match the restored choice.
        ChFile_CheckedChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub ChFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChFile.CheckedChanged
        CmbType.Enabled = ChFile.Checked
        TxtPath.Enabled = ChFile.Checked
        BtBrowse.Enabled = ChFile.Checked
        BtPrint.Text = If(ChFile.Checked, "&Export", "&Print")
    End Sub

    Private Sub BtBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtBrowse.Click
        SaveFile.FileName = TxtPath.Text
        If SaveFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then TxtPath.Text = SaveFile.FileName
    End Sub

    Private Sub BtPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtPrint.Click
        Try
            If ChFile.Checked Then
                m_report.ExportToDisk([Enum].Parse(GetType(ExportFormatType), CmbType.Text), TxtPath.Text)
            Else
                m_report.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Print")
            ' On failure the settings are not saved and DialogResult stays unset, so the dialog
            ' stays open for another try.
            Exit Sub
        End Try
        ' Saved only after success; the path and format are kept even when printing.
        My.Settings.LastPrintIsFile = ChFile.Checked
        My.Settings.LastPrintPath = TxtPath.Text
        My.Settings.LastPrintType = CmbType.Text
        My.Settings.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
