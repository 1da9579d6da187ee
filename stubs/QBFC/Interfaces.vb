' Stand-in for QuickBooks and its SDK (QBFC): the interfaces by the names the callers declare.
' Every request and returned object is one XML element behind QBElement (IQBElement holds all the
' members the callers use); every returned list is a QBRetList (IQBRetList).

Public Interface IQBElement
    Function ORListQuery() As IQBElement
    Function ListFilter() As IQBElement
    Function ORDataExtDefQuery() As IQBElement
    Function ORListTxn() As IQBElement
    Function ORListTxnWithMacro() As IQBElement
    Function ORTxnNoAccountQuery() As IQBElement
    Function TxnFilterNoAccount() As IQBElement
    Function ORDateRangeFilter() As IQBElement
    Function TxnDateRangeFilter() As IQBElement
    Function ORTxnDateRangeFilter() As IQBElement
    Function TxnDateFilter() As IQBElement
    Function ORRefNumberFilter() As IQBElement
    Function RefNumberRangeFilter() As IQBElement
    Function SalesOrderLineRet() As IQBElement
    Function InvoiceLineAdd() As IQBElement
    Function IncludeRetElementList() As QBAddList
    Function OwnerIDList() As QBAddList
    Function AssignToObjectList() As QBAddList
    Function ORInvoiceLineAddList() As QBAddList
    Function TxnIDList() As QBAddList
    Function DataExtRetList() As QBRetList
    Function RelatedUnitList() As QBRetList
    Function ORSalesOrderLineRetList() As QBRetList
    Function UnitOfMeasureSetRef() As IQBElement
    Function BaseUnit() As IQBElement
    Function MultiLocationInventoryPreferences() As IQBElement
    Function ItemsAndInventoryPreferences() As IQBElement
    Function MultiCurrencyPreferences() As IQBElement
    Function CustomerRef() As IQBElement
    Function ItemRef() As IQBElement
    Function ShipMethodRef() As IQBElement
    Function CustomerMsgRef() As IQBElement
    Function ClassRef() As IQBElement
    Function CurrencyRef() As IQBElement
    Function InventorySiteRef() As IQBElement
    Function ARAccountRef() As IQBElement
    Function LinkToTxn() As IQBElement
    Function Address() As IAddress
    Function BillAddress() As IAddress
    Function ShipAddress() As IAddress
    Function ListID() As QBValue(Of String)
    Function Name() As QBValue(Of String)
    Function FullName() As QBValue(Of String)
    Function ManufacturerPartNumber() As QBValue(Of String)
    Function Abbreviation() As QBValue(Of String)
    Function DataExtName() As QBValue(Of String)
    Function DataExtValue() As QBValue(Of String)
    Function OwnerID() As QBValue(Of String)
    Function CompanyName() As QBValue(Of String)
    Function Phone() As QBValue(Of String)
    Function Fax() As QBValue(Of String)
    Function Email() As QBValue(Of String)
    Function CompanyWebSite() As QBValue(Of String)
    Function Addr1() As QBValue(Of String)
    Function Addr2() As QBValue(Of String)
    Function Addr3() As QBValue(Of String)
    Function Addr4() As QBValue(Of String)
    Function City() As QBValue(Of String)
    Function State() As QBValue(Of String)
    Function Province() As QBValue(Of String)
    Function County() As QBValue(Of String)
    Function PostalCode() As QBValue(Of String)
    Function Notes() As QBValue(Of String)
    Function TxnID() As QBValue(Of String)
    Function TxnLineID() As QBValue(Of String)
    Function RefNumber() As QBValue(Of String)
    Function PONumber() As QBValue(Of String)
    Function Memo() As QBValue(Of String)
    Function Other() As QBValue(Of String)
    Function Desc() As QBValue(Of String)
    Function UnitOfMeasure() As QBValue(Of String)
    Function iteratorID() As QBValue(Of String)
    Function FromRefNumber() As QBValue(Of String)
    Function ToRefNumber() As QBValue(Of String)
    Function TimeModified() As QBValue(Of Date)
    Function FromModifiedDate() As QBValue(Of Date)
    Function ReminderDate() As QBValue(Of Date)
    Function ShipDate() As QBValue(Of Date)
    Function DueDate() As QBValue(Of Date)
    Function FromTxnDate() As QBValue(Of Date)
    Function ToTxnDate() As QBValue(Of Date)
    Function IsActive() As QBValue(Of Boolean)
    Function IsDone() As QBValue(Of Boolean)
    Function IsMultiLocationInventoryEnabled() As QBValue(Of Boolean)
    Function IsMultiCurrencyOn() As QBValue(Of Boolean)
    Function IsToBePrinted() As QBValue(Of Boolean)
    Function IsManuallyClosed() As QBValue(Of Boolean)
    Function IncludeLineItems() As QBValue(Of Boolean)
    Function ConversionRatio() As QBValue(Of Double)
    Function Quantity() As QBValue(Of Double)
    Function Invoiced() As QBValue(Of Double)
    Function TotalAmount() As QBValue(Of Double)
    Function MaxReturned() As QBValue(Of Integer)
    Function iterator() As QBValue(Of ENiterator)
    Function IsTrackingSerialOrLotNumber() As QBValue(Of ENIsTrackingSerialOrLotNumber)
    Function DataExtType() As QBValue(Of ENDataExtType)
    Function OtherDataExtType() As QBValue(Of ENOtherDataExtType)
    Function TxnDisplayModType() As QBValue(Of ENTxnDisplayModType)
End Interface

Public Interface IQBRetList
    Function Count() As Integer
    Function GetAt(ByVal index As Integer) As IQBElement
End Interface

''' <summary>
''' Each of these interfaces only inherits IQBElement, so every IQBElement member can be called
''' through any of them. The QBFC interfaces with these names each carry only their own members, so
''' code that compiles against these stubs may still fail to compile against QBFC.
''' </summary>
Public Interface IItemInventoryQuery : Inherits IQBElement : End Interface
Public Interface IItemInventoryRet : Inherits IQBElement : End Interface
Public Interface IItemNonInventoryQuery : Inherits IQBElement : End Interface
Public Interface IItemNonInventoryRet : Inherits IQBElement : End Interface
Public Interface IItemServiceQuery : Inherits IQBElement : End Interface
Public Interface IItemServiceRet : Inherits IQBElement : End Interface
Public Interface IItemOtherChargeQuery : Inherits IQBElement : End Interface
Public Interface IItemOtherChargeRet : Inherits IQBElement : End Interface
Public Interface IItemInventoryAssemblyQuery : Inherits IQBElement : End Interface
Public Interface IItemInventoryAssemblyRet : Inherits IQBElement : End Interface
Public Interface IItemFixedAssetQuery : Inherits IQBElement : End Interface
Public Interface IItemFixedAssetRet : Inherits IQBElement : End Interface
Public Interface IItemGroupQuery : Inherits IQBElement : End Interface
Public Interface IItemGroupRet : Inherits IQBElement : End Interface
Public Interface IItemDiscountQuery : Inherits IQBElement : End Interface
Public Interface IItemDiscountRet : Inherits IQBElement : End Interface
Public Interface IDataExtRet : Inherits IQBElement : End Interface
Public Interface IDataExtDefRet : Inherits IQBElement : End Interface
Public Interface IDataExtDefQuery : Inherits IQBElement : End Interface
Public Interface IDataExtDefMod : Inherits IQBElement : End Interface
Public Interface IDataExtDefAdd : Inherits IQBElement : End Interface
Public Interface IDataExtMod : Inherits IQBElement : End Interface
Public Interface IDataExtAdd : Inherits IQBElement : End Interface
Public Interface IUnitOfMeasureSetQuery : Inherits IQBElement : End Interface
Public Interface IUnitOfMeasureSetRet : Inherits IQBElement : End Interface
Public Interface IRelatedUnit : Inherits IQBElement : End Interface
Public Interface IPreferencesRet : Inherits IQBElement : End Interface
Public Interface ICurrencyQuery : Inherits IQBElement : End Interface
Public Interface ICurrencyRet : Inherits IQBElement : End Interface
Public Interface ICompanyQuery : Inherits IQBElement : End Interface
Public Interface ICompanyRet : Inherits IQBElement : End Interface
Public Interface IToDoAdd : Inherits IQBElement : End Interface
Public Interface ITxnDisplayMod : Inherits IQBElement : End Interface
Public Interface IInventorySiteRet : Inherits IQBElement : End Interface
Public Interface IAddress : Inherits IQBElement : End Interface
Public Interface ISalesOrderQuery : Inherits IQBElement : End Interface
Public Interface ISalesOrderRet : Inherits IQBElement : End Interface
Public Interface ISalesOrderLineRet : Inherits IQBElement : End Interface
Public Interface IInvoiceAdd : Inherits IQBElement : End Interface
Public Interface IInvoiceLineAdd : Inherits IQBElement : End Interface

Public Interface IItemInventoryRetList : Inherits IQBRetList : End Interface
Public Interface IItemNonInventoryRetList : Inherits IQBRetList : End Interface
Public Interface IItemServiceRetList : Inherits IQBRetList : End Interface
Public Interface IItemOtherChargeRetList : Inherits IQBRetList : End Interface
Public Interface IItemInventoryAssemblyRetList : Inherits IQBRetList : End Interface
Public Interface IItemFixedAssetRetList : Inherits IQBRetList : End Interface
Public Interface IItemGroupRetList : Inherits IQBRetList : End Interface
Public Interface IItemDiscountRetList : Inherits IQBRetList : End Interface
Public Interface IDataExtRetList : Inherits IQBRetList : End Interface
Public Interface IDataExtDefRetList : Inherits IQBRetList : End Interface
Public Interface IUnitOfMeasureSetRetList : Inherits IQBRetList : End Interface
Public Interface ICurrencyRetList : Inherits IQBRetList : End Interface
Public Interface IInventorySiteRetList : Inherits IQBRetList : End Interface
Public Interface ISalesOrderRetList : Inherits IQBRetList : End Interface

Public Interface IBSTRList
    Sub Add(ByVal value As String)
End Interface

Public Interface IMsgSetRequest
    Function Attributes() As QBRequestAttributes
    Sub ClearRequests()
    Function ToXMLString() As String
    Function AppendUnitOfMeasureSetQueryRq() As IUnitOfMeasureSetQuery
    Function AppendItemInventoryQueryRq() As IItemInventoryQuery
    Function AppendItemNonInventoryQueryRq() As IItemNonInventoryQuery
    Function AppendItemServiceQueryRq() As IItemServiceQuery
    Function AppendItemOtherChargeQueryRq() As IItemOtherChargeQuery
    Function AppendItemInventoryAssemblyQueryRq() As IItemInventoryAssemblyQuery
    Function AppendItemFixedAssetQueryRq() As IItemFixedAssetQuery
    Function AppendItemGroupQueryRq() As IItemGroupQuery
    Function AppendItemDiscountQueryRq() As IItemDiscountQuery
    Function AppendDataExtDefQueryRq() As IDataExtDefQuery
    Function AppendPreferencesQueryRq() As IQBElement
    Function AppendCurrencyQueryRq() As ICurrencyQuery
    Function AppendCompanyQueryRq() As ICompanyQuery
    Function AppendToDoAddRq() As IToDoAdd
    Function AppendTxnDisplayModRq() As ITxnDisplayMod
    Function AppendInventorySiteQueryRq() As IQBElement
    Function AppendDataExtDefModRq() As IDataExtDefMod
    Function AppendDataExtDefAddRq() As IDataExtDefAdd
    Function AppendDataExtModRq() As IDataExtMod
    Function AppendDataExtAddRq() As IDataExtAdd
    Function AppendSalesOrderQueryRq() As ISalesOrderQuery
    Function AppendInvoiceAddRq() As IInvoiceAdd
End Interface

Public Interface IMsgSetResponse
    Function ResponseList() As QBResponseList
    Function ToXMLString() As String
End Interface
