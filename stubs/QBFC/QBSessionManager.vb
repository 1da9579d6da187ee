' Stand-in for QuickBooks and its SDK (QBFC): the session manager and the message sets. A session
' opens a company file (an XML file); DoRequests runs each request of a message set against it.

Public Class QBSessionManager
    Private m_file As CompanyFile

    ''' <summary>
    ''' This stub ignores every argument and does nothing. In QBFC this call opens the connection to
    ''' QuickBooks, and it must succeed before BeginSession can be called.
    ''' </summary>
    Public Sub OpenConnection2(ByVal appID As String, ByVal appName As String, ByVal connType As ENConnectionType)
    End Sub

    ''' <summary>
    ''' Opens the company file; "" means the one QuickBooks has open, named by QB_COMPANY_FILE.
    ''' Throws when the file cannot be opened.
    ''' </summary>
    Public Sub BeginSession(ByVal qbFile As String, ByVal openMode As ENOpenMode)
        If qbFile = "" Then qbFile = Environment.GetEnvironmentVariable("QB_COMPANY_FILE")
        m_file = New CompanyFile(qbFile)
    End Sub

    Public Sub EndSession()
        m_file = Nothing
    End Sub

    ''' <summary>
    ''' This stub does nothing here, whereas QBFC closes the connection that OpenConnection2 opened.
    ''' </summary>
    Public Sub CloseConnection()
    End Sub

    ''' <summary>
    ''' The country argument is ignored here, so every message set behaves as the US edition; QBFC
    ''' uses this argument to pick the US, Canadian or UK edition of qbXML.
    ''' </summary>
    Public Function CreateMsgSetRequest(ByVal country As String, ByVal major As Short, ByVal minor As Short) As IMsgSetRequest
        Return New MsgSetRequest(major & "." & minor)
    End Function

    Public Function DoRequests(ByVal request As IMsgSetRequest) As IMsgSetResponse
        Dim rq As MsgSetRequest = request
        Dim res As New MsgSetResponse
        For Each r As XElement In rq.Node.Elements()
            Dim one As QBResponse = m_file.Run(r)
            res.List.Items.Add(one)
            If one.StatusCode > 1 AndAlso rq.Attributes.OnError <> ENRqOnError.roeContinue Then Exit For
        Next
        Return res
    End Function

    ' The qbXML versions this QuickBooks accepts, US edition.
    Public ReadOnly Property QBXMLVersionsForSession() As String()
        Get
            ' This is a fixed list of thirteen versions, "1.0" through "13.0", built without
            ' asking QuickBooks. QBFC instead reports the versions that the running QuickBooks
            ' actually supports.
            Return Enumerable.Range(1, 13).Select(Function(v) v & ".0").ToArray()
        End Get
    End Property

    Public Function GetCurrentCompanyFileName() As String
        Return m_file.Path
    End Function
End Class

Public Class QBRequestAttributes
    Public OnError As ENRqOnError = ENRqOnError.roeStop
End Class

Public Class MsgSetRequest
    Implements IMsgSetRequest
    Friend ReadOnly Node As New XElement("QBXMLMsgsRq")
    Private ReadOnly m_attributes As New QBRequestAttributes
    Private ReadOnly m_version As String

    Public Sub New(ByVal version As String)
        m_version = version
    End Sub

    Private Function Append(ByVal name As String) As QBElement
        Dim r As New XElement(name)
        Me.Node.Add(r)
        Return New QBElement(r, True)
    End Function

    Public Function Attributes() As QBRequestAttributes Implements IMsgSetRequest.Attributes
        Return m_attributes
    End Function

    Public Sub ClearRequests() Implements IMsgSetRequest.ClearRequests
        Me.Node.RemoveNodes()
    End Sub

    Public Function ToXMLString() As String Implements IMsgSetRequest.ToXMLString
        Me.Node.SetAttributeValue("onError", QBValue(Of String).ToText(m_attributes.OnError))
        Return "<?qbxml version=""" & m_version & """?>" & vbCrLf & New XElement("QBXML", Me.Node).ToString()
    End Function

    Public Function AppendUnitOfMeasureSetQueryRq() As IUnitOfMeasureSetQuery Implements IMsgSetRequest.AppendUnitOfMeasureSetQueryRq
        Return Append("UnitOfMeasureSetQueryRq")
    End Function
    Public Function AppendItemInventoryQueryRq() As IItemInventoryQuery Implements IMsgSetRequest.AppendItemInventoryQueryRq
        Return Append("ItemInventoryQueryRq")
    End Function
    Public Function AppendItemNonInventoryQueryRq() As IItemNonInventoryQuery Implements IMsgSetRequest.AppendItemNonInventoryQueryRq
        Return Append("ItemNonInventoryQueryRq")
    End Function
    Public Function AppendItemServiceQueryRq() As IItemServiceQuery Implements IMsgSetRequest.AppendItemServiceQueryRq
        Return Append("ItemServiceQueryRq")
    End Function
    Public Function AppendItemOtherChargeQueryRq() As IItemOtherChargeQuery Implements IMsgSetRequest.AppendItemOtherChargeQueryRq
        Return Append("ItemOtherChargeQueryRq")
    End Function
    Public Function AppendItemInventoryAssemblyQueryRq() As IItemInventoryAssemblyQuery Implements IMsgSetRequest.AppendItemInventoryAssemblyQueryRq
        Return Append("ItemInventoryAssemblyQueryRq")
    End Function
    Public Function AppendItemFixedAssetQueryRq() As IItemFixedAssetQuery Implements IMsgSetRequest.AppendItemFixedAssetQueryRq
        Return Append("ItemFixedAssetQueryRq")
    End Function
    Public Function AppendItemGroupQueryRq() As IItemGroupQuery Implements IMsgSetRequest.AppendItemGroupQueryRq
        Return Append("ItemGroupQueryRq")
    End Function
    Public Function AppendItemDiscountQueryRq() As IItemDiscountQuery Implements IMsgSetRequest.AppendItemDiscountQueryRq
        Return Append("ItemDiscountQueryRq")
    End Function
    Public Function AppendDataExtDefQueryRq() As IDataExtDefQuery Implements IMsgSetRequest.AppendDataExtDefQueryRq
        Return Append("DataExtDefQueryRq")
    End Function
    Public Function AppendPreferencesQueryRq() As IQBElement Implements IMsgSetRequest.AppendPreferencesQueryRq
        Return Append("PreferencesQueryRq")
    End Function
    Public Function AppendCurrencyQueryRq() As ICurrencyQuery Implements IMsgSetRequest.AppendCurrencyQueryRq
        Return Append("CurrencyQueryRq")
    End Function
    Public Function AppendCompanyQueryRq() As ICompanyQuery Implements IMsgSetRequest.AppendCompanyQueryRq
        Return Append("CompanyQueryRq")
    End Function
    Public Function AppendToDoAddRq() As IToDoAdd Implements IMsgSetRequest.AppendToDoAddRq
        Return Append("ToDoAddRq")
    End Function
    Public Function AppendTxnDisplayModRq() As ITxnDisplayMod Implements IMsgSetRequest.AppendTxnDisplayModRq
        Return Append("TxnDisplayModRq")
    End Function
    Public Function AppendInventorySiteQueryRq() As IQBElement Implements IMsgSetRequest.AppendInventorySiteQueryRq
        Return Append("InventorySiteQueryRq")
    End Function
    Public Function AppendDataExtDefModRq() As IDataExtDefMod Implements IMsgSetRequest.AppendDataExtDefModRq
        Return Append("DataExtDefModRq")
    End Function
    Public Function AppendDataExtDefAddRq() As IDataExtDefAdd Implements IMsgSetRequest.AppendDataExtDefAddRq
        Return Append("DataExtDefAddRq")
    End Function
    Public Function AppendDataExtModRq() As IDataExtMod Implements IMsgSetRequest.AppendDataExtModRq
        Return Append("DataExtModRq")
    End Function
    Public Function AppendDataExtAddRq() As IDataExtAdd Implements IMsgSetRequest.AppendDataExtAddRq
        Return Append("DataExtAddRq")
    End Function
    Public Function AppendSalesOrderQueryRq() As ISalesOrderQuery Implements IMsgSetRequest.AppendSalesOrderQueryRq
        Return Append("SalesOrderQueryRq")
    End Function
    Public Function AppendInvoiceAddRq() As IInvoiceAdd Implements IMsgSetRequest.AppendInvoiceAddRq
        Return Append("InvoiceAddRq")
    End Function
End Class

Public Class MsgSetResponse
    Implements IMsgSetResponse
    Friend ReadOnly List As New QBResponseList

    Public Function ResponseList() As QBResponseList Implements IMsgSetResponse.ResponseList
        Return Me.List
    End Function

    Public Function ToXMLString() As String Implements IMsgSetResponse.ToXMLString
        Dim rs As New XElement("QBXMLMsgsRs")
        For Each r As QBResponse In Me.List.Items
            Dim e As New XElement(r.Name, New XAttribute("statusCode", r.StatusCode), New XAttribute("statusMessage", r.StatusMessage))
            If TypeOf r.Detail Is QBElement Then e.Add(CType(r.Detail, QBElement).Node)
            If TypeOf r.Detail Is QBRetList Then e.Add(CType(r.Detail, QBRetList).Nodes)
            rs.Add(e)
        Next
        Return New XElement("QBXML", rs).ToString()
    End Function
End Class

Public Class QBResponseList
    Friend ReadOnly Items As New List(Of QBResponse)

    Public Function GetAt(ByVal index As Integer) As QBResponse
        Return Me.Items(index)
    End Function
End Class

Public Class QBResponse
    Public Name As String
    Public StatusCode As Integer
    Public StatusMessage As String
    Public Detail As Object
    Public iteratorRemainingCount As Integer
    Public iteratorID As String = ""
End Class
