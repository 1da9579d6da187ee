' Connects to a QuickBooks company file through a QBFC session and mirrors its items, units of
' measure, inventory sites, custom-field names and company details into the shared QBData tables,
' showing progress in the window text. OpenQB must succeed before any query. Test fills the
' file-info row whose country and qbXML version most requests are built from, and Close tears the
' session down. Lists are refreshed flag-then-sweep: rows are flagged, each returned record
' unflags or adds its row, and DeleteFlaged drops the rest. ReloadItems, ReloadUOM and the
' LastItem/LastUOM times decide between full and incremental loads.
Imports System.Text
Imports Interop.QBFC11
Imports System.Threading
Imports Verification

''' <summary>
''' Show, Hide, Text, TopMost and Visible come from AccountBaseClass. Each QuickBooks step shows
''' this object, writes what it is doing into Text, and hides it again when the step ends.
''' </summary>
Public Class QBBaseClass
    Inherits AccountBaseClass

    ''' <summary>
    ''' Session manager for the current connection. OpenQB creates a new one on every attempt and
    ''' Close sets it to Nothing, so every query method here needs a successful Open first.
    ''' </summary>
    Protected Sess As QBSessionManager
    ''' <summary>
    ''' Set once a session is begun, including the fallback session on the file currently open in
    ''' QuickBooks. Close calls EndSession only while it is set, and Test returns Guid.Empty without
    ''' it.
    ''' </summary>
    Protected bSessionBegun As Boolean
    ''' <summary>
    ''' Set right after OpenConnection2. Close calls CloseConnection only while it is set, and
    ''' OpenQB tears down an earlier connection when this or the session flag is still set.
    ''' </summary>
    Protected bConnectionOpen As Boolean
    ''' <summary>
    ''' Running maximum of item modification times seen during one GetItems pass. All item loaders
    ''' and the discount loader share it. GetItems resets it at the start and copies it into
    ''' LastItem at the end.
    ''' </summary>
    Private LstINext As DateTime = "1970-01-01T00:00:00"
    ''' <summary>
    ''' Page size for the iterator-based item queries, which are used only on files with qbXML major
    ''' version above 4.
    ''' </summary>
    Const MAX_ITEMS As Integer = 100
    Protected Const MAX_TXNS As Integer = 50
    ''' <summary>
    ''' Name of the custom-field slot that GetCustomFieldNames reserves at Index 0 on version 7+
    ''' files. The inventory and non-inventory loaders look this name up to find the column for the
    ''' manufacturer part number.
    ''' </summary>
    Private Const MPN_NAME As String = "Manufacturer Part #"
    ''' <summary>
    ''' Passed as the OwnerID of the company-level data extension that holds this program's company
    ''' identifier, both when RetrieveGUID reads it and when SetGUID writes it.
    ''' </summary>
    Const SmartScanGUID As String = "{2741111B-DA4B-499c-9DB2-CEDBC4D0C281}"       'Random GUID to register datatag with QuickBooks
    ''' <summary>
    ''' Parameterless form; passes Guid.Empty to the identifier constructor.
    ''' </summary>
    Public Sub New()
        Me.New(Guid.Empty)
    End Sub
    Public Sub New(ByVal v_id As Guid)
        MyBase.New(v_id)
    End Sub

    'Get Transactions
    Private Sub PrepGetTxns(ByRef QBD As QBData)
        ' The four transaction tables are emptied before any lookup data is refreshed, so rows
        ' from an earlier query never mix with the new range.
        QBD.Transaction.Clear()
        QBD.TxnLine.Clear()
        QBD.TxnLineTotal.Clear()
        QBD.LineDetailData.Clear()

        ' Order matters here. LoadProperties sets the HasSites value tested below, and
        ' GetCustomFieldNames may set ReloadItems, which makes the GetItems call further down do a
        ' full reload.
        LoadProperties(QBD)
        GetCustomFieldNames(QBD)
        'Update the units of measure if running v7 or greater
        GetUOM(QBD)
        'Update the inventory sites if running v10 or greater
        If Me.HasSites Then
            GetSites(QBD)
        End If
        ' Runs after GetCustomFieldNames, so the CustomFields Index values used to place each
        ' item's custom values match the field list just read.
        GetItems(QBD)
    End Sub
    ''' <summary>
    ''' Refreshes the lookup lists, lets the derived QueryTxns fill the transaction tables for the
    ''' date range, then runs LoadScanData and SetAllLineStatus over the filled dataset.
    ''' </summary>
    Public Overrides Sub GetTxns(ByVal FromDate As Date, ByVal ToDate As Date, ByRef QBD As QBData)
        PrepGetTxns(QBD)
        QueryTxns(FromDate, ToDate, QBD)
        'Update scan data
        Me.Show()
        Me.Text = "Loading Scan Data"
        LoadScanData(QBD)
        SetAllLineStatus(QBD)
    End Sub
    ''' <summary>
    ''' Same sequence as the date overload, with the range given as reference numbers instead of
    ''' dates.
    ''' </summary>
    Public Overrides Sub GetTxns(ByVal FromRefN As String, ByVal ToRefN As String, ByRef QBD As QBData)
        PrepGetTxns(QBD)
        QueryTxns(FromRefN, ToRefN, QBD)
        'Update scan data
        Me.Show()
        Me.Text = "Loading Scan Data"
        LoadScanData(QBD)
        SetAllLineStatus(QBD)
    End Sub
    ''' <summary>
    ''' Empties the transaction tables without calling QuickBooks, then reruns the scan-data load
    ''' and the line-status pass against the empty set. Sess is not used here.
    ''' </summary>
    Public Overrides Sub ClearTxns(ByVal qbd As QBData)
        qbd.Transaction.Clear()
        qbd.TxnLine.Clear()
        qbd.TxnLineTotal.Clear()
        qbd.LineDetailData.Clear()

        'Update scan data
        Me.Show()
        Me.Text = "Loading Scan Data"
        LoadScanData(qbd)
        SetAllLineStatus(qbd)
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Empty in this class. Derived classes override it to query transactions and fill the tables
    ''' that PrepGetTxns cleared; without an override, GetTxns finishes with empty transaction
    ''' tables.
    ''' </summary>
    Protected Overridable Overloads Sub QueryTxns(ByVal FromDate As Date, ByVal ToDate As Date, ByRef QBD As QBData)
    End Sub
    ''' <summary>
    ''' Reference-number counterpart of the hook above, also empty here.
    ''' </summary>
    Protected Overridable Overloads Sub QueryTxns(ByVal FromRefN As String, ByVal ToRefN As String, ByRef QBD As QBData)
    End Sub


#Region "Units Of Measure"
    ''' <summary>
    ''' Syncs the UOM table with QuickBooks unit-of-measure sets. Each set adds or refreshes one row
    ''' for its base unit, with ratio 1, and one row per related unit, keyed by set name plus unit
    ''' name. Files below qbXML 7 return at once and leave the table unchanged.
    ''' </summary>
    Public Overrides Sub GetUOM(ByRef QBD As QBData)
        If QBD.QBFileInfo(0).XmlMajor < 7 Then
            ' UOM not supported in version 6 and older
            Exit Sub
        End If

        ' Candidate for the next LastUOM. It starts at the fixed starting timestamp and rises only
        ' to modification times earlier than the current LastUOM.
        Dim LstUOMNext As Date = "1970-01-01T00:00:00"
        Dim sUOMName As String
        Dim sBaseUnitName As String
        Dim sBaseUnitAbbr As String
        ' Declared as String but holds a number. The assignments below convert the number to text,
        ' and the call to GetUnitItem converts it back to Double.
        Dim sConvFactor As String

        Me.Show()
        Me.Text = "Getting Units Of Measure"

        ' On a full reload every UOM row is flagged, so any row that GetUnitItem does not unflag
        ' is removed by the sweep at the end. On an incremental run the table's UnFlagsItems runs
        ' instead.
        If ReloadUOM = True Then
            QBD.UOM.FlagItems()
        Else
            QBD.UOM.UnFlagsItems()
        End If

        ' The request set uses the country and version stored in QBFileInfo row 0, so Test must
        ' have filled that row.
        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)

        Dim uomQuery As IUnitOfMeasureSetQuery = QBMgr.AppendUnitOfMeasureSetQueryRq
        ' Only the set name, modification time and unit lists are requested, which is everything
        ' the loop reads.
        uomQuery.IncludeRetElementList.Add("Name")
        uomQuery.IncludeRetElementList.Add("TimeModified")
        uomQuery.IncludeRetElementList.Add("BaseUnit")
        uomQuery.IncludeRetElementList.Add("RelatedUnit")


        ' Incremental runs ask only for sets modified since LastUOM. A full reload sets no date
        ' filter and gets every set.
        If ReloadUOM = False Then
            'End Date = false, end date will be uninitilzed and will pull everything
            uomQuery.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastUOM, False)
        End If
        uomQuery = Nothing

        ' Only one request was appended, so its response is always read at index 0.
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)

        ' A non-zero status skips the loop and goes straight to the sweep. On a full reload that
        ' means every UOM row is deleted.
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode = 0 Then
            Dim UnitOfMeasureSetRetList As IUnitOfMeasureSetRetList = QBMsgSetRs.ResponseList.GetAt(0).Detail

            For i As Integer = 0 To UnitOfMeasureSetRetList.Count - 1
                Dim UnitOfMeasureSetRet As IUnitOfMeasureSetRet = UnitOfMeasureSetRetList.GetAt(i)

                ' A set without a name gets an empty name, and GetUnitItem then skips every unit
                ' of that set.
                If Not UnitOfMeasureSetRet.Name Is Nothing Then
                    sUOMName = UnitOfMeasureSetRet.Name.GetValue
                Else
                    sUOMName = String.Empty
                End If
                Me.Text = "Getting Units Of Measure" & vbCrLf & sUOMName


                'Get the base unit 1st
                If UnitOfMeasureSetRet.BaseUnit IsNot Nothing Then
                    ' The base unit is stored with ratio 1. A base unit without a name adds no
                    ' row.
                    If UnitOfMeasureSetRet.BaseUnit.Name IsNot Nothing Then
                        sBaseUnitName = UnitOfMeasureSetRet.BaseUnit.Name.GetValue()
                        ' When there is no abbreviation the unit name is used, so GetUnitItem's
                        ' non-empty abbreviation check passes whenever the name is non-empty.
                        If UnitOfMeasureSetRet.BaseUnit.Abbreviation Is Nothing Then
                            sBaseUnitAbbr = sBaseUnitName
                        Else
                            sBaseUnitAbbr = UnitOfMeasureSetRet.BaseUnit.Abbreviation.GetValue()
                        End If
                        sConvFactor = 1
                        GetUnitItem(QBD, sUOMName, sBaseUnitName, sBaseUnitAbbr, sConvFactor)
                    End If
                End If

                'Now get the related units
                If UnitOfMeasureSetRet.RelatedUnitList IsNot Nothing Then
                    ' Related units are stored with their own conversion ratio under the same set
                    ' name as the base unit.
                    For j As Integer = 0 To UnitOfMeasureSetRet.RelatedUnitList.Count - 1
                        Dim relUnit As IRelatedUnit = UnitOfMeasureSetRet.RelatedUnitList.GetAt(j)
                        If relUnit.Name IsNot Nothing Then
                            sBaseUnitName = relUnit.Name.GetValue()
                            If relUnit.Abbreviation Is Nothing Then
                                sBaseUnitAbbr = sBaseUnitName
                            Else
                                sBaseUnitAbbr = relUnit.Abbreviation.GetValue()
                            End If
                            ' A missing or unparsable ConversionRatio falls back to 1. A ratio
                            ' text of "12", for example, is stored as 12.
                            Try
                                sConvFactor = CDbl(relUnit.ConversionRatio.GetAsString)
                            Catch ex As Exception
                                sConvFactor = 1
                            End Try
                            GetUnitItem(QBD, sUOMName, sBaseUnitName, sBaseUnitAbbr, sConvFactor)
                        End If
                        relUnit = Nothing
                    Next
                End If

                ' Keeps the latest modification time seen that is earlier than LastUOM. That value
                ' becomes LastUOM once the loop ends.
                If UnitOfMeasureSetRet.TimeModified.GetValue > LstUOMNext AndAlso UnitOfMeasureSetRet.TimeModified.GetValue < LastUOM Then
                    LstUOMNext = UnitOfMeasureSetRet.TimeModified.GetValue
                End If
                UnitOfMeasureSetRet = Nothing
            Next
        End If

        ' The sweep removes every row still flagged. On a full reload these are the rows for units
        ' QuickBooks no longer returned.
        Me.Text = "Deleting Old Units of Measure"
        QBD.UOM.DeleteFlaged()


        ' Clearing ReloadUOM makes the next call incremental from the LastUOM stored on the next
        ' line.
        ReloadUOM = False
        LastUOM = LstUOMNext
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Upserts one UOM row keyed by set name and unit name. An empty set name, unit name or
    ''' abbreviation leaves the table unchanged. An existing row gets the new abbreviation and ratio
    ''' and is unflagged so the sweep keeps it. Any exception is swallowed, so a row that fails is
    ''' silently skipped.
    ''' </summary>
    Private Sub GetUnitItem(ByRef QBD As QBData, ByVal lid As String, ByVal uname As String, ByVal abr As String, ByVal ratio As Double)
        Dim uItm As QBData.UOMRow
        If String.IsNullOrEmpty(lid) Then
            Exit Sub
        ElseIf String.IsNullOrEmpty(uname) Then
            Exit Sub
        ElseIf String.IsNullOrEmpty(abr) Then
            Exit Sub
        End If

        Try
            ' FindBy lookup on the table's two-part key; Nothing means the pair has no row yet, so
            ' a new one is added.
            uItm = QBD.UOM.FindByListIDUnitName(lid, uname)
            If uItm Is Nothing Then
                'New Data get a new row
                QBD.UOM.AddUOMRow(lid, uname, abr, ratio, False)
            Else
                'Old Data modify existing row
                uItm.Abbreviation = abr
                uItm.Ratio = ratio
                uItm.Flag = False
            End If
        Catch xe As Exception
            'Do Nothing 
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads the sites, serial/lot and multicurrency settings for QBFileInfo row 0. Each call has
    ''' its own Try, so a failure in one does not stop the other two.
    ''' </summary>
    Public Overrides Sub LoadProperties(ByRef QBD As QBData)
        'Load the has sites property
        Try
            SetHasSites(QBD.QBFileInfo(0))
        Catch ex As Exception
        End Try
        'Load the serial/lot property
        Try
            SetSerialLotMode(QBD.QBFileInfo(0))
        Catch ex As Exception
        End Try
        'Load the multicurrency property
        Try
            SetUsesMultiCurrency(QBD.QBFileInfo(0))
        Catch ex As Exception
        End Try
    End Sub

    'Gets the items in the items list
    Public Overrides Sub GetItems(ByRef QBD As QBData)
        ' One start time shared by every loader below. Modification times at or after it are not
        ' taken into LastItem, so records changed while this load runs are fetched again on the
        ' next incremental pass.
        Dim tstart As DateTime
        Me.Show()
        Me.Text = "Getting Items"

        ' Reset on every call. Each loader raises it, and it becomes LastItem at the end.
        LstINext = "1970-01-01T00:00:00"

        'Flag ItemList
        If ReloadItems = True Then
            ' Full reload: every item row and discount row is flagged and survives the final sweep
            ' only if a returned record unflags it.
            QBD.ItemList.FlagItems()
            QBD.DiscountItems.FlagItems()
        Else
            ' Incremental run: UnFlagsItems and UnFlagItems run instead, so only the item types
            ' flagged by name below are removed.
            QBD.ItemList.UnFlagsItems()
            QBD.DiscountItems.UnFlagItems()
        End If
        tstart = Now()
        ' Each item type is either loaded or, when its switch is off, has all its rows flagged by
        ' type name so the sweep removes them. The type string must match the one the loader
        ' writes into new rows, for example "Inventory".
        If FInv Then
            GetInvItems(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("Inventory")
        End If

        If FNInv Then
            GetNInvItems(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("NonInventory")
        End If
        If FSer Then
            GetSerItems(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("Service")
        End If
        If FOther Then
            GetOtherItems(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("Other Charge")
        End If
        If FAsm Then
            GetAsmItems(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("Assembly")
        End If

        ' Fixed assets also need qbXML major version above 2; otherwise they are flagged and
        ' removed like a type that is switched off.
        If FAs AndAlso QBD.QBFileInfo(0).XmlMajor > 2 Then
            GetAssets(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("Fixed Asset")
        End If
        If FGroup Then
            GetGroupItems(QBD, tstart, ReloadItems)
        Else
            QBD.ItemList.FlagItems("Group")
        End If
        ' Discount items have no switch and are always queried. They live in DiscountItems, not
        ' ItemList.
        GetDiscItems(QBD, tstart, ReloadItems)
        Me.Text = "Deleting Old Items"
        ' Removes every ItemList row still flagged, both types switched off and, on a full reload,
        ' items QuickBooks did not return.
        QBD.ItemList.DeleteFlaged()

        QBD.DiscountItems.DeleteFlagged()

        ' Clearing ReloadItems and storing LstINext makes the next GetItems incremental from the
        ' newest modification time seen before tstart.
        ReloadItems = False
        LastItem = LstINext
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Pages through inventory items and upserts each one into ItemList by name, then rewrites its
    ''' custom-field columns from the returned data extensions and the manufacturer part number.
    ''' Above version 4 it pages with an iterator of MAX_ITEMS records, continues with the iterator
    ''' ID until nothing remains, then sends an explicit stop. Older versions get all records in one
    ''' response. The ReloadItems parameter hides the class member of the same name.
    ''' </summary>
    Private Sub GetInvItems(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemInventoryRetList
        Dim lname As String
        Dim mpn As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim uom As String
        Dim MorePages As Boolean = False
        Me.Text = "Getting Inventory Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemInventoryQuery = QBMgr.AppendItemInventoryQueryRq
        ' Element filtering is only set for major version 4 and up, so no filter is set below
        ' that. The unit-of-measure set and the part number are only asked for from version 7.
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            QBQry.IncludeRetElementList.Add("FullName")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("UnitOfMeasureSetRef")
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("ManufacturerPartNumber")
        End If
        ' Owner ID 0 brings back the data extensions with that owner, the same owner that
        ' GetCustomFieldNames limits its slot list to.
        QBQry.OwnerIDList.Add("0")

        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        ' Iterator paging starts here only above major version 4. With MAX_ITEMS at 100, 250
        ' matching items arrive as pages of 100, 100 and 50.
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        ' First page, or the whole result on older versions.
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)

        Do
            ' Any non-zero status ends paging. Status 1 passes silently, and other codes show the
            ' status message. TopMost is turned off only while the message box is up, so the box
            ' can come to the front.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Inventory Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemInventoryRet = qbinvret.GetAt(i)
                    lname = qbinv.FullName.GetValue
                    Me.Text = "Getting Inventory Item" + vbCrLf + lname

                    ' Items are matched by full name, with single quotes doubled for the
                    ' DataTable.Select filter, so O'Ring becomes 'O''Ring'. Only the first match
                    ' is used.
                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")

                    'MPN
                    If qbinv.ManufacturerPartNumber Is Nothing Then
                        mpn = String.Empty
                    Else
                        mpn = qbinv.ManufacturerPartNumber.GetValue
                    End If

                    ' The UOM set name is read only on version 7+ and only when both the reference
                    ' and its full name are present; otherwise the row gets an empty UOM.
                    If QBD.QBFileInfo(0).XmlMajor >= 7 AndAlso qbinv.UnitOfMeasureSetRef IsNot Nothing AndAlso qbinv.UnitOfMeasureSetRef.FullName IsNot Nothing Then
                        uom = qbinv.UnitOfMeasureSetRef.FullName.GetValue()
                    Else
                        uom = String.Empty
                    End If
                    ' An existing row is unflagged so the sweep keeps it, and its UOM is
                    ' refreshed. Its name and type stay as they were.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.UOM = uom
                        qbitem.Flag = False
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(lname, "Inventory", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        HasSerialDefault, HasLotDefault, False, uom)
                    End If
                    ' Start by clearing all custom fields
                    Try
                        ' The CF1 through CF9 columns are walked by ordinal and cleared before
                        ' refilling, so a value removed in QuickBooks also disappears from the
                        ' cached row.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        'Update Mfgr Part Number
                        If (QBD.QBFileInfo(0).XmlMajor >= 7) AndAlso (qbinv.ManufacturerPartNumber IsNot Nothing) Then
                            Try
                                ' A field's column ordinal is its CustomFields Index plus 2. The
                                ' part-number slot at Index 0 lands on ordinal 2, and a field at
                                ' Index 3 on ordinal 5. If no field has that name, the (0)
                                ' indexing throws and the empty Catch skips it.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + MPN_NAME + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = qbinv.ManufacturerPartNumber.GetValue
                            Catch xe As Exception
                            End Try
                        End If
                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            ' Each data extension goes into the column of the custom field with
                            ' the same name. Names not in CustomFields throw inside the inner Try
                            ' and are skipped.
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Only times before tstart raise LstINext, which keeps the stored watermark
                    ' below the start of this load.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Inventory Items"
                ' The next page is requested only while the last response reports remaining
                ' records and carries an iterator ID. The continuation repeats the element list,
                ' the owner ID and the date filter of the first request.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    ' ClearRequests empties the set so the continuation is its only request, and
                    ' its response is again read at index 0.
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemInventoryQuery = QBMgr.AppendItemInventoryQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("ListID")
                    CCQ.IncludeRetElementList.Add("FullName")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("UnitOfMeasureSetRef")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("ManufacturerPartNumber")
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    ' With MorePages True the loop runs again on the new response, including its
                    ' status check.
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Runs whenever the last response holds an iterator ID, whether paging ended normally
            ' or on an error status. The response to the stop request is not checked.
            QBMgr.ClearRequests()
            Dim CCQ As IItemInventoryQuery = QBMgr.AppendItemInventoryQueryRq
            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If

    End Sub

    ''' <summary>
    ''' Loads non-inventory items with the same paging and upsert flow as the inventory loader,
    ''' writing type "NonInventory". It also requests the part number on version 7+ and stores it in
    ''' the part-number slot.
    ''' </summary>
    Private Sub GetNInvItems(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemNonInventoryRetList
        Dim lname As String
        Dim mpn As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim uom As String
        Dim MorePages = False
        Me.Text = "Getting NonInventory Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemNonInventoryQuery = QBMgr.AppendItemNonInventoryQueryRq
        ' Owner ID 0 brings back the data extensions that map onto the custom-field slots.
        QBQry.OwnerIDList.Add("0")
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            QBQry.IncludeRetElementList.Add("FullName")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("UnitOfMeasureSetRef")
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("ManufacturerPartNumber")
        End If
        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        ' Iterator paging at MAX_ITEMS per page, only above major version 4.
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        Do
            ' Non-zero status ends paging. Only codes other than 1 show a message.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting NonInventory Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemNonInventoryRet = qbinvret.GetAt(i)
                    lname = qbinv.FullName.GetValue
                    Me.Text = "Getting NonInventory Item" + vbCrLf + lname

                    ' Matched by full name with quotes doubled for the Select filter; the first
                    ' match wins.
                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 AndAlso qbinv.UnitOfMeasureSetRef IsNot Nothing AndAlso qbinv.UnitOfMeasureSetRef.FullName IsNot Nothing Then
                        uom = qbinv.UnitOfMeasureSetRef.FullName.GetValue()
                    Else
                        uom = String.Empty
                    End If
                    'MPN
                    If qbinv.ManufacturerPartNumber Is Nothing Then
                        mpn = String.Empty
                    Else
                        mpn = qbinv.ManufacturerPartNumber.GetValue
                    End If
                    ' An existing row is unflagged for the sweep and its UOM refreshed. A new row
                    ' gets the serial and lot defaults and the UOM read above.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                        qbitem.UOM = uom
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(lname, "NonInventory", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        HasSerialDefault, HasLotDefault, False, uom)
                    End If
                    ' Start by clearing all custom fields
                    Try
                        ' Clears all custom columns first, so values removed in QuickBooks are not
                        ' kept.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        'Update Mfgr Part Number
                        If (QBD.QBFileInfo(0).XmlMajor >= 7) AndAlso (qbinv.ManufacturerPartNumber IsNot Nothing) Then
                            Try
                                ' Slot column is Index plus 2, so the part number at Index 0 goes
                                ' to ordinal 2. If the slot is missing, the value is skipped.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + MPN_NAME + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = qbinv.ManufacturerPartNumber.GetValue
                            Catch xe As Exception
                            End Try
                        End If

                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Raises the shared watermark only for times before the load's start.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting NonInventory Items"
                ' Continues while records remain and an iterator ID is present.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    ' The continuation replaces the previous request so the response stays at
                    ' index 0.
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemNonInventoryQuery = QBMgr.AppendItemNonInventoryQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("ListID")
                    CCQ.IncludeRetElementList.Add("FullName")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("UnitOfMeasureSetRef")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("ManufacturerPartNumber")
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops the iterator once paging is over, whenever the last response still carries an
            ' iterator ID.
            QBMgr.ClearRequests()
            Dim CCQ As IItemNonInventoryQuery = QBMgr.AppendItemNonInventoryQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If
    End Sub
    ''' <summary>
    ''' Loads service items, type "Service". Unlike the two loaders above, it neither requests nor
    ''' stores a part number, so only data extensions fill the custom columns.
    ''' </summary>
    Private Sub GetSerItems(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemServiceRetList
        Dim lname As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim uom As String
        Dim MorePages = False
        Me.Text = "Getting Service Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemServiceQuery = QBMgr.AppendItemServiceQueryRq
        ' Owner ID 0 data extensions are the ones copied into the custom columns.
        QBQry.OwnerIDList.Add("0")
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            QBQry.IncludeRetElementList.Add("FullName")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
            ' Unit-of-measure set only from version 7.
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("UnitOfMeasureSetRef")
        End If
        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        Do
            ' Non-zero status ends paging; codes other than 1 show a message first.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Service Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemServiceRet = qbinvret.GetAt(i)
                    lname = qbinv.FullName.GetValue
                    Me.Text = "Getting Service Item" + vbCrLf + lname

                    ' Matched by full name with quotes doubled; the first match wins.
                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 AndAlso qbinv.UnitOfMeasureSetRef IsNot Nothing AndAlso qbinv.UnitOfMeasureSetRef.FullName IsNot Nothing Then
                        uom = qbinv.UnitOfMeasureSetRef.FullName.GetValue()
                    Else
                        uom = String.Empty
                    End If
                    ' Existing rows are unflagged and their UOM refreshed, and new rows are added
                    ' with the default serial and lot values.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                        qbitem.UOM = uom
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(lname, "Service", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                         HasSerialDefault, HasLotDefault, False, uom)
                    End If
                    ' Start by clearing all custom fields
                    Try
                        ' Clearing first means the part-number slot, Index 0 on version 7+, is
                        ' always empty for service items.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                ' Column ordinal is the field's Index plus 2. Unknown names throw
                                ' and are skipped.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Only times before tstart raise the shared watermark.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Service Items"
                ' Next page only while records remain and an iterator ID exists.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemServiceQuery = QBMgr.AppendItemServiceQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("ListID")
                    CCQ.IncludeRetElementList.Add("FullName")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("UnitOfMeasureSetRef")
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops an open iterator after the last page.
            QBMgr.ClearRequests()
            Dim CCQ As IItemServiceQuery = QBMgr.AppendItemServiceQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If

    End Sub

    ''' <summary>
    ''' Loads other-charge items, type "Other Charge". No unit of measure and no part number are
    ''' requested, so existing rows have UOM reset to empty and new rows get an empty UOM.
    ''' </summary>
    Private Sub GetOtherItems(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemOtherChargeRetList
        Dim lname As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim MorePages = False
        Me.Text = "Getting Other Charge Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemOtherChargeQuery = QBMgr.AppendItemOtherChargeQueryRq
        ' Owner ID 0 data extensions feed the custom columns.
        QBQry.OwnerIDList.Add("0")
        ' Element filtering only from major version 4.
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            QBQry.IncludeRetElementList.Add("FullName")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
        End If
        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)

        Do
            ' Non-zero status ends paging; codes other than 1 show a message.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Other Charge Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemOtherChargeRet = qbinvret.GetAt(i)
                    lname = qbinv.FullName.GetValue
                    Me.Text = "Getting Other Charge Item" + vbCrLf + lname

                    ' Matched by full name with quotes doubled; the first match wins.
                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")

                    ' An existing row is unflagged so the sweep keeps it.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                        qbitem.UOM = String.Empty
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(lname, "Other Charge", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        HasSerialDefault, HasLotDefault, False, String.Empty)
                    End If
                    ' Start by clearing all custom fields
                    Try
                        ' Custom columns are cleared, then refilled from the data extensions.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                ' Column ordinal is the field's Index plus 2. Unknown names are
                                ' skipped.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Only times before tstart raise the shared watermark.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Other Charge Items"
                ' Continues while records remain and an iterator ID exists.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemOtherChargeQuery = QBMgr.AppendItemOtherChargeQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("ListID")
                    CCQ.IncludeRetElementList.Add("FullName")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops an open iterator after the last page.
            QBMgr.ClearRequests()
            Dim CCQ As IItemOtherChargeQuery = QBMgr.AppendItemOtherChargeQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If
    End Sub
    ''' <summary>
    ''' Loads inventory assembly items, type "Assembly", a type string that UpdateLine.IsInventory
    ''' treats as inventory. Otherwise it matches the service loader: UOM on version 7+, no part
    ''' number.
    ''' </summary>
    Private Sub GetAsmItems(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemInventoryAssemblyRetList
        Dim dextdefret As IDataExtDefRetList = Nothing
        Dim lname As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim uom As String
        Dim MorePages As Boolean = False
        Me.Text = "Getting Assembly Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemInventoryAssemblyQuery = QBMgr.AppendItemInventoryAssemblyQueryRq
        ' Owner ID 0 data extensions feed the custom columns.
        QBQry.OwnerIDList.Add("0")
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            QBQry.IncludeRetElementList.Add("FullName")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
            ' Unit-of-measure set only from version 7.
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("UnitOfMeasureSetRef")
        End If
        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        Do
            ' Non-zero status ends paging; codes other than 1 show a message.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Assembly Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemInventoryAssemblyRet = qbinvret.GetAt(i)
                    lname = qbinv.FullName.GetValue
                    Me.Text = "Getting Assembly Item" + vbCrLf + lname
                    ' Matched by full name with quotes doubled; the first match wins.
                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 AndAlso qbinv.UnitOfMeasureSetRef IsNot Nothing AndAlso qbinv.UnitOfMeasureSetRef.FullName IsNot Nothing Then
                        uom = qbinv.UnitOfMeasureSetRef.FullName.GetValue()
                    Else
                        uom = String.Empty
                    End If

                    ' An existing row is unflagged and its UOM refreshed; a new row gets the
                    ' serial and lot defaults.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                        qbitem.UOM = uom
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(lname, "Assembly", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        HasSerialDefault, HasLotDefault, False, uom)
                    End If
                    ' Start by clearing all custom fields
                    Try
                        ' Custom columns are cleared before refilling, so stale values go away.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                ' Column ordinal is the field's Index plus 2. Unknown names are
                                ' skipped.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Only times before tstart raise the shared watermark.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Assembly Items"
                ' Continues while records remain and an iterator ID exists.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemInventoryAssemblyQuery = QBMgr.AppendItemInventoryAssemblyQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("ListID")
                    CCQ.IncludeRetElementList.Add("FullName")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("UnitOfMeasureSetRef")
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops an open iterator after the last page.
            QBMgr.ClearRequests()
            Dim CCQ As IItemInventoryAssemblyQuery = QBMgr.AppendItemInventoryAssemblyQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If
    End Sub
    ''' <summary>
    ''' Loads fixed-asset items, type "Fixed Asset". Records are read by Name rather than FullName,
    ''' both in the element list and when matching rows. GetItems only calls this for qbXML major
    ''' above 2.
    ''' </summary>
    Private Sub GetAssets(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemFixedAssetRetList
        Dim dextdefret As IDataExtDefRetList = Nothing
        Dim lname As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim MorePages As Boolean = False
        Me.Text = "Getting Fixed Asset Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemFixedAssetQuery = QBMgr.AppendItemFixedAssetQueryRq
        ' Owner ID 0 data extensions feed the custom columns.
        QBQry.OwnerIDList.Add("0")
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            ' Requests Name rather than FullName, matching the property read in the loop.
            QBQry.IncludeRetElementList.Add("Name")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
        End If
        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        Do
            ' Non-zero status ends paging; codes other than 1 show a message.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Fixed Asset Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemFixedAssetRet = qbinvret.GetAt(i)
                    ' Name is used as the row key here, so it has to be present on every returned
                    ' record.
                    lname = qbinv.Name.GetValue
                    Me.Text = "Getting Fixed Asset Item" + vbCrLf + lname
                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")

                    ' An existing row is unflagged and its UOM cleared, because no unit of measure
                    ' is read for fixed assets.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                        qbitem.UOM = String.Empty
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(qbinv.Name.GetValue, "Fixed Asset", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                HasSerialDefault, HasLotDefault, False, String.Empty)
                    End If
                    ' Start by clearing all custom fields
                    Try
                        ' Custom columns are cleared before refilling.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                ' Column ordinal is the field's Index plus 2. Unknown names are
                                ' skipped.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Only times before tstart raise the shared watermark.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Fixed Asset Items"
                ' Continues while records remain and an iterator ID exists.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemFixedAssetQuery = QBMgr.AppendItemFixedAssetQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("ListID")
                    ' The continuation repeats Name, matching the first request.
                    CCQ.IncludeRetElementList.Add("Name")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops an open iterator after the last page.
            QBMgr.ClearRequests()
            Dim CCQ As IItemFixedAssetQuery = QBMgr.AppendItemFixedAssetQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If
    End Sub
    ''' <summary>
    ''' Loads group items, type "Group". Like fixed assets they are keyed by Name, and on version 7+
    ''' they also carry a unit-of-measure set.
    ''' </summary>
    Private Sub GetGroupItems(ByRef QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemGroupRetList
        Dim dextdefret As IDataExtDefRetList = Nothing
        Dim lname As String
        Dim qbitem As QBData.ItemListRow
        Dim itms() As QBData.ItemListRow
        Dim uom As String
        Dim MorePages As Boolean = False
        Me.Text = "Getting Group Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemGroupQuery = QBMgr.AppendItemGroupQueryRq
        ' Owner ID 0 data extensions feed the custom columns.
        QBQry.OwnerIDList.Add("0")
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("ListID")
            QBQry.IncludeRetElementList.Add("Name")
            QBQry.IncludeRetElementList.Add("TimeModified")
            QBQry.IncludeRetElementList.Add("DataExtRet")
            ' Unit-of-measure set only from version 7.
            If QBD.QBFileInfo(0).XmlMajor >= 7 Then QBQry.IncludeRetElementList.Add("UnitOfMeasureSetRef")
        End If
        ' Incremental runs only fetch items modified since LastItem.
        If ReloadItems = False Then
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)

        Do
            ' Non-zero status ends paging; codes other than 1 show a message.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Group Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemGroupRet = qbinvret.GetAt(i)
                    ' Name, not FullName, is the matching key for groups.
                    lname = qbinv.Name.GetValue
                    Me.Text = "Getting Group Item" + vbCrLf + lname

                    itms = QBD.ItemList.Select("Name ='" + lname.Replace("'", "''") + "'")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 AndAlso qbinv.UnitOfMeasureSetRef IsNot Nothing AndAlso qbinv.UnitOfMeasureSetRef.FullName IsNot Nothing Then
                        uom = qbinv.UnitOfMeasureSetRef.FullName.GetValue()
                    Else
                        uom = String.Empty
                    End If

                    ' An existing row is unflagged and its UOM refreshed; a new row gets the
                    ' serial and lot defaults.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                        qbitem.UOM = uom
                    Else
                        'It's a new item
                        qbitem = QBD.ItemList.AddItemListRow(lname, "Group", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                        HasSerialDefault, HasLotDefault, False, uom)
                    End If

                    ' Start by clearing all custom fields
                    Try
                        ' Custom columns are cleared before refilling.
                        For k As Integer = QBD.ItemList.CF1Column.Ordinal To QBD.ItemList.CF9Column.Ordinal
                            qbitem.Item(k) = Nothing
                        Next
                        ' Then add all existing custom fields
                        For j As Integer = 0 To qbinv.DataExtRetList.Count
                            Dim dext As IDataExtRet = qbinv.DataExtRetList.GetAt(j)
                            Try
                                ' Column ordinal is the field's Index plus 2. Unknown names are
                                ' skipped.
                                Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name ='" + dext.DataExtName.GetValue.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
                                qbitem.Item(c) = dext.DataExtValue.GetValue
                            Catch xe As Exception
                            End Try
                            dext = Nothing
                        Next
                    Catch xe As Exception
                    End Try

                    ' Only times before tstart raise the shared watermark.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Group Items"
                ' Continues while records remain and an iterator ID exists.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemGroupQuery = QBMgr.AppendItemGroupQueryRq

                    ' The element list, iterator, page size, owner and date filter are set again,
                    ' as in the first request.
                    CCQ.IncludeRetElementList.Add("ListID")
                    CCQ.IncludeRetElementList.Add("Name")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.IncludeRetElementList.Add("DataExtRet")
                    If QBD.QBFileInfo(0).XmlMajor >= 7 Then CCQ.IncludeRetElementList.Add("UnitOfMeasureSetRef")

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.OwnerIDList.Add("0")

                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If

                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops an open iterator after the last page.
            QBMgr.ClearRequests()
            Dim CCQ As IItemGroupQuery = QBMgr.AppendItemGroupQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If
    End Sub
    ''' <summary>
    ''' Loads discount items into DiscountItems rather than ItemList. Rows hold only the name, with
    ''' no custom fields or unit of measure. QBD is passed ByVal, which copies only the reference,
    ''' so the table changes still reach the caller's dataset.
    ''' </summary>
    Private Sub GetDiscItems(ByVal QBD As QBData, ByVal tstart As DateTime, ByVal ReloadItems As Boolean)
        Dim qbinvret As IItemDiscountRetList
        Dim lname As String
        Dim qbitem As QBData.DiscountItemsRow
        Dim itms() As QBData.DiscountItemsRow
        Dim MorePages As Boolean = False
        Me.Text = "Getting Discount Items"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim QBQry As IItemDiscountQuery = QBMgr.AppendItemDiscountQueryRq
        ' Only the name and modification time are requested, because rows are keyed by name alone.
        If QBD.QBFileInfo(0).XmlMajor >= 4 Then
            QBQry.IncludeRetElementList.Add("FullName")
            QBQry.IncludeRetElementList.Add("TimeModified")
        End If
        ' Owner ID 0 is requested as in the other item queries.
        QBQry.OwnerIDList.Add("0")
        ' Same LastItem filter as the other loaders. Discount times also feed LstINext, and
        ' through it LastItem.
        If ReloadItems = False Then
            'End Date = false, end date will be uninitilzed and will pull everything
            QBQry.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem)
        End If
        If QBD.QBFileInfo(0).XmlMajor > 4 Then
            QBQry.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
            QBQry.iterator.SetValue(ENiterator.itStart)
        End If
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)

        Do
            ' Non-zero status ends paging; codes other than 1 show a message.
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                    Me.TopMost = False
                    MsgBox("Error Getting Discount Items:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
                MorePages = False
            Else
                qbinvret = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To qbinvret.Count - 1
                    Dim qbinv As IItemDiscountRet = qbinvret.GetAt(i)
                    lname = qbinv.FullName.GetValue
                    Me.Text = "Getting Discount Item" + vbCrLf + lname

                    ' Looked up in DiscountItems only, so an ItemList row with the same name is
                    ' not affected.
                    itms = QBD.DiscountItems.Select("Name ='" + qbinv.FullName.GetValue.Replace("'", "''") + "'")

                    ' An existing discount row is unflagged so the DeleteFlagged sweep in GetItems
                    ' keeps it.
                    If itms.GetLength(0) > 0 Then
                        'It exists just update it
                        qbitem = itms(0)
                        qbitem.Flag = False
                    Else
                        'It's a new item
                        qbitem = QBD.DiscountItems.AddDiscountItemsRow(qbinv.FullName.GetValue, False)
                    End If
                    ' Only times before tstart raise the shared watermark.
                    If qbinv.TimeModified.GetValue > LstINext AndAlso qbinv.TimeModified.GetValue < tstart Then
                        LstINext = qbinv.TimeModified.GetValue
                    End If
                    qbinv = Nothing
                Next
                Me.Text = "Getting Discount Items"
                ' Continues while records remain and an iterator ID exists.
                If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorRemainingCount > 0 _
                    AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
                    QBMgr.ClearRequests()
                    Dim CCQ As IItemDiscountQuery = QBMgr.AppendItemDiscountQueryRq

                    CCQ.iterator.SetValue(ENiterator.itContinue)
                    CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
                    CCQ.ORListQuery.ListFilter.MaxReturned.SetValue(MAX_ITEMS)
                    CCQ.IncludeRetElementList.Add("FullName")
                    CCQ.IncludeRetElementList.Add("TimeModified")
                    CCQ.OwnerIDList.Add("0")
                    If ReloadItems = False Then
                        'End Date = false, end date will be uninitilzed and will pull everything
                        CCQ.ORListQuery.ListFilter.FromModifiedDate.SetValue(LastItem, False)
                    End If
                    CCQ = Nothing
                    QBMsgSetRs = Sess.DoRequests(QBMgr)
                    MorePages = True
                Else
                    MorePages = False
                End If
            End If
        Loop While MorePages = True

        'Close out the iterator to avoid leaked iterators (CPU hog)
        If QBD.QBFileInfo(0).XmlMajor > 4 AndAlso QBMsgSetRs.ResponseList.GetAt(0).iteratorID.Length > 0 Then
            ' Stops an open iterator after the last page.
            QBMgr.ClearRequests()
            Dim CCQ As IItemDiscountQuery = QBMgr.AppendItemDiscountQueryRq

            CCQ.iterator.SetValue(ENiterator.itStop)
            CCQ.iteratorID.SetValue(QBMsgSetRs.ResponseList.GetAt(0).iteratorID)
            CCQ = Nothing
            QBMsgSetRs = Sess.DoRequests(QBMgr)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds CustomFields as a dense list of slots numbered 0 to n-1. The part-number slot comes
    ''' first on version 7+, followed by each item data-extension definition with owner ID 0, in the
    ''' order returned. Any rename, addition or removal of a slot sets ReloadItems, because item
    ''' rows store custom values by slot position and all of them must be rewritten.
    ''' </summary>
    Public Overrides Sub GetCustomFieldNames(ByRef QBD As QBData)
        Dim HasMFGRPART = False
        Me.Show()
        Me.Text = "Getting Custom Field Names"

        ' The definition query is built at qbXML 2.0 whatever the file's version; only the country
        ' comes from the file.
        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, 2, 0)
        ' Files at version 7 and up get the part-number slot.
        HasMFGRPART = QBD.QBFileInfo(0).XmlMajor >= 7

        Dim QBQry As IDataExtDefQuery = QBMgr.AppendDataExtDefQueryRq
        ' Only definitions assigned to items are requested.
        QBQry.ORDataExtDefQuery.AssignToObjectList.Add(ENAssignToObject.atoItem)
        QBQry = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        ' On an error status the table and ReloadItems stay as they were.
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                Me.TopMost = False
                MsgBox("Error Getting Custom Field Names:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, _
                     MsgBoxStyle.Critical, ProgramName)
                Me.TopMost = True
            End If
        Else
            Dim DefRetList As IDataExtDefRetList = QBMsgSetRs.ResponseList.GetAt(0).Detail
            ' Next free slot index. After both passes it equals the number of slots kept: the
            ' part-number slot plus three public fields gives 4.
            Dim cnt As Integer = 0
            Dim q As Integer = 0
            Dim drows() As QBData.CustomFieldsRow

            If HasMFGRPART Then
                'Add the mfgr part # field always
                drows = QBD.CustomFields.Select("Index = " + cnt.ToString)
                If drows.GetLength(0) > 0 Then
                    If drows(0).Name <> MPN_NAME Then
                        drows(0).Name = MPN_NAME
                        ReloadItems = True
                    End If
                Else
                    QBD.CustomFields.AddCustomFieldsRow(CShort(cnt), MPN_NAME)
                    ReloadItems = True
                End If
                cnt += 1
            End If


            For i As Integer = 0 To DefRetList.Count - 1
                Dim DefRet As IDataExtDefRet = DefRetList.GetAt(i)
                ' Only definitions with owner ID 0 get a slot. Others are skipped without using up
                ' an index.
                If Not DefRet.OwnerID Is Nothing AndAlso DefRet.OwnerID.GetValue = 0 Then
                    'Add a custom field
                    drows = QBD.CustomFields.Select("Index = " + cnt.ToString)
                    If drows.GetLength(0) > 0 Then
                        ' Renaming a slot in place changes which field its column holds, so items
                        ' must reload.
                        If drows(0).Name <> DefRet.DataExtName.GetValue Then
                            drows(0).Name = DefRet.DataExtName.GetValue
                            ReloadItems = True
                        End If
                    Else
                        QBD.CustomFields.AddCustomFieldsRow(CShort(cnt), DefRet.DataExtName.GetValue)
                        ReloadItems = True
                    End If
                    cnt += 1
                End If
                DefRet = Nothing
            Next
            'Clean up any remaining custom fields in the CF table that don't apply
            drows = QBD.CustomFields.Select("Index >= " + cnt.ToString)
            ' Slots at or above cnt no longer match any definition and are deleted. With cnt at 4,
            ' rows with Index 4 and up go, and items reload.
            For q = 0 To drows.GetLength(0) - 1
                drows(q).Delete()
                ReloadItems = True
            Next
        End If
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Opens with the don't-care open mode, so QuickBooks keeps whatever mode the file is already
    ''' in.
    ''' </summary>
    Public Overrides Function Open(ByVal File As String, ByVal id As Guid, Optional ByVal QMode As Boolean = False) As Boolean
        Return OpenQB(File, id, ENOpenMode.omDontCare, QMode)
    End Function
    ''' <summary>
    ''' Connects and begins a session, looping while Retry is set so the user can correct QuickBooks
    ''' and try again. Returns True only after a session on the requested file has begun. A file
    ''' mismatch, a failed BeginSession or a failed connection leads to a prompt (unless QMode is
    ''' set) and returns False when the user declines. Lock is taken once before the loop.
    ''' </summary>
    Protected Function OpenQB(ByVal file As String, ByVal id As Guid, Optional ByVal mode As ENOpenMode = ENOpenMode.omDontCare, Optional ByVal QMode As Boolean = False) As Boolean
        Dim rval As Boolean
        Dim Retry As Boolean = False
        Lock()
        ' The wait cursor stays for the whole open; Close sets the default cursor back.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Do
            Retry = False
            Me.Show()
            Me.Text = "Connecting To QuickBooks..."
            ' Calling open on an instance whose session or connection is still up first runs this
            ' class's Close, which ends the session, closes the connection and calls Unlock, then
            ' waits 200 ms.
            If bSessionBegun Or bConnectionOpen Then
                Me.Close()
                Threading.Thread.Sleep(200)
            End If
            Try
                ' A new session manager for each attempt, opened as a local desktop connection
                ' with an empty application ID.
                Sess = New QBSessionManager
                Sess.OpenConnection2("", "SmartScan Verification", ENConnectionType.ctLocalQBD)
                bConnectionOpen = True
                ' Call BeginSession, as shown in the UI of QuickBooks Pro, Premier, or Enterprise.
                Try
                    ' TopMost is turned off while BeginSession runs, so any QuickBooks dialog it
                    ' raises is not hidden behind this window.
                    Me.TopMost = False
                    Sess.BeginSession(file, mode)
                    TopMost = True
                    bSessionBegun = True
                Catch ex As Exception
                    TopMost = True
                    ' Company File may be not be available for different reasons.
                    ' If company file name is blank, this code assumes the user has selected to work with currently opened company file in QuickBooks.
                    ' Checks if company file is available, notifies user and exists.
                    If file <> "" Then
                        ' A named file failed to open, so the file currently open in QuickBooks is
                        ' tried and its stored identifier compared with id.
                        Try
                            TopMost = False
                            Sess.BeginSession("", mode)
                            TopMost = True
                            ' CompanyGuid creates and stores a new identifier when the open file
                            ' has none, so a file never identified before is also reported as a
                            ' mismatch.
                            If Not id.Equals(CompanyGuid("US")) Then
                                Me.Hide()
                                Retry = MsgBox("QuickBooks is currently open to a different file than selected." + vbCrLf + "Either open the " + _
                                               "correct file in QuickBooks or Select the Set New Company File option on the File menu. " + vbCrLf + vbCrLf + _
                                               "Would you like to try connecting again?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Unable to connect to QuickBooks") = MsgBoxResult.Yes
                                ' The fallback session is open at this point; the flag lets the
                                ' Me.Close below end it.
                                bSessionBegun = True
                                Me.Close()
                                If Not Retry Then Return False
                            End If
                        Catch ex2 As Exception
                            TopMost = True
                            ' If even the current-file session fails, the first exception goes to
                            ' the outer handler.
                            Throw ex
                        End Try
                        ' This is reached both when the identifiers match and after a Yes above.
                        ' The outer handler decides on the retry; with QMode set, Retry keeps the
                        ' answer given above.
                        Throw ex
                    Else
                        ' With a blank file name the only attempt was the file currently open in
                        ' QuickBooks, so the user is asked to open it and log in.
                        Retry = MsgBox("Unable to connect to new QuickBooks Company file." + vbCrLf + vbCrLf + _
                                        "Make sure that the desired Company file is open in QuickBooks," + vbCrLf + _
                                        "and if this is your first time connecting to the Company file," + vbCrLf + _
                                        "please make sure you are logged in to the Company file" + vbCrLf + _
                                        "as the Admin user, in Single User Mode." + vbCrLf + vbCrLf + _
                                        "Would you like to try connecting to QuickBooks again?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                                        "Unable to connect to QuickBooks") = MsgBoxResult.Yes
                        If Not Retry Then
                            Return False
                        End If
                    End If
                End Try
                ' The connect step is finished, so the window hides before the retry decision.
                Me.Hide()
                ' Retry is False after a successful BeginSession, so True here means the user
                ' asked to retry.
                If Not Retry Then
                    rval = True
                    Exit Do
                End If
            Catch ex As Exception
                ' QMode suppresses the prompts and the log entry. Retry then keeps its value from
                ' this pass, which is False unless the mismatch prompt set it.
                If Not QMode Then
                    Me.Hide()
                    ' The prompt text depends on whether a specific file was asked for.
                    If file = "" Then
                        Retry = MsgBox("Unable to connect to new QuickBooks Company file." + vbCrLf + vbCrLf + _
                                   "Make sure that the desired Company file is open in QuickBooks," + vbCrLf + _
                                   "and if this is your first time connecting to the Company file," + vbCrLf + _
                                   "please make sure you are logged in to the Company file" + vbCrLf + _
                                   "as the Admin user, in Single User Mode." + vbCrLf + vbCrLf + _
                                   "Would you like to try connecting to QuickBooks again?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                                   "Unable to connect to QuickBooks") = MsgBoxResult.Yes
                    Else
                        Retry = MsgBox("Current QuickBooks file:" + vbCrLf + vbTab + _
                                file + vbCrLf + "must be set to auto-logon." + vbCrLf + vbCrLf + _
                                "Would you like to try connecting to QuickBooks again?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                                "Unable to connect to QuickBooks") = MsgBoxResult.Yes
                    End If

                    ' The exception is logged only when prompts are allowed.
                    Globals.LogError(ex, False)
                End If
                ' Whatever this pass opened is torn down before the retry decision.
                Me.Close()
                If Not Retry Then
                    rval = False
                    Exit Do
                End If
            End Try
        Loop While Retry
        Return rval
    End Function
    ''' <summary>
    ''' Undoes OpenQB in reverse order: ends the session, closes the connection, unlocks, hides,
    ''' drops Sess and pauses 500 ms before setting the cursor back. Each teardown call checks its
    ''' own flag, so a second Close, or a Close after a failed open, does not call EndSession or
    ''' CloseConnection again.
    ''' </summary>
    Public Overrides Sub Close()
        If bSessionBegun Then
            Sess.EndSession()
            bSessionBegun = False
        End If
        If bConnectionOpen Then
            Sess.CloseConnection()
            bConnectionOpen = False
        End If
        Unlock()
        If Me.Visible Then Me.Hide()
        Sess = Nothing
        Thread.Sleep(500)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only checks that the path exists on disk; nothing is asked of QuickBooks.
    ''' </summary>
    Public Overrides Function CompanyFilePresent(ByVal File As String) As Boolean
        Return System.IO.File.Exists(File)
    End Function

    ''' <summary>
    ''' Fills a file-info row from the open session. It takes the highest supported qbXML version,
    ''' caps it at 11.0 for US and 3.0 otherwise, sets the company identifier and records the file
    ''' path. A missing or changed path forces full item and UOM reloads. Without a begun session it
    ''' returns Guid.Empty and changes nothing.
    ''' </summary>
    Public Overrides Function Test(ByRef file As QBData.QBFileInfoRow) As Guid
        Dim rguid As Guid
        Dim MaxVersion As String = "0"

        Me.Show()
        Me.Text = "Testing QuickBooks"
        If bSessionBegun = False Then Return Guid.Empty

        With file
            ' A version string may carry a two-letter country prefix: "CA3.0" gives Country CA and
            ' version 3.0, and a plain number means US. Country is set on each pass, so it ends as
            ' the country of the last string.
            For Each v As String In Sess.QBXMLVersionsForSession
                If Not IsNumeric(v) Then
                    .Country = v.Substring(0, 2)
                    v = v.Substring(2)
                Else
                    .Country = "US"
                End If
                ' Compared as numbers, so "10.0" beats "9.0" where a text comparison would not.
                If CDbl(v) > CDbl(MaxVersion) Then
                    MaxVersion = v
                End If
            Next
            ' "8.1" splits into major 8 and minor 1. A version without a dot makes versionarray(1)
            ' throw, and minor becomes 0.
            Dim versionarray() As String = Split(MaxVersion, ".")
            .XmlMajor = CInt(versionarray(0))
            If .Country = "US" Then
                ' US versions at or above 11 are stored as 11.0, so 13.0 becomes 11.0 while 8.1
                ' stays 8.1.
                If .XmlMajor >= 11 Then
                    .XmlMajor = 11
                    .XmlMinor = 0
                Else
                    Try
                        .XmlMinor = CInt(versionarray(1))
                    Catch ex As Exception
                        .XmlMinor = 0
                    End Try
                End If
            Else
                ' Non-US versions at or above 3 are stored as 3.0.
                If .XmlMajor >= 3 Then
                    .XmlMajor = 3
                    .XmlMinor = 0
                Else
                    Try
                        .XmlMinor = CInt(versionarray(1))
                    Catch ex As Exception
                        .XmlMinor = 0
                    End Try
                End If
            End If

            ' Reads the identifier kept in the company file, or creates and stores one if there is
            ' none.
            rguid = CompanyGuid(.Country)
            .QBFileID = rguid
            ' A new or different file path means the cached items and units belong to another
            ' file, so full reloads of both are requested.
            If .IsQBFilePathNull OrElse Sess.GetCurrentCompanyFileName <> .QBFilePath Then
                .QBFilePath = Sess.GetCurrentCompanyFileName
                ReloadItems = True
                ReloadUOM = True
            End If
        End With
        'Load the has sites property
        SetHasSites(file)
        'Load the serial/lot property
        SetSerialLotMode(file)
        'Load the multicurrency property
        SetUsesMultiCurrency(file)

        Me.Hide()
        Return rguid
    End Function

    ''' <summary>
    ''' Searches a data-extension list for the first entry whose name matches exactly and returns
    ''' its value. When there is no match, a Nothing list or any error, FNF is returned.
    ''' </summary>
    Protected Function GetCustomField(ByVal DExtList As IDataExtRetList, ByVal Name As String, Optional ByVal FNF As String = Nothing) As String
        Try
            For j As Integer = 0 To DExtList.Count - 1
                Dim dext As IDataExtRet = DExtList.GetAt(j)
                If dext.DataExtName.GetValue = Name Then
                    Return dext.DataExtValue.GetValue
                End If
                dext = Nothing
            Next
        Catch xe As Exception
        End Try
        Return FNF
    End Function
    ''' <summary>
    ''' Reads a custom value cached in ItemList. It finds the item row and the field's slot by name,
    ''' then returns the column at Index plus 2. A missing item, a missing field or a DBNull cell
    ''' all end in the Catch and return FNF.
    ''' </summary>
    Protected Function GetCustomFieldFromItemList(ByRef QBD As QBData, ByVal ItemName As String, ByVal FieldName As String, Optional ByVal FNF As String = Nothing) As String
        Try
            Dim lstitem As QBData.ItemListRow = QBD.ItemList.Select("Name = '" + ItemName.Replace("'", "''") + "'")(0)
            Dim c As Integer = DirectCast(QBD.CustomFields.Select("Name = '" + FieldName.Replace("'", "''") + "'")(0), QBData.CustomFieldsRow).Index + 2
            Return CStr(lstitem.Item(c))
        Catch ex As Exception
            Return FNF
        End Try
    End Function
    ''' <summary>
    ''' Prefers the value in the given data-extension list, then the ItemList cache, then FNF. The
    ''' cached lookup always runs first, because its result is passed as the fallback argument.
    ''' </summary>
    Protected Function GetItemCustomField(ByVal DExtList As IDataExtRetList, ByRef QBD As QBData, ByVal ItemName As String, ByVal FieldName As String, Optional ByVal FNF As String = Nothing) As String
        Return GetCustomField(DExtList, FieldName, GetCustomFieldFromItemList(QBD, ItemName, FieldName, FNF))
    End Function
#Region "Sites"
    ''' <summary>
    ''' Cached result of the last SetHasSites call; False until then.
    ''' </summary>
    Protected m_sites As Boolean = False
    Public Overrides ReadOnly Property HasSites() As Boolean
        Get
            Return m_sites
        End Get
    End Property
    ''' <summary>
    ''' Sets m_sites to False, then on version 10+ files reads the multi-location inventory
    ''' preference. The request is always built as US 10.0 whatever the file's country. A failed
    ''' query shows a message and leaves False.
    ''' </summary>
    Protected Sub SetHasSites(ByRef fileinfo As QBData.QBFileInfoRow)
        m_sites = False
        If fileinfo.XmlMajor < 10 Then Exit Sub

        Me.Show()
        Me.Text = "Getting Company Preferences"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest("US", 10, 0)
        QBMgr.AppendPreferencesQueryRq.IncludeRetElementList.Add("MultiLocationInventoryPreferences")
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            Me.TopMost = False
            MsgBox("Could Not Get Preferences", MsgBoxStyle.Critical, ProgramName)
            Me.TopMost = True
        Else
            Dim PrefsRet As IPreferencesRet = QBMsgSetRs.ResponseList.GetAt(0).Detail
            ' Either the preference block or its flag may be absent; both cases leave m_sites
            ' False.
            If PrefsRet.MultiLocationInventoryPreferences IsNot Nothing AndAlso _
                PrefsRet.MultiLocationInventoryPreferences.IsMultiLocationInventoryEnabled IsNot Nothing Then

                m_sites = PrefsRet.MultiLocationInventoryPreferences.IsMultiLocationInventoryEnabled.GetValue
            End If
        End If
    End Sub
#End Region
#Region "Serial/Lot Mode"
    ''' <summary>
    ''' Starts at 0 and is set back to 0 each time SetSerialLotMode runs.
    ''' </summary>
    Protected m_seriallotmode As ENIsTrackingSerialOrLotNumber = 0
    Public ReadOnly Property SerialLotMode() As ENIsTrackingSerialOrLotNumber
        Get
            Return m_seriallotmode
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as SetHasSites for version 11+ files, reading the items and inventory
    ''' preferences with a US 11.0 request.
    ''' </summary>
    Protected Sub SetSerialLotMode(ByRef fileinfo As QBData.QBFileInfoRow)
        m_seriallotmode = 0
        If fileinfo.XmlMajor < 11 Then Exit Sub
        Me.Show()
        Me.Text = "Getting Company Preferences"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest("US", 11, 0)
        QBMgr.AppendPreferencesQueryRq.IncludeRetElementList.Add("ItemsAndInventoryPreferences")
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            Me.TopMost = False
            MsgBox("Could Not Get Preferences", MsgBoxStyle.Critical, ProgramName)
            Me.TopMost = True
        Else
            Dim PrefsRet As IPreferencesRet = QBMsgSetRs.ResponseList.GetAt(0).Detail
            If PrefsRet.ItemsAndInventoryPreferences IsNot Nothing AndAlso _
                PrefsRet.ItemsAndInventoryPreferences.IsTrackingSerialOrLotNumber IsNot Nothing Then

                ' Stores the enum value exactly as returned; IsSerialLotMatch compares against it.
                m_seriallotmode = PrefsRet.ItemsAndInventoryPreferences.IsTrackingSerialOrLotNumber.GetValue
            End If
        End If
    End Sub
    ''' <summary>
    ''' True only when the requested type is the one the company tracks. Any other SerialLotType,
    ''' None included, gives False.
    ''' </summary>
    Public Function IsSerialLotMatch(ByVal sltype As SerialLotType) As Boolean
        Select Case sltype
            Case SerialLotType.Serial
                Return m_seriallotmode = ENIsTrackingSerialOrLotNumber.itsolnSerialNumber
            Case SerialLotType.Lot
                Return m_seriallotmode = ENIsTrackingSerialOrLotNumber.itsolnLotNumber
        End Select
        Return False
    End Function
#End Region
#Region "Multicurrency"
    ''' <summary>
    ''' Cached result of the last SetUsesMultiCurrency call.
    ''' </summary>
    Protected m_multicurrency As Boolean = False
    Public Overrides ReadOnly Property UsesMultiCurrency() As Boolean
        Get
            Return m_multicurrency
        End Get
    End Property
    ''' <summary>
    ''' Same pattern for version 8+ files, reading the multicurrency preference with a US 8.0
    ''' request. It resets to False first, so older files always report False.
    ''' </summary>
    Protected Sub SetUsesMultiCurrency(ByRef fileinfo As QBData.QBFileInfoRow)
        m_multicurrency = False
        If fileinfo.XmlMajor < 8 Then Exit Sub
        Me.Show()
        Me.Text = "Getting Company Preferences"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest("US", 8, 0)
        QBMgr.AppendPreferencesQueryRq.IncludeRetElementList.Add("MultiCurrencyPreferences")
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            Me.TopMost = False
            MsgBox("Could Not Get Preferences", MsgBoxStyle.Critical, ProgramName)
            Me.TopMost = True
        Else
            Dim PrefsRet As IPreferencesRet = QBMsgSetRs.ResponseList.GetAt(0).Detail
            If PrefsRet.MultiCurrencyPreferences IsNot Nothing AndAlso _
                PrefsRet.MultiCurrencyPreferences.IsMultiCurrencyOn IsNot Nothing Then

                m_multicurrency = PrefsRet.MultiCurrencyPreferences.IsMultiCurrencyOn.GetValue
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts from the base class list and appends each currency name QuickBooks returns. Empty
    ''' names are skipped, and a name already in the base list is added again. On an error status
    ''' the base list is returned as it was.
    ''' </summary>
    Public Overrides Function GetCurrencyList(ByVal QBD As QBData) As System.Collections.Generic.List(Of String)
        Dim cur_list = MyBase.GetCurrencyList(QBD)
        Dim curlst As ICurrencyRetList
        Dim NewName As String

        Me.Show()
        Me.Text = "Getting Currencies"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
        Dim CurQry As ICurrencyQuery = QBMgr.AppendCurrencyQueryRq
        CurQry.IncludeRetElementList.Add("Name")
        CurQry = Nothing

        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 1 Then
                Me.TopMost = False
                MsgBox("Error Getting Currencies:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
                Me.TopMost = True
            End If
        Else
            curlst = QBMsgSetRs.ResponseList.GetAt(0).Detail
            For i As Integer = 0 To curlst.Count - 1
                Dim curn As ICurrencyRet = curlst.GetAt(i)
                If Not curn.Name Is Nothing Then
                    NewName = curn.Name.GetValue
                    If Not String.IsNullOrEmpty(NewName) Then
                        Me.Text = "Getting Currency" + vbCrLf + NewName
                        cur_list.Add(NewName)
                    End If
                End If
                curn = Nothing
            Next
        End If
        Me.Hide()
        Return cur_list
    End Function
#End Region
    
    Protected Sub SetAddress(ByVal One As Boolean, ByVal Row As QBData.TransactionRow, ByVal addr As IAddress, _
                             ByVal Country As String)
        Dim si As Integer
        If One Then
            si = Row.Table.Columns.IndexOf("Addr1Line1")
        Else
            si = Row.Table.Columns.IndexOf("Addr2Line1")
        End If
        If Not addr Is Nothing Then
            If Not addr.Addr1 Is Nothing Then
                Row.Item(si) = addr.Addr1.GetValue
            End If
            If Not addr.Addr2 Is Nothing Then
                Row.Item(si + 1) = addr.Addr2.GetValue
            End If
            If Not addr.Addr3 Is Nothing Then
                Row.Item(si + 2) = addr.Addr3.GetValue
            End If
            If Not addr.Addr4 Is Nothing Then
                Row.Item(si + 3) = addr.Addr4.GetValue
            End If
            If Not addr.City Is Nothing Then
                Row.Item(si + 4) = addr.City.GetValue
            End If

            ' The region comes from State for US, Province for CA and County for UK; the last two
            ' are read late-bound through CObj. Other countries leave offset 5 unchanged.
            If Country = "US" Then
                If Not addr.State Is Nothing Then
                    Row.Item(si + 5) = addr.State.GetValue
                End If
            ElseIf Country = "CA" Then
                If (CObj(addr).Province IsNot Nothing) Then
                    Row.Item(si + 5) = CObj(addr).Province.GetValue
                End If
            ElseIf Country = "UK" Then
                If (CObj(addr).County IsNot Nothing) Then
                    Row.Item(si + 5) = CObj(addr).County.GetValue
                End If
            End If
            If Not addr.PostalCode Is Nothing Then
                Row.Item(si + 6) = addr.PostalCode.GetValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the first ReportHeader row with the company name, a four-line address and up to four
    ''' labelled contact fields. Each missing part gets an empty label and value, so no earlier text
    ''' remains. Addr4 joins city, region and postal code, so city X, region Y and code Z give "X, Y
    ''' Z".
    ''' </summary>
    Public Overrides Sub GetCompanyInfo(ByRef fileinfo As QBData.QBFileInfoRow, ByRef rd As ReportData)
        Dim CompanyRet As ICompanyRet

        Me.Show()
        Me.Text = "Getting Company Info"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(fileinfo.Country, fileinfo.XmlMajor, fileinfo.XmlMinor)
        Dim CQ As ICompanyQuery = QBMgr.AppendCompanyQueryRq
        ' Element filtering only above major version 4.
        If fileinfo.XmlMajor > 4 Then
            CQ.IncludeRetElementList.Add("CompanyName")
            CQ.IncludeRetElementList.Add("Address")
            CQ.IncludeRetElementList.Add("Phone")
            CQ.IncludeRetElementList.Add("Fax")
            CQ.IncludeRetElementList.Add("Email")
            CQ.IncludeRetElementList.Add("CompanyWebSite")
        End If
        CQ = Nothing
        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        ' On failure the header row is left unchanged and only a message is shown.
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            Me.TopMost = False
            MsgBox("Could Not Get Company Info", MsgBoxStyle.Critical, "Company Info")
            Me.TopMost = True
        Else
            CompanyRet = QBMsgSetRs.ResponseList.GetAt(0).Detail
            ' Expects ReportHeader to already hold a row 0.
            With DirectCast(rd.ReportHeader.Rows(0), ReportData.ReportHeaderRow)
                If CompanyRet.CompanyName Is Nothing Then
                    .Company = ""
                Else
                    .Company = CompanyRet.CompanyName.GetValue
                End If
                If CompanyRet.Address Is Nothing Then
                    .AddrLabel = ""
                    .Addr1 = ""
                    .Addr2 = ""
                    .Addr3 = ""
                    .Addr4 = ""
                Else
                    .AddrLabel = "Address:"
                    If CompanyRet.Address.Addr1 Is Nothing Then
                        .Addr1 = ""
                    Else
                        .Addr1 = CompanyRet.Address.Addr1.GetValue
                    End If
                    If CompanyRet.Address.Addr2 Is Nothing Then
                        .Addr2 = ""
                    Else
                        .Addr2 = CompanyRet.Address.Addr2.GetValue
                    End If
                    If CompanyRet.Address.Addr3 Is Nothing Then
                        .Addr3 = ""
                    Else
                        .Addr3 = CompanyRet.Address.Addr3.GetValue
                    End If
                    If (CompanyRet.Address.City Is Nothing) Then
                        .Addr4 = ""
                    Else
                        .Addr4 = CompanyRet.Address.City.GetValue
                    End If
                    If fileinfo.Country = "US" Then
                        If Not CompanyRet.Address.State Is Nothing Then
                            ' A separator is added only when Addr4 already has text, so a missing
                            ' city leaves no leading comma.
                            If .Addr4 <> "" Then
                                .Addr4 += ", "
                            End If
                            .Addr4 += CompanyRet.Address.State.GetValue
                        End If
                    ElseIf fileinfo.Country = "CA" Then
                        If CObj(CompanyRet.Address).Province IsNot Nothing Then
                            If .Addr4 <> "" Then
                                .Addr4 += ", "
                            End If
                            .Addr4 &= CObj(CompanyRet.Address).Province.GetValue
                        End If
                    ElseIf fileinfo.Country = "UK" Then
                        If CObj(CompanyRet.Address).County IsNot Nothing Then
                            If .Addr4 <> "" Then
                                .Addr4 += ", "
                            End If
                            .Addr4 &= CObj(CompanyRet.Address).County.GetValue
                        End If
                    End If
                    ' A missing postal code leaves Addr4 as built so far.
                    If CompanyRet.Address.PostalCode Is Nothing Then
                    Else
                        If .Addr4 <> "" Then
                            .Addr4 += " "
                        End If
                        .Addr4 += CompanyRet.Address.PostalCode.GetValue
                    End If
                End If
                If CompanyRet.Phone Is Nothing Then
                    .Label1 = ""
                    .Field1 = ""
                Else
                    .Label1 = "Phone:"
                    .Field1 = CompanyRet.Phone.GetValue
                End If
                If CompanyRet.Fax Is Nothing Then
                    .Label2 = ""
                    .Field2 = ""
                Else
                    .Label2 = "Fax:"
                    .Field2 = CompanyRet.Fax.GetValue
                End If
                If CompanyRet.Email Is Nothing Then
                    .Label3 = ""
                    .Field3 = ""
                Else
                    .Label3 = "Email:"
                    .Field3 = CompanyRet.Email.GetValue
                End If
                If CompanyRet.CompanyWebSite Is Nothing Then
                    .Label4 = ""
                    .Field4 = ""
                Else
                    .Label4 = "WebPage:"
                    .Field4 = CompanyRet.CompanyWebSite.GetValue
                End If
                ' Label5 and Field5 are always cleared; no fifth field is filled here.
                .Label5 = ""
                .Field5 = ""
            End With

        End If
    End Sub

    ''' <summary>
    ''' Adds one active, not-done To Do note with the given text and a reminder time of now. Any
    ''' non-zero status shows the message and returns False.
    ''' </summary>
    Protected Overrides Function SendToDo(ByVal out As String, ByRef QBD As QBData) As Boolean
        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)

        Dim txnadd As IToDoAdd = QBMgr.AppendToDoAddRq
        txnadd.IsActive.SetValue(True)
        txnadd.IsDone.SetValue(False)
        txnadd.Notes.SetValue(out)
        txnadd.ReminderDate.SetValue(Now)
        txnadd = Nothing

        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
            Me.TopMost = False
            MsgBox("Error Sending ToDo Item:" + vbCrLf + QBMsgSetRs.ResponseList.GetAt(0).StatusMessage, MsgBoxStyle.Critical, ProgramName)
            Me.TopMost = True
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Writes the qbXML of a request set to a timestamped Request file.
    ''' </summary>
    Protected Sub ExportXml(ByVal req As IMsgSetRequest)
        ExportXml("Request", req.ToXMLString)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes the qbXML of a response set to a timestamped Response file.
    ''' </summary>
    Protected Sub ExportXml(ByVal res As IMsgSetResponse)
        ExportXml("Response", res.ToXMLString)
        Exit Sub
    End Sub
    ''' <summary>
    ''' The file name is Name plus the local time to the second, and the writer opens in append
    ''' mode, so two exports of the same kind within one second land in one file. Open and write
    ''' errors are ignored.
    ''' </summary>
    Protected Sub ExportXml(ByVal Name As String, ByVal Xml As String)
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            'Appends to the file, to overwrite the file, set it to False.
            sw = New System.IO.StreamWriter(Globals.AppPath + "\" + Name + "_" + Now().ToString("yyyyMMdd_HHmmss") + ".xml", True)
            sw.Write(Xml)
        Catch ex As Exception
            'Do noting
        End Try
        ' If the writer was never created, Close throws here and the exception is ignored.
        Try
            'Close the file
            sw.Close()
        Catch ex1 As Exception
            'Do Nothing
        End Try
        ' Pauses one second, so an export that follows gets a later timestamp in its file name.
        Thread.Sleep(1000)
    End Sub
    ''' <summary>
    ''' Lists this assembly's version and the QBFC interop assembly's version, then appends the base
    ''' class lines using the same spacer.
    ''' </summary>
    Public Overrides Function GetVersions(Optional ByVal spacer As String = "") As String
        Dim strbuilder As New StringBuilder
        strbuilder.Append("Accounting Core:")
        strbuilder.Append(spacer)
        strbuilder.Append(System.Reflection.Assembly.GetAssembly(GetType(QBBaseClass)).GetName.Version.ToString)
        strbuilder.Append(vbCrLf)

        strbuilder.Append("QBFC: ")
        strbuilder.Append(spacer)
        strbuilder.Append(System.Reflection.Assembly.GetAssembly(GetType(QBSessionManager)).GetName.Version.ToString)
        strbuilder.Append(vbCrLf)

        strbuilder.Append(MyBase.GetVersions(spacer))
        Return strbuilder.ToString
    End Function
    Public Overrides ReadOnly Property AccountingSystem() As String
        Get
            Return "QuickBooks"
        End Get
    End Property

    ''' <summary>
    ''' Connects to whatever file QuickBooks has open (empty path and empty id), reads its version
    ''' and identifier through Test, and commits the dataset only when the major version is above 3.
    ''' Returns Nothing, which is Guid.Empty for a Guid, on cancel or on a version that is too old.
    ''' A failed Open also returns the default Guid.
    ''' </summary>
    Public Overrides Function NewCompany(ByRef QBD As QBData) As Guid
        Dim rguid As Guid
        If MsgBox("Please make sure the company file is open in QuickBooks in single user mode as Admin so that the program can connect for the first time.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            Return Nothing
        End If
        If Open("", Guid.Empty) Then
            rguid = Test(QBD)
            If QBD.QBFileInfo(0).XmlMajor > 3 Then
                QBD.AcceptChanges()
            Else
                Me.Hide()
                MsgBox("The version of QuickBooks is too old to support verification" + vbCr + vbLf _
                       + "Latest connection supported by QuickBooks is " + QBD.QBFileInfo(0).XmlMajor.ToString _
                       + "." + QBD.QBFileInfo(0).XmlMinor.ToString)
                Close()
                Return Nothing
            End If
            ' Both reload flags are set every time here, so the first GetItems and GetUOM for the
            ' new company fetch everything.
            ReloadItems = True
            ReloadUOM = True

        End If
        ' Ends the session opened above; the Open call locked and this Close unlocks.
        Close()
        Return rguid
    End Function

    ''' <summary>
    ''' Returns the last path segment up to its first dot, so "dir\Books.2.QBW" gives "Books".
    ''' </summary>
    Public Overrides Function CompanyFileName(ByVal path As String) As String
        Dim parts() As String = path.Split("\"c)
        Return parts(parts.Length - 1).Split("."c)(0)
    End Function
    ''' <summary>
    ''' Asks QuickBooks to show the transaction with the given TxnID. The type argument is cast
    ''' straight to the display-mod enum, so callers must pass a valid member. The response is not
    ''' checked.
    ''' </summary>
    Public Overrides Sub OpenDocument(ByRef file As QBData.QBFileInfoRow, ByVal txnid As String, ByVal type As Integer)
        Me.Show()
        Me.Text = "Opening Window In Quickbooks"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(file.Country, file.XmlMajor, file.XmlMinor)
        Dim openad As ITxnDisplayMod = QBMgr.AppendTxnDisplayModRq
        openad.TxnDisplayModType.SetValue(CType(type, ENTxnDisplayModType))
        openad.TxnID.SetValue(txnid)
        openad = Nothing

        Sess.DoRequests(QBMgr)

        Me.Hide()
    End Sub
    ''' <summary>
    ''' Default indexed property: true for files at qbXML major version 3 and up.
    ''' </summary>
    Default Public Overrides ReadOnly Property CanOpenDocument(ByVal file As QBData.QBFileInfoRow) As Boolean
        Get
            Return (file.XmlMajor >= 3)
        End Get
    End Property
#Region "Sites"
    ''' <summary>
    ''' Refreshes the Sites table from QuickBooks inventory sites on version 10+ files. Each
    ''' returned site goes through Sites.AddUpdate with its ListID and name, then rows still flagged
    ''' are deleted.
    ''' </summary>
    Public Overrides Sub GetSites(ByRef QBD As QBData)
        Me.Show()
        If QBD.QBFileInfo(0).XmlMajor >= 10 Then
            'Update the site list
            Me.Text = "Getting Inventory Sites"
            Dim sites_id As String
            Dim snm As String
            Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(QBD.QBFileInfo(0).Country, QBD.QBFileInfo(0).XmlMajor, QBD.QBFileInfo(0).XmlMinor)
            Dim lst As IBSTRList = QBMgr.AppendInventorySiteQueryRq.IncludeRetElementList
            lst.Add("ListID")
            lst.Add("Name")
            lst = Nothing

            Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
            If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 0 Then
                ' The code the existing note mentions skips the message; other error codes show
                ' it. Either way the site list stays as it was.
                If QBMsgSetRs.ResponseList.GetAt(0).StatusCode <> 3250 Then ' Version of QBFC does not support multi-site
                    Me.TopMost = False
                    MsgBox("Could Not Get Inventory Sites", MsgBoxStyle.Critical, ProgramName)
                    Me.TopMost = True
                End If
            Else
                ' Flagging happens only after a good response, so a failed query leaves the site
                ' list untouched.
                QBD.Sites.FlagItems()

                Dim sitesList As IInventorySiteRetList = QBMsgSetRs.ResponseList.GetAt(0).Detail
                For i As Integer = 0 To sitesList.Count - 1
                    Dim sites As IInventorySiteRet = sitesList.GetAt(i)

                    sites_id = sites.ListID.GetValue
                    ' A site without a name is stored with an empty name.
                    If sites.Name Is Nothing Then
                        snm = String.Empty
                    Else
                        snm = sites.Name.GetValue
                    End If
                    sites = Nothing
                    QBD.Sites.AddUpdate(sites_id, snm)
                Next
                QBD.Sites.DeleteFlaged()
            End If
        End If
    End Sub
#End Region
#Region "GUID"
    ''' <summary>
    ''' Returns the identifier stored in the company file. If none is stored, a new one is written
    ''' and then read back, so the result is whatever QuickBooks actually kept. If the write fails,
    ''' the read-back gives Guid.Empty.
    ''' </summary>
    Protected ReadOnly Property CompanyGuid(ByVal country As String) As Guid
        Get
            Dim g As Guid = RetrieveGUID(country)
            If Guid.Empty.Equals(g) Then
                g = Guid.NewGuid()
                SetGUID(country, g)
                g = RetrieveGUID(country)
            End If
            Return g
        End Get
    End Property
    ''' <summary>
    ''' Queries the company record at version 3.0 for this class's owner ID only, and returns the
    ''' value of the extension named GUID, parsed into a Guid. If several entries match, the last
    ''' one wins. A value that is not a valid Guid makes New Guid throw to the caller.
    ''' </summary>
    Private Function RetrieveGUID(ByVal country As String) As Guid
        Me.Text = "Getting Current Company Identification"
        Dim sName As String = "GUID"
        Dim retv As Guid = Guid.Empty

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(country, 3, 0)

        Dim CmQry As ICompanyQuery = QBMgr.AppendCompanyQueryRq
        CmQry.OwnerIDList.Add(SmartScanGUID)
        CmQry = Nothing

        Dim QBMsgSetRs As IMsgSetResponse = Sess.DoRequests(QBMgr)
        ' Any non-zero status returns Guid.Empty, which CompanyGuid treats as no stored
        ' identifier.
        If QBMsgSetRs.ResponseList.GetAt(0).StatusCode = 0 Then
            Dim Compret As ICompanyRet = QBMsgSetRs.ResponseList.GetAt(0).Detail
            If Not Compret.DataExtRetList Is Nothing Then

                For dx As Integer = 0 To Compret.DataExtRetList.Count - 1
                    Dim DEXT As IDataExtRet = Compret.DataExtRetList.GetAt(dx)
                    If Not DEXT.DataExtName Is Nothing AndAlso _
                        Not DEXT.DataExtValue Is Nothing AndAlso _
                        DEXT.DataExtName.GetValue = sName Then
                        retv = New Guid(DEXT.DataExtValue.GetValue)
                    End If
                    DEXT = Nothing
                Next
            End If
            Compret = Nothing
        End If
        Return retv
    End Function
    ''' <summary>
    ''' Sends four requests in one set with continue-on-error: modify the extension definition, add
    ''' it, modify the value, add the value. Because a failed request does not stop the ones after
    ''' it, the add still runs when the modify fails and the reverse. Responses are not inspected;
    ''' CompanyGuid reads the value back instead.
    ''' </summary>
    Private Sub SetGUID(ByVal country As String, ByVal id As Guid)
        Me.Text = "Setting Current Company Identification"
        Dim sName As String = "GUID"

        Dim QBMgr As IMsgSetRequest = Sess.CreateMsgSetRequest(country, 3, 0)
        QBMgr.Attributes.OnError = ENRqOnError.roeContinue

        Dim dxd As IDataExtDefMod = QBMgr.AppendDataExtDefModRq
        dxd.OwnerID.SetValue(SmartScanGUID)
        dxd.DataExtName.SetValue(sName)
        dxd.AssignToObjectList.Add(ENAssignToObject.atoCompany)
        dxd = Nothing

        Dim dxa As IDataExtDefAdd = QBMgr.AppendDataExtDefAddRq
        dxa.OwnerID.SetValue(SmartScanGUID)
        dxa.DataExtName.SetValue(sName)
        dxa.DataExtType.SetValue(ENDataExtType.detSTR255TYPE)
        dxa.AssignToObjectList.Add(ENAssignToObject.atoCompany)
        dxa = Nothing

        Dim dvm As IDataExtMod = QBMgr.AppendDataExtModRq
        dvm.OwnerID.SetValue(SmartScanGUID)
        dvm.DataExtName.SetValue(sName)
        dvm.DataExtValue.SetValue(id.ToString)
        dvm.ORListTxn.OtherDataExtType.SetValue(ENOtherDataExtType.odetCompany)
        dvm = Nothing

        Dim dva As IDataExtAdd = QBMgr.AppendDataExtAddRq
        dva.OwnerID.SetValue(SmartScanGUID)
        dva.DataExtName.SetValue(sName)
        dva.DataExtValue.SetValue(id.ToString)
        dva.ORListTxnWithMacro.OtherDataExtType.SetValue(ENOtherDataExtType.odetCompany)
        dva = Nothing

        Sess.DoRequests(QBMgr)
    End Sub


    ''' <summary>
    ''' Opens the stored file, replaces its identifier with a new one, reads the stored value back
    ''' into the row's QBFileID, and closes. Returns Guid.Empty if the file cannot be opened;
    ''' otherwise it returns the value read back.
    ''' </summary>
    Public Overrides Function RedoCompanyGUID(ByVal fileinfo As QBData.QBFileInfoRow) As Guid
        Dim myid As Guid = Guid.NewGuid()
        If Not Open(fileinfo.QBFilePath, fileinfo.QBFileID) Then Return Guid.Empty
        SetGUID(fileinfo.Country, myid)
        fileinfo.QBFileID = RetrieveGUID(fileinfo.Country)
        myid = fileinfo.QBFileID
        Close()
        Return myid
    End Function

#End Region


    ''' <summary>
    ''' Appends a timestamped line with the function name and exception message to QBErrorLog.txt in
    ''' the application folder. If the write fails, a message box shows that error instead.
    ''' </summary>
    Protected Sub LogError(ByVal ex As System.Exception, ByVal func As String)
        Try
            My.Computer.FileSystem.WriteAllText(Globals.AppPath + "\QBErrorLog.txt", (Now.ToString() + " " + func + " error: " + ex.Message + vbCrLf), True)
        Catch eex As Exception
            MsgBox(eex.Message, MsgBoxStyle.Critical, "Logging Error")
        End Try
    End Sub
    ''' <summary>
    ''' Same log file and format, taking a plain message instead of an exception.
    ''' </summary>
    Protected Sub LogError(ByVal mess As String, ByVal func As String)
        Try
            My.Computer.FileSystem.WriteAllText(Globals.AppPath + "\QBErrorLog.txt", (Now.ToString() + " " + func + ": " + mess + vbCrLf), True)
        Catch eex As Exception
            MsgBox(eex.Message, MsgBoxStyle.Critical, "Logging Error")
        End Try
    End Sub


    ''' <summary>
    ''' One quantity of one item to post, optionally with a serial or lot number and a group.
    ''' ItemFixed and GroupFixed hold the names with single quotes doubled for DataTable filters.
    ''' </summary>
    Public Class UpdateLine
        Public ItemName As String
        Public ItemFixed As String
        Private m_site As String
        Private m_Qty As Double
        Public Group As String
        Public GroupFixed As String
        Public m_type As String
        Public m_SLN As String
        Public m_sltype As SerialLotType
        ''' <summary>
        ''' Splits an update row into one line per serial/lot entry plus a remainder line. Every
        ''' quantity is scaled by Conversion, and whatever remains after the entries, passed through
        ''' FixFloat, becomes a line with no serial/lot. For Qty 5, Conversion 2 and entries of 1
        ''' and 2, the lines are 2 and 4 plus a remainder of 10 - 6 = 4. A remainder of zero or less
        ''' adds no line.
        ''' </summary>
        Public Shared Function CreateUpdates(ByVal row As QBData.UpdateRow, ByVal qbd As QBData, Optional ByVal vgroup As String = "") As UpdateLine()
            Dim ulist As New List(Of UpdateLine)
            Dim total As Double = row.Qty * row.Conversion
            For Each lirow As QBData.UpdateLIRow In qbd.UpdateLI.GetRows(row.ID)
                ' Inserting at Count appends, so lines keep the order of the entry rows.
                ulist.Insert(ulist.Count, New UpdateLine(row._Item, lirow.Qty * row.Conversion, row.ItemType, row.Site, CType(lirow.SLType, SerialLotType), lirow.Value, vgroup))
                total -= (lirow.Qty * row.Conversion)
            Next
            total = Globals.FixFloat(total)
            If total > 0 Then
                ulist.Insert(ulist.Count, New UpdateLine(row._Item, total, row.ItemType, row.Site, SerialLotType.None, String.Empty, vgroup))
            End If
            Return ulist.ToArray
        End Function
        ''' <summary>
        ''' Qty is set through the property, so FixFloat applies to it. Group defaults to an empty
        ''' string.
        ''' </summary>
        Public Sub New(ByVal vname As String, ByVal vqty As Double, ByVal vtyp As String, ByVal vsite As String, ByVal vsltype As SerialLotType, ByVal vsln As String, Optional ByVal vgroup As String = "")
            ItemName = vname
            ItemFixed = vname.Replace("'", "''")
            Qty = vqty
            m_type = vtyp
            m_site = vsite
            m_SLN = vsln
            m_sltype = vsltype
            Group = vgroup
            GroupFixed = vgroup.Replace("'", "''")
        End Sub
        ''' <summary>
        ''' Builds one component line of a group. The group line's name becomes Group, and its
        ''' quantity, site and serial/lot data are copied; only the item name and type come from the
        ''' arguments.
        ''' </summary>
        Public Sub New(ByVal GroupLine As UpdateLine, ByVal item As String, ByVal type As String)
            ItemName = item
            ItemFixed = ItemName.Replace("'", "''")
            Group = GroupLine.ItemName
            GroupFixed = GroupLine.ItemFixed
            Qty = GroupLine.Qty
            m_site = GroupLine.m_site
            m_type = type
            m_sltype = GroupLine.m_sltype
            m_SLN = GroupLine.m_SLN
        End Sub
        ''' <summary>
        ''' Every assignment goes through Globals.FixFloat, including the ones made in the
        ''' constructors.
        ''' </summary>
        Public Property Qty() As Double
            Get
                Return m_Qty
            End Get
            Set(ByVal Value As Double)
                m_Qty = Globals.FixFloat(Value)
            End Set
        End Property
        Public Property Site() As String
            Get
                Return m_site
            End Get
            Set(ByVal value As String)
                m_site = value
            End Set
        End Property
        Public ReadOnly Property Type() As String
            Get
                Return m_type
            End Get
        End Property
        ''' <summary>
        ''' Only the "Inventory" and "Assembly" type strings count, the same strings the inventory
        ''' and assembly loaders write into ItemList.
        ''' </summary>
        Public ReadOnly Property IsInventory() As Boolean
            Get
                Return (m_type = "Inventory" OrElse m_type = "Assembly")
            End Get
        End Property
        Public ReadOnly Property SLN() As String
            Get
                Return m_SLN
            End Get
        End Property
        Public ReadOnly Property SLType() As SerialLotType
            Get
                Return m_sltype
            End Get
        End Property
        ''' <summary>
        ''' True when the line has a non-empty serial or lot number.
        ''' </summary>
        Public ReadOnly Property HasSLN() As Boolean
            Get
                Return Not String.IsNullOrEmpty(m_SLN)
            End Get
        End Property
        ''' <summary>
        ''' Default indexed property: true when this is a serial line and appending ", " plus its
        ''' number to serlist stays within 4095 characters. A 4090-character list and a 3-character
        ''' number give 4095 and still fit.
        ''' </summary>
        Default Public ReadOnly Property CanCombine(ByVal serlist As String) As Boolean
            Get
                Return (m_sltype = SerialLotType.Serial AndAlso ((serlist.Length + 2 + (m_SLN.Length)) <= 4095))
            End Get
        End Property
        ''' <summary>
        ''' Appends this line's serial/lot number to prefix, with a comma when prefix is not empty,
        ''' and adds the quantity in parentheses when it is not 1. Prefix "A1", number "B2" and Qty
        ''' 2.5 give "A1, B2(2.5)".
        ''' </summary>
        Public Function SLDesc(ByVal prefix As String) As String
            Dim SB As New StringBuilder(prefix)
            If Not String.IsNullOrEmpty(prefix) Then
                SB.Append(", ")
            End If
            SB.Append(m_SLN)
            If m_Qty <> 1 Then
                SB.Append("("c)
                SB.Append(Format(Qty, "0.##"))
                SB.Append(")"c)
            End If
            Return SB.ToString
        End Function
        ''' <summary>
        ''' Same text with an explicit quantity, passed through FixFloat first; q of 1 gives just
        ''' the number.
        ''' </summary>
        Public Function SLDesc(ByVal prefix As String, ByVal q As Double) As String
            Dim SB As New StringBuilder(prefix)
            q = Globals.FixFloat(q)
            If Not String.IsNullOrEmpty(prefix) Then
                SB.Append(", ")
            End If
            SB.Append(m_SLN)
            If q <> 1 Then
                SB.Append("("c)
                SB.Append(Format(q, "0.##"))
                SB.Append(")"c)
            End If
            Return SB.ToString
        End Function
    End Class
    ''' <summary>
    ''' Accumulates serial or lot values into one comma-separated string with a running quantity.
    ''' </summary>
    Public Class SLGroup
        Private m_v As String
        Private m_qty As Double
        ''' <summary>
        ''' The quantity is taken as an Integer and stored as a Double.
        ''' </summary>
        Public Sub New(ByVal value As String, ByVal vqty As Integer)
            m_v = value
            m_qty = vqty
        End Sub
        ''' <summary>
        ''' Merges another group only for the serial type and only when the joined text stays within
        ''' 4095 characters, so 4000 + 2 + 93 = 4095 fits. When it returns False nothing changes,
        ''' and the caller keeps g as a separate group.
        ''' </summary>
        Public Function Add(ByVal g As SLGroup, ByVal type As SerialLotType) As Boolean
            If type = SerialLotType.Serial AndAlso (m_v.Length + 2 + g.m_v.Length <= 4095) Then
                m_v &= ", " & g.m_v
                m_qty += g.m_qty
                Return True
            End If
            Return False
        End Function
        Public ReadOnly Property values() As String
            Get
                Return m_v
            End Get
        End Property
        Public ReadOnly Property Qty() As Double
            Get
                Return m_qty
            End Get
        End Property
    End Class

End Class
