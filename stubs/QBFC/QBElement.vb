' Stand-in for QuickBooks and its SDK (QBFC): one XML element of a request or of the company file,
' serving every element interface. A request element is filled through its members; a returned
' element gives Nothing for what it does not hold, as QuickBooks leaves unset fields out.

Public Class QBElement
    Implements IQBElement, IItemInventoryQuery, IItemInventoryRet, IItemNonInventoryQuery, _
        IItemNonInventoryRet, IItemServiceQuery, IItemServiceRet, IItemOtherChargeQuery, _
        IItemOtherChargeRet, IItemInventoryAssemblyQuery, IItemInventoryAssemblyRet, IItemFixedAssetQuery, _
        IItemFixedAssetRet, IItemGroupQuery, IItemGroupRet, IItemDiscountQuery, IItemDiscountRet, _
        IDataExtRet, IDataExtDefRet, IDataExtDefQuery, IDataExtDefMod, IDataExtDefAdd, IDataExtMod, _
        IDataExtAdd, IUnitOfMeasureSetQuery, IUnitOfMeasureSetRet, IRelatedUnit, IPreferencesRet, _
        ICurrencyQuery, ICurrencyRet, ICompanyQuery, ICompanyRet, IToDoAdd, ITxnDisplayMod, _
        IInventorySiteRet, IAddress, ISalesOrderQuery, ISalesOrderRet, ISalesOrderLineRet, IInvoiceAdd, _
        IInvoiceLineAdd

    Public ReadOnly Node As XElement
    Private ReadOnly m_req As Boolean

    Public Sub New(ByVal node As XElement, ByVal request As Boolean)
        Me.Node = node
        m_req = request
    End Sub

    Private Function V(Of T)(ByVal name As String) As QBValue(Of T)
        If Not m_req AndAlso Me.Node.Element(name) Is Nothing Then Return Nothing
        Return New QBValue(Of T)(Me.Node, name)
    End Function

    Private Function E(ByVal name As String) As QBElement
        Dim c As XElement = Me.Node.Element(name)
        If c Is Nothing Then
            If Not m_req Then Return Nothing
            c = New XElement(name)
            Me.Node.Add(c)
        End If
        Return New QBElement(c, m_req)
    End Function

    Private Function L(ByVal name As String) As QBRetList
        If Me.Node.Element(name) Is Nothing Then Return Nothing
        Return New QBRetList(Me.Node.Elements(name))
    End Function

    ' The OR.../...Filter steps of the SDK's member chains lead to the same element.
    Public Function Hop() As IQBElement Implements IQBElement.ORListQuery, IQBElement.ListFilter, _
        IQBElement.ORDataExtDefQuery, IQBElement.ORListTxn, IQBElement.ORListTxnWithMacro, _
        IQBElement.ORTxnNoAccountQuery, IQBElement.TxnFilterNoAccount, IQBElement.ORDateRangeFilter, _
        IQBElement.TxnDateRangeFilter, IQBElement.ORTxnDateRangeFilter, IQBElement.TxnDateFilter, _
        IQBElement.ORRefNumberFilter, IQBElement.RefNumberRangeFilter, IQBElement.SalesOrderLineRet, _
        IQBElement.InvoiceLineAdd
        ' Because every OR and Filter step returns this same element, fields set through a chain
        ' such as TxnDateRangeFilter.FromTxnDate become direct children of the request element. In
        ' the qbXML that QBFC builds, those fields sit nested inside their filter elements, so
        ' ToXMLString output from these stubs does not match the nesting QuickBooks produces.
        Return Me
    End Function

    Public Function IncludeRetElementList() As QBAddList Implements IQBElement.IncludeRetElementList
        Return New QBAddList(Me.Node, "IncludeRetElement")
    End Function
    Public Function OwnerIDList() As QBAddList Implements IQBElement.OwnerIDList
        Return New QBAddList(Me.Node, "OwnerID")
    End Function
    Public Function AssignToObjectList() As QBAddList Implements IQBElement.AssignToObjectList
        Return New QBAddList(Me.Node, "AssignToObject")
    End Function
    Public Function ORInvoiceLineAddList() As QBAddList Implements IQBElement.ORInvoiceLineAddList
        Return New QBAddList(Me.Node, "InvoiceLineAdd")
    End Function
    Public Function TxnIDList() As QBAddList Implements IQBElement.TxnIDList
        Return New QBAddList(Me.Node, "TxnID")
    End Function
    Public Function DataExtRetList() As QBRetList Implements IQBElement.DataExtRetList
        Return L("DataExtRet")
    End Function
    Public Function RelatedUnitList() As QBRetList Implements IQBElement.RelatedUnitList
        Return L("RelatedUnit")
    End Function
    Public Function ORSalesOrderLineRetList() As QBRetList Implements IQBElement.ORSalesOrderLineRetList
        Return L("SalesOrderLineRet")
    End Function
    Public Function UnitOfMeasureSetRef() As IQBElement Implements IQBElement.UnitOfMeasureSetRef
        Return E("UnitOfMeasureSetRef")
    End Function
    Public Function BaseUnit() As IQBElement Implements IQBElement.BaseUnit
        Return E("BaseUnit")
    End Function
    Public Function MultiLocationInventoryPreferences() As IQBElement Implements IQBElement.MultiLocationInventoryPreferences
        Return E("MultiLocationInventoryPreferences")
    End Function
    Public Function ItemsAndInventoryPreferences() As IQBElement Implements IQBElement.ItemsAndInventoryPreferences
        Return E("ItemsAndInventoryPreferences")
    End Function
    Public Function MultiCurrencyPreferences() As IQBElement Implements IQBElement.MultiCurrencyPreferences
        Return E("MultiCurrencyPreferences")
    End Function
    Public Function CustomerRef() As IQBElement Implements IQBElement.CustomerRef
        Return E("CustomerRef")
    End Function
    Public Function ItemRef() As IQBElement Implements IQBElement.ItemRef
        Return E("ItemRef")
    End Function
    Public Function ShipMethodRef() As IQBElement Implements IQBElement.ShipMethodRef
        Return E("ShipMethodRef")
    End Function
    Public Function CustomerMsgRef() As IQBElement Implements IQBElement.CustomerMsgRef
        Return E("CustomerMsgRef")
    End Function
    Public Function ClassRef() As IQBElement Implements IQBElement.ClassRef
        Return E("ClassRef")
    End Function
    Public Function CurrencyRef() As IQBElement Implements IQBElement.CurrencyRef
        Return E("CurrencyRef")
    End Function
    Public Function InventorySiteRef() As IQBElement Implements IQBElement.InventorySiteRef
        Return E("InventorySiteRef")
    End Function
    Public Function ARAccountRef() As IQBElement Implements IQBElement.ARAccountRef
        Return E("ARAccountRef")
    End Function
    Public Function LinkToTxn() As IQBElement Implements IQBElement.LinkToTxn
        Return E("LinkToTxn")
    End Function
    Public Function Address() As IAddress Implements IQBElement.Address
        Return E("Address")
    End Function
    Public Function BillAddress() As IAddress Implements IQBElement.BillAddress
        Return E("BillAddress")
    End Function
    Public Function ShipAddress() As IAddress Implements IQBElement.ShipAddress
        Return E("ShipAddress")
    End Function
    Public Function ListID() As QBValue(Of String) Implements IQBElement.ListID
        Return V(Of String)("ListID")
    End Function
    Public Function Name() As QBValue(Of String) Implements IQBElement.Name
        Return V(Of String)("Name")
    End Function
    Public Function FullName() As QBValue(Of String) Implements IQBElement.FullName
        Return V(Of String)("FullName")
    End Function
    Public Function ManufacturerPartNumber() As QBValue(Of String) Implements IQBElement.ManufacturerPartNumber
        Return V(Of String)("ManufacturerPartNumber")
    End Function
    Public Function Abbreviation() As QBValue(Of String) Implements IQBElement.Abbreviation
        Return V(Of String)("Abbreviation")
    End Function
    Public Function DataExtName() As QBValue(Of String) Implements IQBElement.DataExtName
        Return V(Of String)("DataExtName")
    End Function
    Public Function DataExtValue() As QBValue(Of String) Implements IQBElement.DataExtValue
        Return V(Of String)("DataExtValue")
    End Function
    Public Function OwnerID() As QBValue(Of String) Implements IQBElement.OwnerID
        Return V(Of String)("OwnerID")
    End Function
    Public Function CompanyName() As QBValue(Of String) Implements IQBElement.CompanyName
        Return V(Of String)("CompanyName")
    End Function
    Public Function Phone() As QBValue(Of String) Implements IQBElement.Phone
        Return V(Of String)("Phone")
    End Function
    Public Function Fax() As QBValue(Of String) Implements IQBElement.Fax
        Return V(Of String)("Fax")
    End Function
    Public Function Email() As QBValue(Of String) Implements IQBElement.Email
        Return V(Of String)("Email")
    End Function
    Public Function CompanyWebSite() As QBValue(Of String) Implements IQBElement.CompanyWebSite
        Return V(Of String)("CompanyWebSite")
    End Function
    Public Function Addr1() As QBValue(Of String) Implements IQBElement.Addr1
        Return V(Of String)("Addr1")
    End Function
    Public Function Addr2() As QBValue(Of String) Implements IQBElement.Addr2
        Return V(Of String)("Addr2")
    End Function
    Public Function Addr3() As QBValue(Of String) Implements IQBElement.Addr3
        Return V(Of String)("Addr3")
    End Function
    Public Function Addr4() As QBValue(Of String) Implements IQBElement.Addr4
        Return V(Of String)("Addr4")
    End Function
    Public Function City() As QBValue(Of String) Implements IQBElement.City
        Return V(Of String)("City")
    End Function
    Public Function State() As QBValue(Of String) Implements IQBElement.State
        Return V(Of String)("State")
    End Function
    Public Function Province() As QBValue(Of String) Implements IQBElement.Province
        Return V(Of String)("Province")
    End Function
    Public Function County() As QBValue(Of String) Implements IQBElement.County
        Return V(Of String)("County")
    End Function
    Public Function PostalCode() As QBValue(Of String) Implements IQBElement.PostalCode
        Return V(Of String)("PostalCode")
    End Function
    Public Function Notes() As QBValue(Of String) Implements IQBElement.Notes
        Return V(Of String)("Notes")
    End Function
    Public Function TxnID() As QBValue(Of String) Implements IQBElement.TxnID
        Return V(Of String)("TxnID")
    End Function
    Public Function TxnLineID() As QBValue(Of String) Implements IQBElement.TxnLineID
        Return V(Of String)("TxnLineID")
    End Function
    Public Function RefNumber() As QBValue(Of String) Implements IQBElement.RefNumber
        Return V(Of String)("RefNumber")
    End Function
    Public Function PONumber() As QBValue(Of String) Implements IQBElement.PONumber
        Return V(Of String)("PONumber")
    End Function
    Public Function Memo() As QBValue(Of String) Implements IQBElement.Memo
        Return V(Of String)("Memo")
    End Function
    Public Function Other() As QBValue(Of String) Implements IQBElement.Other
        Return V(Of String)("Other")
    End Function
    Public Function Desc() As QBValue(Of String) Implements IQBElement.Desc
        Return V(Of String)("Desc")
    End Function
    Public Function UnitOfMeasure() As QBValue(Of String) Implements IQBElement.UnitOfMeasure
        Return V(Of String)("UnitOfMeasure")
    End Function
    Public Function iteratorID() As QBValue(Of String) Implements IQBElement.iteratorID
        Return V(Of String)("iteratorID")
    End Function
    Public Function FromRefNumber() As QBValue(Of String) Implements IQBElement.FromRefNumber
        Return V(Of String)("FromRefNumber")
    End Function
    Public Function ToRefNumber() As QBValue(Of String) Implements IQBElement.ToRefNumber
        Return V(Of String)("ToRefNumber")
    End Function
    Public Function TimeModified() As QBValue(Of Date) Implements IQBElement.TimeModified
        Return V(Of Date)("TimeModified")
    End Function
    Public Function FromModifiedDate() As QBValue(Of Date) Implements IQBElement.FromModifiedDate
        Return V(Of Date)("FromModifiedDate")
    End Function
    Public Function ReminderDate() As QBValue(Of Date) Implements IQBElement.ReminderDate
        Return V(Of Date)("ReminderDate")
    End Function
    Public Function ShipDate() As QBValue(Of Date) Implements IQBElement.ShipDate
        Return V(Of Date)("ShipDate")
    End Function
    Public Function DueDate() As QBValue(Of Date) Implements IQBElement.DueDate
        Return V(Of Date)("DueDate")
    End Function
    Public Function FromTxnDate() As QBValue(Of Date) Implements IQBElement.FromTxnDate
        Return V(Of Date)("FromTxnDate")
    End Function
    Public Function ToTxnDate() As QBValue(Of Date) Implements IQBElement.ToTxnDate
        Return V(Of Date)("ToTxnDate")
    End Function
    Public Function IsActive() As QBValue(Of Boolean) Implements IQBElement.IsActive
        Return V(Of Boolean)("IsActive")
    End Function
    Public Function IsDone() As QBValue(Of Boolean) Implements IQBElement.IsDone
        Return V(Of Boolean)("IsDone")
    End Function
    Public Function IsMultiLocationInventoryEnabled() As QBValue(Of Boolean) Implements IQBElement.IsMultiLocationInventoryEnabled
        Return V(Of Boolean)("IsMultiLocationInventoryEnabled")
    End Function
    Public Function IsMultiCurrencyOn() As QBValue(Of Boolean) Implements IQBElement.IsMultiCurrencyOn
        Return V(Of Boolean)("IsMultiCurrencyOn")
    End Function
    Public Function IsToBePrinted() As QBValue(Of Boolean) Implements IQBElement.IsToBePrinted
        Return V(Of Boolean)("IsToBePrinted")
    End Function
    Public Function IsManuallyClosed() As QBValue(Of Boolean) Implements IQBElement.IsManuallyClosed
        Return V(Of Boolean)("IsManuallyClosed")
    End Function
    Public Function IncludeLineItems() As QBValue(Of Boolean) Implements IQBElement.IncludeLineItems
        Return V(Of Boolean)("IncludeLineItems")
    End Function
    Public Function ConversionRatio() As QBValue(Of Double) Implements IQBElement.ConversionRatio
        Return V(Of Double)("ConversionRatio")
    End Function
    Public Function Quantity() As QBValue(Of Double) Implements IQBElement.Quantity
        Return V(Of Double)("Quantity")
    End Function
    Public Function Invoiced() As QBValue(Of Double) Implements IQBElement.Invoiced
        Return V(Of Double)("Invoiced")
    End Function
    Public Function TotalAmount() As QBValue(Of Double) Implements IQBElement.TotalAmount
        Return V(Of Double)("TotalAmount")
    End Function
    Public Function MaxReturned() As QBValue(Of Integer) Implements IQBElement.MaxReturned
        Return V(Of Integer)("MaxReturned")
    End Function
    Public Function iterator() As QBValue(Of ENiterator) Implements IQBElement.iterator
        Return V(Of ENiterator)("iterator")
    End Function
    Public Function IsTrackingSerialOrLotNumber() As QBValue(Of ENIsTrackingSerialOrLotNumber) Implements IQBElement.IsTrackingSerialOrLotNumber
        Return V(Of ENIsTrackingSerialOrLotNumber)("IsTrackingSerialOrLotNumber")
    End Function
    Public Function DataExtType() As QBValue(Of ENDataExtType) Implements IQBElement.DataExtType
        Return V(Of ENDataExtType)("DataExtType")
    End Function
    Public Function OtherDataExtType() As QBValue(Of ENOtherDataExtType) Implements IQBElement.OtherDataExtType
        Return V(Of ENOtherDataExtType)("OtherDataExtType")
    End Function
    Public Function TxnDisplayModType() As QBValue(Of ENTxnDisplayModType) Implements IQBElement.TxnDisplayModType
        Return V(Of ENTxnDisplayModType)("TxnDisplayModType")
    End Function
End Class
