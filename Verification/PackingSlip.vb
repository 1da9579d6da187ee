''' <summary>
''' The "Packing Slip" report: the header, then the slip of the scanned transaction (Packslip),
''' its lines (PackSlipLines) and their serial/lot numbers (PackSlipLIDetail).
''' </summary>
Public Class PackingSlip
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New(ByVal QBD As QBData, ByVal header As ReportData)
        Dim ds As New DataSet("PackingSlip")
        ds.Tables.Add(header.ReportHeader.Copy)
        ds.Tables.Add(QBD.Packslip.Copy)
        ds.Tables.Add(QBD.PackSlipLines.Copy)
        ds.Tables.Add(QBD.PackSlipLIDetail.Copy)
        Me.SetDataSource(ds)
    End Sub

End Class
