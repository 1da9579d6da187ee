''' <summary>
''' Shows the item list. The custom field columns CF1..CF16 are titled by the custom field names
''' (CustomFields row Index 0 is CF1); the ones without a name are hidden.
''' </summary>
Friend Class FrmItemList

    Public ItemList As DataTable
    Public CFNames As DataRow()

    Private Sub FrmItemList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.GridItems.DataSource = Me.ItemList
        For Each col As DataGridViewColumn In Me.GridItems.Columns
            If col.Name.StartsWith("CF") OrElse col.Name = "Flag" Then col.Visible = False
        Next
        For Each r As DataRow In Me.CFNames
            With Me.GridItems.Columns("CF" & (CInt(r("Index")) + 1))
                .HeaderText = r("Name")
                .Visible = True
            End With
        Next
    End Sub

End Class
