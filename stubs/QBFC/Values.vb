' Stand-in for QuickBooks and its SDK (QBFC): the value, add-list and returned-list wrappers. Values
' are kept as the text of a child element: dates as yyyy-MM-ddTHH:mm:ss, numbers invariant, enums by
' their name without the lower-case prefix.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Stub wrappers store QuickBooks values as child elements of an XElement: QBValue converts one
''' named child's text to and from T, QBAddList appends children, and QBRetList serves a snapshot of
''' nodes.
''' </summary>
Public Class QBValue(Of T)
    Private ReadOnly m_parent As XElement
    Private ReadOnly m_name As String

    Public Sub New(ByVal parent As XElement, ByVal name As String)
        m_parent = parent
        m_name = name
    End Sub

    Public Function GetValue() As T
        Return CType(FromText(GetAsString(), GetType(T)), T)
    End Function

    ''' <summary>
    ''' asDateOnly is ignored, so a date always keeps its time of day, unlike QBFC, which then
    ''' stores the date alone.
    ''' </summary>
    Public Sub SetValue(ByVal value As T, Optional ByVal asDateOnly As Boolean = False)
        m_parent.SetElementValue(m_name, ToText(value))
    End Sub

    Public Function GetAsString() As String
        Return m_parent.Element(m_name).Value
    End Function

    Friend Shared Function ToText(ByVal value As Object) As String
        If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
        If TypeOf value Is Boolean Then Return If(CBool(value), "true", "false")
        If TypeOf value Is [Enum] Then Return Regex.Replace(value.ToString(), "^[a-z]+", "")
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function FromText(ByVal text As String, ByVal type As Type) As Object
        If type.IsEnum Then
            For Each n As String In [Enum].GetNames(type)
                If Regex.Replace(n, "^[a-z]+", "") = text Then Return [Enum].Parse(type, n)
            Next
        End If
        Return Convert.ChangeType(text, type, CultureInfo.InvariantCulture)
    End Function
End Class

' Lists a request adds to (IncludeRetElementList, OwnerIDList, AssignToObjectList, line lists).
Public Class QBAddList
    Implements IBSTRList
    Private ReadOnly m_parent As XElement
    Private ReadOnly m_name As String

    Public Sub New(ByVal parent As XElement, ByVal name As String)
        m_parent = parent
        m_name = name
    End Sub

    Public Sub Add(ByVal value As String) Implements IBSTRList.Add
        m_parent.Add(New XElement(m_name, value))
    End Sub

    Public Sub Add(ByVal value As [Enum])
        Me.Add(QBValue(Of String).ToText(value))
    End Sub

    Public Function Append() As IQBElement
        Dim c As New XElement(m_name)
        m_parent.Add(c)
        Return New QBElement(c, True)
    End Function
End Class

' Lists QuickBooks returns (the ...RetList interfaces, DataExtRetList, RelatedUnitList, line lists).
Public Class QBRetList
    Implements IQBRetList, IItemInventoryRetList, IItemNonInventoryRetList, IItemServiceRetList, _
        IItemOtherChargeRetList, IItemInventoryAssemblyRetList, IItemFixedAssetRetList, IItemGroupRetList, _
        IItemDiscountRetList, IDataExtRetList, IDataExtDefRetList, IUnitOfMeasureSetRetList, ICurrencyRetList, _
        IInventorySiteRetList, ISalesOrderRetList
    Friend ReadOnly Nodes As List(Of XElement)

    Public Sub New(ByVal nodes As IEnumerable(Of XElement))
        Me.Nodes = nodes.ToList()
    End Sub

    Public Function Count() As Integer Implements IQBRetList.Count
        Return Me.Nodes.Count
    End Function

    Public Function GetAt(ByVal index As Integer) As IQBElement Implements IQBRetList.GetAt
        Return New QBElement(Me.Nodes(index), False)
    End Function
End Class
