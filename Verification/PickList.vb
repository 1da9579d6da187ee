''' <summary>
''' The "Pick List" report: the header, the transactions listed (Selector2) and their open lines.
''' PickListLoc adds the locations; non-scannable lines are left out unless PrintNS.
''' </summary>
Public Class PickList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New(ByVal QBD As QBData, ByVal header As ReportData)
        Dim ids As New List(Of String)
        ids.Add("''")
        For Each r As QBData.Selector2Row In QBD.Selector2
            ids.Add("'" & r.TxnID.Replace("'", "''") & "'")
        Next
        Dim listed As String = "TxnID IN (" & String.Join(", ", ids.ToArray) & ")"
        Dim lines As String = listed & " AND IsClosed = False AND RemQty > 0"
        If Not My.Settings.PrintNS Then lines &= " AND Status <> " & CInt(Status.NonScanable)
        Dim cols As New List(Of String)(New String() {"TxnID", "Name", "Description", "RemQty", "Unit", "SiteName"})
        If My.Settings.PickListLoc Then cols.Add("Location")

        Dim ds As New DataSet("PickList")
        ds.Tables.Add(header.ReportHeader.Copy)
        ds.Tables.Add(New DataView(QBD.Transaction, listed, "RefN", DataViewRowState.CurrentRows).ToTable("Transaction", False, "TxnID", "RefN", "Name", "DDate", "ShipMethod", "PON"))
        ds.Tables.Add(New DataView(QBD.TxnLine, lines, "TxnID, Name", DataViewRowState.CurrentRows).ToTable("Lines", False, cols.ToArray))
        Me.SetDataSource(ds)
    End Sub

End Class
