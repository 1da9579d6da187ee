''' <summary>The report header on its own (ReportData.ReportHeader), as LoadCrystal renders it.</summary>
Public Class ReportHeader
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
