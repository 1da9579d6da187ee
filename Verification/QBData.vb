''' <summary>
''' Hand-written members of the typed DataSet QBData. The tables, rows and columns are generated
''' from QBData.xsd at build time.
''' </summary>
Partial Public Class QBData

    ''' <summary>Raised at once whenever a LineDetailData row is added, changed or deleted.</summary>
    Public Event LIQtyChanged(ByVal sender As Object, ByVal e As EventArgs)

    Friend Sub OnLIQtyChanged()
        RaiseEvent LIQtyChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The short name of an item: its full name after the last colon, "Parts:Bolt" gives "Bolt".</summary>
    Public Shared Function GetSName(ByVal fullName As String) As String
        Return fullName.Substring(fullName.LastIndexOf(":"c) + 1)
    End Function

    ''' <summary>
    ''' Empties the tables that hold the previous company's lists, transactions and update messages.
    ''' The file info, the selector row and the serial/lot values stay.
    ''' </summary>
    Public Sub ClearOldCompanyData()
        For Each t As DataTable In New DataTable() {Me.CustomFields, Me.ItemList, Me.UOM, Me.Sites, Me.DiscountItems, _
                Me.Update, Me.UpdateLI, Me.Transaction, Me.TxnLine, Me.TxnLineTotal, Me.ScanErrors, _
                Me.Packslip, Me.PackSlipLines, Me.PackSlipLIDetail}
            t.Clear()
        Next
    End Sub

    ''' <summary>A row filter for one item of one transaction, with quotes doubled.</summary>
    Friend Shared Function ItemFilter(ByVal txnId As String, ByVal column As String, ByVal item As String) As String
        Return "TxnID = '" & txnId.Replace("'", "''") & "' AND " & column & " = '" & item.Replace("'", "''") & "'"
    End Function

    ''' <summary>Sets Flag on the current rows that match the filter; rows already set stay unchanged.</summary>
    Friend Shared Sub FlagRows(ByVal table As DataTable, ByVal filter As String, ByVal value As Boolean)
        For Each row As DataRow In table.Select(filter)
            If Not value.Equals(row("Flag")) Then row("Flag") = value
        Next
    End Sub

    Friend Shared Sub DeleteFlaggedRows(ByVal table As DataTable)
        For Each row As DataRow In table.Select("Flag = True")
            row.Delete()
        Next
    End Sub

    ''' <summary>Copies HasSerial and HasLot from one row to another, when both exist and differ.</summary>
    Friend Shared Sub CopySerialLot(ByVal source As DataRow, ByVal target As DataRow)
        If source Is Nothing OrElse target Is Nothing Then Return
        For Each col As String In New String() {"HasSerial", "HasLot"}
            If Not source(col).Equals(target(col)) Then target(col) = source(col)
        Next
    End Sub

    Partial Public Class UOMDataTable
        Public Sub FlagItems()
            FlagRows(Me, String.Empty, True)
        End Sub

        Public Sub UnFlagsItems()
            FlagRows(Me, String.Empty, False)
        End Sub

        Public Sub DeleteFlaged()
            DeleteFlaggedRows(Me)
        End Sub
    End Class

    Partial Public Class ItemListDataTable
        Public Sub FlagItems()
            FlagRows(Me, String.Empty, True)
        End Sub

        Public Sub FlagItems(ByVal type As String)
            FlagRows(Me, "Type = '" & type & "'", True)
        End Sub

        Public Sub UnFlagsItems()
            FlagRows(Me, String.Empty, False)
        End Sub

        Public Sub DeleteFlaged()
            DeleteFlaggedRows(Me)
        End Sub

        ''' <summary>The item's type, or an empty string for an item not in the list.</summary>
        Public Function ItemType(ByVal name As String) As String
            Dim row As ItemListRow = Me.FindByName(name)
            If row Is Nothing Then Return String.Empty
            Return row.Type
        End Function

        ''' <summary>Gives the transaction lines and line totals the serial and lot flags of their items.</summary>
        Public Sub UpdateTxnItems()
            Dim ds As QBData = CType(Me.DataSet, QBData)
            For Each t As DataTable In New DataTable() {ds.TxnLine, ds.TxnLineTotal}
                For Each row As DataRow In t.Select()
                    CopySerialLot(Me.FindByName(row("Name").ToString), row)
                Next
            Next
        End Sub
    End Class

    Partial Public Class DiscountItemsDataTable
        Public Sub FlagItems()
            FlagRows(Me, String.Empty, True)
        End Sub

        Public Sub UnFlagItems()
            FlagRows(Me, String.Empty, False)
        End Sub

        Public Sub DeleteFlagged()
            DeleteFlaggedRows(Me)
        End Sub
    End Class

    Partial Public Class SitesDataTable
        Public Sub FlagItems()
            FlagRows(Me, String.Empty, True)
        End Sub

        Public Sub DeleteFlaged()
            DeleteFlaggedRows(Me)
        End Sub

        ''' <summary>Adds the site, or renames it, and clears its flag.</summary>
        Public Sub AddUpdate(ByVal listId As String, ByVal name As String)
            Dim row As SitesRow = Me.FindByListID(listId)
            If row Is Nothing Then
                Me.AddSitesRow(listId, name, False)
            Else
                If row.Name <> name Then row.Name = name
                If row.Flag Then row.Flag = False
            End If
        End Sub

        ''' <summary>The name of the site, or an empty string for no site or an unknown one.</summary>
        Public Function SiteName(ByVal listId As String) As String
            Dim row As SitesRow = Me.FindByListID(listId)
            If row Is Nothing Then Return String.Empty
            Return row.Name
        End Function

        ''' <summary>The ListID of the site with that name, or an empty string.</summary>
        Public Function SiteId(ByVal name As String) As String
            Dim rows() As DataRow = Me.Select("Name = '" & name.Replace("'", "''") & "'")
            If rows.Length = 0 Then Return String.Empty
            Return CType(rows(0), SitesRow).ListID
        End Function
    End Class

    Partial Public Class SitesRow
        ''' <summary>Copies the site's name to the rows of the DataSet that carry the site.</summary>
        Public Sub UpdateDataSetSiteNames()
            ' The adapter reports deleted sites too; their rows keep the old name.
            If Me.RowState = DataRowState.Deleted Then Return
            Dim ds As QBData = CType(Me.Table.DataSet, QBData)
            For Each t As DataTable In New DataTable() {ds.LineDetailData, ds.Update, ds.TxnLine}
                For Each row As DataRow In t.Select("Site = '" & Me.ListID.Replace("'", "''") & "'")
                    If Not Me.Name.Equals(row("SiteName")) Then row("SiteName") = Me.Name
                Next
            Next
        End Sub
    End Class

    Partial Public Class UpdateLIDataTable
        Public Function GetRows(ByVal id As Integer) As UpdateLIRow()
            Return CType(Me.Select("ID = " & id, "Value"), UpdateLIRow())
        End Function

        ''' <summary>Moves the rows of an update message to the ID the database gave the message.</summary>
        Public Sub UpdateIDRows(ByVal oldId As Integer, ByVal newId As Integer)
            For Each row As UpdateLIRow In GetRows(oldId)
                row.ID = newId
            Next
        End Sub

        Public Sub DeleteAndRemoveRows(ByVal parent As UpdateRow)
            For Each row As UpdateLIRow In GetRows(parent.ID)
                row.Delete()
            Next
        End Sub

        ''' <summary>Deletes the rows whose update message is gone, once the messages are written.</summary>
        Public Sub ClearUp()
            Dim ds As QBData = CType(Me.DataSet, QBData)
            For Each row As UpdateLIRow In Me.Select()
                If ds.Update.FindByID(row.ID) Is Nothing Then row.Delete()
            Next
        End Sub
    End Class

    Partial Public Class TxnLineDataTable
        Private m_qbd As QBData

        ''' <summary>A line table outside the DataSet, for a transaction that is not loaded.</summary>
        Public Sub New(ByVal qbd As QBData)
            Me.New()
            m_qbd = qbd
        End Sub

        Private ReadOnly Property Data() As QBData
            Get
                If m_qbd Is Nothing Then Return CType(Me.DataSet, QBData)
                Return m_qbd
            End Get
        End Property

        ''' <summary>The lines of the item on the transaction, in line order (Select may sort them).</summary>
        Public Function FindRows(ByVal txnId As String, ByVal name As String) As TxnLineRow()
            Dim found As New List(Of TxnLineRow)
            For Each row As TxnLineRow In Me.Rows
                If row.RowState <> DataRowState.Deleted AndAlso txnId.Equals(row("TxnID")) AndAlso name.Equals(row("Name")) Then found.Add(row)
            Next
            Return found.ToArray()
        End Function

        ''' <summary>The item's line at the site; an empty site finds the line with no site.</summary>
        Public Function FindRow(ByVal txnId As String, ByVal name As String, ByVal site As String) As TxnLineRow
            Dim f As String = ItemFilter(txnId, "Name", name)
            If String.IsNullOrEmpty(site) Then
                f &= " AND (Site Is Null OR Site = '')"
            Else
                f &= " AND Site = '" & site.Replace("'", "''") & "'"
            End If
            Dim rows() As DataRow = Me.Select(f)
            If rows.Length = 0 Then Return Nothing
            Return CType(rows(0), TxnLineRow)
        End Function

        ''' <summary>True when a line of the transaction had its serial or lot flag changed.</summary>
        Public Function SerialLotHasChanges(ByVal txnId As String) As Boolean
            For Each row As DataRow In Me.Select("TxnID = '" & txnId.Replace("'", "''") & "'")
                If row.RowState = DataRowState.Modified AndAlso _
                    (Not row("HasSerial").Equals(row("HasSerial", DataRowVersion.Original)) OrElse _
                     Not row("HasLot").Equals(row("HasLot", DataRowVersion.Original))) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Gives the items of the transaction's lines the lines' serial and lot flags.</summary>
        Public Sub UpdateItemList(ByVal txnId As String)
            For Each row As TxnLineRow In Me.Select("TxnID = '" & txnId.Replace("'", "''") & "'")
                CopySerialLot(row, Data.ItemList.FindByName(row.Name))
            Next
        End Sub
    End Class

    Partial Public Class TxnLineTotalDataTable
        Public Function FindRow(ByVal txnId As String, ByVal name As String) As TxnLineTotalRow
            Dim rows() As DataRow = Me.Select(ItemFilter(txnId, "Name", name))
            If rows.Length = 0 Then Return Nothing
            Return CType(rows(0), TxnLineTotalRow)
        End Function

        Public Sub UpdateItemList(ByVal txnId As String)
            For Each row As TxnLineTotalRow In Me.Select("TxnID = '" & txnId.Replace("'", "''") & "'")
                row.UpdateItemList()
            Next
        End Sub
    End Class

    Partial Public Class TxnLineTotalRow
        ''' <summary>
        ''' True when scanning the item opens the line items tab: auto prompt is on and the item
        ''' takes serial numbers in serial mode or lot numbers in lot mode.
        ''' </summary>
        Public Function IsLineItem(ByVal mode As LIMode) As Boolean
            Return mode.IsAutoPrompt AndAlso ((Me.HasSerial AndAlso mode.IsSerial) OrElse (Me.HasLot AndAlso mode.IsLot))
        End Function

        ''' <summary>Gives the item and the item's lines on this transaction this row's serial and lot flags.</summary>
        Public Sub UpdateItemList()
            Dim ds As QBData = CType(Me.Table.DataSet, QBData)
            CopySerialLot(Me, ds.ItemList.FindByName(Me.Name))
            For Each row As TxnLineRow In ds.TxnLine.FindRows(Me.TxnID, Me.Name)
                CopySerialLot(Me, row)
            Next
        End Sub
    End Class

    Partial Public Class LineDetailDataDataTable
        Private Sub QtyChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs) Handles Me.RowChanged, Me.RowDeleted
            ' GetChanges fills a copy of the table that belongs to no DataSet.
            If Me.DataSet IsNot Nothing AndAlso (e.Action = DataRowAction.Add OrElse e.Action = DataRowAction.Change OrElse e.Action = DataRowAction.Delete) Then
                CType(Me.DataSet, QBData).OnLIQtyChanged()
            End If
        End Sub

        ''' <summary>True when a value of the item has a quantity other than 1, as lots have.</summary>
        Public Function HasQty(ByVal txnId As String, ByVal item As String) As Boolean
            Return Me.Select(ItemFilter(txnId, "_Item", item) & " AND Qty <> 1").Length > 0
        End Function

        Public Function SumQty(ByVal txnId As String, ByVal item As String) As Double
            Dim sum As Double = 0
            For Each row As LineDetailDataRow In Me.Select(ItemFilter(txnId, "_Item", item))
                sum += row.Qty
            Next
            Return sum
        End Function

        ''' <summary>
        ''' The item's quantity added since the changes were last accepted: current quantities less
        ''' the accepted ones, so a deleted value counts as minus its accepted quantity.
        ''' </summary>
        Public Function SumChangedQty(ByVal txnId As String, ByVal item As String) As Double
            Dim sum As Double = 0
            For Each row As DataRow In Me.Rows
                If row.RowState <> DataRowState.Deleted AndAlso txnId.Equals(row("TxnID")) AndAlso item.Equals(row("_Item")) Then
                    sum += CDbl(row("Qty"))
                End If
                If row.HasVersion(DataRowVersion.Original) AndAlso txnId.Equals(row("TxnID", DataRowVersion.Original)) _
                    AndAlso item.Equals(row("_Item", DataRowVersion.Original)) Then
                    sum -= CDbl(row("Qty", DataRowVersion.Original))
                End If
            Next
            Return sum
        End Function
    End Class

    Partial Public Class PackSlipLinesDataTable
        ''' <summary>Adds a packing slip line, or adds the quantities to the item's line in that unit.</summary>
        Public Sub Add(ByVal item As String, ByVal lineQty As Double, ByVal prevQty As Double, ByVal description As String, ByVal scanQty As Double, ByVal unit As String)
            Dim row As PackSlipLinesRow = Me.FindBy_ItemUnits(item, unit)
            If row Is Nothing Then
                Me.AddPackSlipLinesRow(item, description, unit, lineQty, prevQty, scanQty)
            Else
                row.LineQty += lineQty
                row.PrevQty += prevQty
                row.ScanQty += scanQty
            End If
        End Sub
    End Class

End Class
