''' <summary>
''' Hand-written part of the typed DataSet ReportData, generated from ReportData.xsd at build time.
''' </summary>
Partial Public Class ReportData

    ''' <summary>The report header has its one row from the start, for the company info to fill.</summary>
    Private Sub AddHeaderRow(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Initialized
        If Me.ReportHeader.Rows.Count = 0 Then Me.ReportHeader.Rows.Add(Me.ReportHeader.NewRow())
    End Sub

End Class
