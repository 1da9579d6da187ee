''' <summary>
''' Exercises the helper methods of the typed QBData tables in memory, with no database or adapter.
''' The helpers covered are: the flag, unflag and delete-flagged cycle used when lists are
''' refreshed; site-name lookups and the spreading of a renamed site's name; moving serial and lot
''' rows to a new message ID; finding lines by order, item and site; and summing quantities changed
''' since AcceptChanges. Each test builds its own QBData and adds rows through the generated Add…Row
''' methods. Several then call AcceptChanges so that later edits stand out as changes. NewLine is
''' the shared helper that adds a TxnLine row with or without a site.
''' </summary>
Public Class DataSetTests

    <Fact()> _
    Public Sub FlaggedRowsAreDeletedPerTable()
        Dim qbd As New QBData
        qbd.ItemList.AddItemListRow("Bolt", "Inventory", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, False, False, "")
        qbd.ItemList.AddItemListRow("Nut", "Inventory", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, False, False, "")
        qbd.ItemList.AddItemListRow("Labor", "Service", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, False, False, "")
        qbd.UOM.AddUOMRow("Each", "ea", "ea", 1, False)
        qbd.UOM.AddUOMRow("Each", "box", "bx", 12, False)
        qbd.DiscountItems.AddDiscountItemsRow("Promo", False)
        qbd.Sites.AddSitesRow("S1", "Main", False)
        qbd.Sites.AddSitesRow("S2", "Old", False)
        qbd.AcceptChanges()

        ' An item query flags its type; the items it returns are unflagged again.
        qbd.ItemList.UnFlagsItems()
        ' GetChanges returning Nothing shows that unflagging rows that were not flagged left every
        ' row Unchanged.
        Assert.Null(qbd.ItemList.GetChanges())
        ' Only rows of type "Inventory" are flagged. Labor (a Service) survives the delete along
        ' with Bolt, whose flag is cleared as it would be for an item a query returns.
        qbd.ItemList.FlagItems("Inventory")
        qbd.ItemList.FindByName("Bolt").Flag = False
        qbd.ItemList.DeleteFlaged()
        Assert.Equal(New String() {"Bolt", "Labor"}, (From r As QBData.ItemListRow In qbd.ItemList.Select() Select r.Name).ToArray())

        ' Here FlagItems takes no type and flags every unit. The unit table is keyed by ListID and
        ' unit name, so both units share the list "Each".
        qbd.UOM.FlagItems()
        qbd.UOM.FindByListIDUnitName("Each", "ea").Flag = False
        qbd.UOM.DeleteFlaged()
        Assert.Equal(1, qbd.UOM.Select().Length)
        Assert.NotNull(qbd.UOM.FindByListIDUnitName("Each", "ea"))

        qbd.DiscountItems.FlagItems()
        qbd.DiscountItems.UnFlagItems()
        ' The flags set two lines earlier are cleared, so this delete removes nothing. Once
        ' flagged again, the only row goes.
        qbd.DiscountItems.DeleteFlagged()
        Assert.Equal(1, qbd.DiscountItems.Select().Length)
        qbd.DiscountItems.FlagItems()
        qbd.DiscountItems.DeleteFlagged()
        Assert.Equal(0, qbd.DiscountItems.Select().Length)

        ' GetSites: flag all, add or rename the sites returned, delete the rest.
        qbd.Sites.FlagItems()
        ' AddUpdate renames the existing S1 and clears its flag. S3 is added unflagged, and S2
        ' stays flagged and is deleted. Sorted by ListID, the result is S1 "North" then S3 "New".
        qbd.Sites.AddUpdate("S1", "North")
        qbd.Sites.AddUpdate("S3", "New")
        qbd.Sites.DeleteFlaged()
        Assert.Equal(New String() {"North", "New"}, (From r As QBData.SitesRow In qbd.Sites.Select("", "ListID") Select r.Name).ToArray())
    End Sub

    <Fact()> _
    Public Sub SiteLookupsAndSiteNamesFollowTheSavedSite()
        Dim qbd As New QBData
        Dim site As QBData.SitesRow = qbd.Sites.AddSitesRow("S1", "Main", False)
        Assert.Equal("Main", qbd.Sites.SiteName("S1"))
        ' Unknown or empty keys give an empty string in both directions rather than Nothing or an
        ' exception.
        Assert.Equal("", qbd.Sites.SiteName(""))
        Assert.Equal("S1", qbd.Sites.SiteId("Main"))
        Assert.Equal("", qbd.Sites.SiteId("Nowhere"))

        Dim detail As QBData.LineDetailDataRow = qbd.LineDetailData.AddLineDetailDataRow("Bolt", 1, Now, "T1", "SN1", "", "", "", False, "S1", "Main", False)
        Dim message As QBData.UpdateRow = qbd.Update.NewUpdateRow()
        message.Site = "S1"
        qbd.Update.AddUpdateRow(message)
        Dim line As QBData.TxnLineRow = NewLine(qbd, "T1", "Bolt", "S1")
        Dim other As QBData.TxnLineRow = NewLine(qbd, "T1", "Bolt", "S2")
        ' This line is at another site and has its own name, so a rename of S1 must leave it
        ' alone.
        other.SiteName = "Far"

        qbd.Sites.AddUpdate("S1", "North")
        ' After the rename, the row's name is copied into SiteName on the LineDetailData, Update
        ' and TxnLine rows whose Site is S1. The first line's SiteName was never set, yet it also
        ' becomes "North".
        site.UpdateDataSetSiteNames()
        Assert.Equal("North", detail.SiteName)
        Assert.Equal("North", message.SiteName)
        Assert.Equal("North", line.SiteName)
        Assert.Equal("Far", other.SiteName)

        ' The adapter reports deleted sites as well.
        qbd.AcceptChanges()
        ' After Delete, the row holds only its original values. The call must still run without
        ' throwing, and the names already copied stay "North".
        site.Delete()
        site.UpdateDataSetSiteNames()
        Assert.Equal("North", detail.SiteName)
    End Sub

    <Fact()> _
    Public Sub UpdateIDRowsMovesTheSerialLotRowsToTheSavedID()
        Dim qbd As New QBData
        Dim message As QBData.UpdateRow = qbd.Update.NewUpdateRow()
        qbd.Update.AddUpdateRow(message)
        ' Both serial rows point at the ID the unsaved message was given in memory, while a lot
        ' row already uses 57.
        Dim tempId As Integer = message.ID
        qbd.UpdateLI.AddUpdateLIRow(tempId, "SN1", 1, SerialLotType.Serial)
        qbd.UpdateLI.AddUpdateLIRow(tempId, "SN2", 1, SerialLotType.Serial)
        qbd.UpdateLI.AddUpdateLIRow(57, "LOT9", 4, SerialLotType.Lot)

        ' As DAUpdates_RowUpdated does after the insert: children first, then the message.
        qbd.UpdateLI.UpdateIDRows(tempId, 57)
        message.ID = 57
        ' After the move, all three rows belong to 57: the two moved ones and the one that was
        ' there before.
        Assert.Empty(qbd.UpdateLI.GetRows(tempId))
        Assert.Equal(3, qbd.UpdateLI.GetRows(57).Length)

        qbd.UpdateLI.AddUpdateLIRow(99, "SN3", 1, SerialLotType.Serial)
        ' ClearUp removes the row for 99, which matches no Update row, and keeps the three of 57,
        ' whose message exists.
        qbd.UpdateLI.ClearUp()
        Assert.Empty(qbd.UpdateLI.GetRows(99))
        Assert.Equal(3, qbd.UpdateLI.GetRows(57).Length)

        ' Passing the message row removes every serial and lot row carrying its ID.
        qbd.UpdateLI.DeleteAndRemoveRows(message)
        Assert.Empty(qbd.UpdateLI.GetRows(57))
    End Sub

    <Fact()> _
    Public Sub FindRowFindsTheSiteLineOrTheLineWithoutSite()
        Dim qbd As New QBData
        Dim atSite As QBData.TxnLineRow = NewLine(qbd, "T1", "Bolt", "S1")
        Dim noSite As QBData.TxnLineRow = NewLine(qbd, "T1", "Bolt", "")
        ' The apostrophe in the name checks that FindRow copes with a quote in its search. Passing
        ' Nothing leaves Site unset, yet the row is found with String.Empty, just like the line
        ' whose Site is "".
        Dim quoted As QBData.TxnLineRow = NewLine(qbd, "T1", "Bob's Nut", Nothing)
        NewLine(qbd, "T2", "Bolt", "S1")

        Assert.Same(atSite, qbd.TxnLine.FindRow("T1", "Bolt", "S1"))
        Assert.Same(noSite, qbd.TxnLine.FindRow("T1", "Bolt", String.Empty))
        Assert.Same(quoted, qbd.TxnLine.FindRow("T1", "Bob's Nut", String.Empty))
        ' No line is at S2. The site-less line is not returned in its place, so FindRow gives
        ' Nothing.
        Assert.Null(qbd.TxnLine.FindRow("T1", "Bolt", "S2"))
        Dim rows() As QBData.TxnLineRow = qbd.TxnLine.FindRows("T1", "Bolt")
        Assert.Equal(2, rows.Length)
        Assert.Same(atSite, rows(0))
        ' FindRows returns both T1 Bolt lines, the site line first, in the order they were added
        ' here. The T2 line is excluded.
        Assert.Same(noSite, rows(1))

        Dim total As QBData.TxnLineTotalRow = qbd.TxnLineTotal.NewTxnLineTotalRow()
        total.TxnID = "T1"
        total.Name = "Bolt"
        qbd.TxnLineTotal.AddTxnLineTotalRow(total)
        ' TxnLineTotal rows are found by order and item only, with no site.
        Assert.Same(total, qbd.TxnLineTotal.FindRow("T1", "Bolt"))
        Assert.Null(qbd.TxnLineTotal.FindRow("T2", "Bolt"))
    End Sub

    <Fact()> _
    Public Sub SumChangedQtyCountsOnlyChangesSinceAcceptChanges()
        Dim qbd As New QBData
        Dim lot1 As QBData.LineDetailDataRow = qbd.LineDetailData.AddLineDetailDataRow("Bolt", 2, Now, "T1", "L1", "", "", "", False, "", "", False)
        Dim lot2 As QBData.LineDetailDataRow = qbd.LineDetailData.AddLineDetailDataRow("Bolt", 3, Now, "T1", "L2", "", "", "", False, "", "", False)
        qbd.LineDetailData.AddLineDetailDataRow("Nut", 7, Now, "T1", "L1", "", "", "", False, "", "", False)
        ' The rows are still Added, so all count: Bolt gives 2 + 3 = 5. Nut, a different item, is
        ' left out.
        Assert.Equal(5.0, qbd.LineDetailData.SumChangedQty("T1", "Bolt"))

        qbd.AcceptChanges()
        Assert.Equal(0.0, qbd.LineDetailData.SumChangedQty("T1", "Bolt"))
        Assert.Equal(5.0, qbd.LineDetailData.SumQty("T1", "Bolt"))

        ' lot1 goes from 2 to 6, a change of +4, and deleting lot2 takes away 3. SumChangedQty is
        ' therefore 4 − 3 = 1. SumQty counts only live rows: 6 + 0 = 6.
        lot1.Qty += 4
        lot2.Delete()
        Assert.Equal(1.0, qbd.LineDetailData.SumChangedQty("T1", "Bolt"))
        Assert.Equal(6.0, qbd.LineDetailData.SumQty("T1", "Bolt"))
        Assert.True(qbd.LineDetailData.HasQty("T1", "Bolt"))
    End Sub

    <Fact()> _
    Public Sub LIQtyChangedFiresWithTheNewTotalsInPlace()
        Dim qbd As New QBData
        Dim seen As New List(Of Double)
        ' The handler reads the sum as the event fires. The expected 1, 3, 0 shows that the event
        ' comes after each add, change and delete has taken effect.
        AddHandler qbd.LIQtyChanged, Sub(sender As Object, e As EventArgs) seen.Add(qbd.LineDetailData.SumQty("T1", "Bolt"))

        Dim row As QBData.LineDetailDataRow = qbd.LineDetailData.AddLineDetailDataRow("Bolt", 1, Now, "T1", "SN1", "", "", "", False, "", "", False)
        row.Qty += 2
        row.Delete()
        Assert.Equal(New Double() {1, 3, 0}, seen.ToArray())
    End Sub

    Private Function NewLine(ByVal qbd As QBData, ByVal txn As String, ByVal name As String, ByVal site As String) As QBData.TxnLineRow
        Dim line As QBData.TxnLineRow = qbd.TxnLine.NewTxnLineRow()
        line.TxnID = txn
        line.Name = name
        ' When site is Nothing, Site is not assigned and keeps the table's default.
        If site IsNot Nothing Then line.Site = site
        qbd.TxnLine.AddTxnLineRow(line)
        Return line
    End Function

End Class
