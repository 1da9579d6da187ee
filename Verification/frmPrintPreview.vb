Imports CrystalDecisions.CrystalReports.Engine

''' <summary>Shows a report in the viewer.</summary>
Friend Class frmPrintPreview

    Public Sub New(ByVal report As ReportDocument)
        InitializeComponent()
        Viewer.ReportSource = report
        Viewer.RefreshReport()
    End Sub

End Class
