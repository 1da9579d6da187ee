' Stand-in for QuickBooks and its SDK (QBFC): the company file and what QuickBooks does with each
' request. The file holds one element per list entry or transaction under qbXML names
' (ItemInventoryRet, SalesOrderRet, ...); adds and mods change it and save it at once.
Imports System.Globalization

Friend Class CompanyFile
    Public ReadOnly Path As String
    Private ReadOnly m_doc As XDocument
    ' What each open iterator has not returned yet, by iterator ID.
    Private ReadOnly m_iterators As New Dictionary(Of String, List(Of XElement))

    Public Sub New(ByVal file As String)
        Me.Path = IO.Path.GetFullPath(file)
        m_doc = XDocument.Load(Me.Path)
    End Sub

    Private ReadOnly Property Root() As XElement
        Get
            Return m_doc.Root
        End Get
    End Property

    Public Function Run(ByVal rq As XElement) As QBResponse
        Dim name As String = rq.Name.LocalName
        Dim res As QBResponse
        Select Case name
            Case "PreferencesQueryRq", "CompanyQueryRq"
                res = Query(rq)
                If res.StatusCode = 0 Then res.Detail = CType(res.Detail, QBRetList).GetAt(0)
            Case "DataExtDefAddRq"
                If FindDef(rq) IsNot Nothing Then
                    res = Status(3100, "The name """ & Text(rq, "DataExtName") & """ of the list element is already in use.")
                Else
                    Dim d As New XElement(rq)
                    d.Name = "DataExtDefRet"
                    Root.Add(d)
                    res = Saved(d)
                End If
            Case "DataExtDefModRq"
                res = DataExtDefMod(rq)
            Case "DataExtAddRq", "DataExtModRq"
                res = DataExt(rq, name = "DataExtAddRq")
            Case "ToDoAddRq"
                res = Added(New XElement(rq), "ToDoRet", "ListID")
            Case "TxnDisplayModRq"
                ' Only checks that the transaction exists; QuickBooks would also open it on
                ' screen.
                If Root.Elements(Text(rq, "TxnDisplayModType") & "Ret").Any(Function(t) Same(t, rq, "TxnID")) Then
                    res = Status(0)
                Else
                    res = NotFound(rq.Element("TxnID"))
                End If
            Case "InvoiceAddRq"
                res = InvoiceAdd(rq)
            Case Else
                ' Any other request, adds and mods included, is run as a query here, while
                ' QuickBooks carries it out.
                res = Query(rq)
        End Select
        res.Name = name.Substring(0, name.Length - 2) & "Rs"
        Return res
    End Function

    ''' <summary>
    ''' List queries: the filters set in the request, MaxReturned, and iterators that hand out the
    ''' rest of the matches page by page.
    ''' </summary>
    Private Function Query(ByVal rq As XElement) As QBResponse
        Dim retName As String = rq.Name.LocalName.Replace("QueryRq", "Ret")
        Dim it As String = Text(rq, "iterator")
        Dim id As String = Text(rq, "iteratorID")
        Dim found As List(Of XElement)
        If it = "Stop" Then
            m_iterators.Remove(id)
            Return Status(0)
        ElseIf it = "Continue" Then
            found = m_iterators(id)
        ElseIf retName = "InventorySiteRet" AndAlso Root.Element(retName) Is Nothing Then
            Return Status(3250, "This feature is not enabled or not available in this version of QuickBooks.")
        Else
            found = Root.Elements(retName).Where(Function(e) Matches(rq, e)).ToList()
            If it = "Start" Then id = Guid.NewGuid().ToString("B").ToUpper()
        End If
        Dim max As Integer = found.Count
        If rq.Element("MaxReturned") IsNot Nothing Then max = CInt(Text(rq, "MaxReturned"))
        Dim res As QBResponse
        If found.Count = 0 Then
            res = Status(1, "A query request did not find a matching object in QuickBooks")
        Else
            res = Status(0)
            res.Detail = New QBRetList(found.Take(max).Select(Function(e) Shape(rq, e)))
        End If
        If it <> "" Then
            m_iterators(id) = found.Skip(max).ToList()
            res.iteratorID = id
            res.iteratorRemainingCount = m_iterators(id).Count
        End If
        Return res
    End Function

    ''' <summary>
    ''' Only these filters count; others a request sets, such as ListID or FullName, are ignored
    ''' here, while QuickBooks applies them.
    ''' </summary>
    Private Function Matches(ByVal rq As XElement, ByVal e As XElement) As Boolean
        If rq.Element("TxnID") IsNot Nothing AndAlso Not rq.Elements("TxnID").Any(Function(t) Same(t, e.Element("TxnID"), Nothing)) Then Return False
        If rq.Element("FromModifiedDate") IsNot Nothing AndAlso DateOf(e, "TimeModified") < DateOf(rq, "FromModifiedDate") Then Return False
        If rq.Element("FromTxnDate") IsNot Nothing AndAlso DateOf(e, "TxnDate").Date < DateOf(rq, "FromTxnDate").Date Then Return False
        If rq.Element("ToTxnDate") IsNot Nothing AndAlso DateOf(e, "TxnDate").Date > DateOf(rq, "ToTxnDate").Date Then Return False
        If rq.Element("FromRefNumber") IsNot Nothing AndAlso CompareRef(Text(e, "RefNumber"), Text(rq, "FromRefNumber")) < 0 Then Return False
        If rq.Element("ToRefNumber") IsNot Nothing AndAlso CompareRef(Text(e, "RefNumber"), Text(rq, "ToRefNumber")) > 0 Then Return False
        Dim assign As List(Of String) = rq.Elements("AssignToObject").Select(Function(a) a.Value).ToList()
        Return assign.Count = 0 OrElse e.Elements("AssignToObject").Any(Function(a) assign.Contains(a.Value))
    End Function

    ' Reference numbers compare as numbers when both are numbers.
    Private Shared Function CompareRef(ByVal a As String, ByVal b As String) As Integer
        If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
        Return String.Compare(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The copy QuickBooks returns: data extensions of the owners asked for only, only the elements
    ''' of IncludeRetElementList when it is set, and lines only with IncludeLineItems.
    ''' </summary>
    Private Function Shape(ByVal rq As XElement, ByVal e As XElement) As XElement
        Dim c As New XElement(e)
        Dim owners As List(Of String) = rq.Elements("OwnerID").Select(Function(o) o.Value.ToUpper()).ToList()
        c.Descendants("DataExtRet").Where(Function(d) Not owners.Contains(Text(d, "OwnerID").ToUpper())).Remove()
        Dim incl As List(Of String) = rq.Elements("IncludeRetElement").Select(Function(i) i.Value).ToList()
        If incl.Count > 0 Then c.Elements().Where(Function(x) Not incl.Contains(x.Name.LocalName)).Remove()
        If Text(rq, "IncludeLineItems") <> "true" Then c.Elements().Where(Function(x) x.Name.LocalName.EndsWith("LineRet")).Remove()
        Return c
    End Function

    Private Function FindDef(ByVal rq As XElement) As XElement
        Return Root.Elements("DataExtDefRet").FirstOrDefault(Function(d) Same(d, rq, "OwnerID") AndAlso Same(d, rq, "DataExtName"))
    End Function

    Private Function DataExtDefMod(ByVal rq As XElement) As QBResponse
        Dim d As XElement = FindDef(rq)
        If d Is Nothing Then Return NotFound(rq.Element("DataExtName"))
        ' Only new AssignToObject entries are applied; other changes in the request, such as a new
        ' name, are ignored here, unlike QuickBooks.
        For Each a As XElement In rq.Elements("AssignToObject")
            If Not d.Elements("AssignToObject").Any(Function(x) x.Value = a.Value) Then d.Add(New XElement(a))
        Next
        Return Saved(d)
    End Function

    ''' <summary>
    ''' A data extension value on the object OtherDataExtType names (the company): an add fails when
    ''' the value is there already, a mod when it is not.
    ''' </summary>
    Private Function DataExt(ByVal rq As XElement, ByVal add As Boolean) As QBResponse
        Dim d As XElement = FindDef(rq)
        ' Only objects named by OtherDataExtType are found; values on list entries or
        ' transactions, which QuickBooks also takes, give a not-found status here.
        Dim target As XElement = Root.Element(Text(rq, "OtherDataExtType") & "Ret")
        If d Is Nothing OrElse target Is Nothing Then Return NotFound(rq.Element("DataExtName"))
        Dim v As XElement = target.Elements("DataExtRet").FirstOrDefault(Function(x) Same(x, rq, "OwnerID") AndAlso Same(x, rq, "DataExtName"))
        If add Then
            If v IsNot Nothing Then Return Status(3180, "The data extension """ & Text(rq, "DataExtName") & """ has a value already.")
            v = New XElement("DataExtRet", New XElement(rq.Element("OwnerID")), New XElement(rq.Element("DataExtName")), New XElement(d.Element("DataExtType")))
            target.Add(v)
        ElseIf v Is Nothing Then
            Return NotFound(rq.Element("DataExtName"))
        End If
        v.SetElementValue("DataExtValue", Text(rq, "DataExtValue"))
        Return Saved(v)
    End Function

    ''' <summary>
    ''' Adds the invoice once every reference is found. A line linked to a sales order line adds its
    ''' quantity, converted to the order line's unit, to that line's Invoiced quantity.
    ''' </summary>
    Private Function InvoiceAdd(ByVal rq As XElement) As QBResponse
        If FindRef(Root.Elements("CustomerRet"), rq.Element("CustomerRef")) Is Nothing Then Return NotFound(rq.Element("CustomerRef"), 3140)
        If rq.Element("ARAccountRef") IsNot Nothing AndAlso FindRef(Root.Elements("AccountRet"), rq.Element("ARAccountRef")) Is Nothing Then Return NotFound(rq.Element("ARAccountRef"), 3140)
        Dim inv As New XElement(rq)
        Dim links As New List(Of KeyValuePair(Of XElement, XElement))
        For Each ln As XElement In inv.Elements("InvoiceLineAdd").ToList()
            ln.Name = "InvoiceLineRet"
            ln.AddFirst(New XElement("TxnLineID", NewId()))
            If ln.Element("ItemRef") IsNot Nothing AndAlso FindItem(ln.Element("ItemRef")) Is Nothing Then Return NotFound(ln.Element("ItemRef"), 3140)
            If ln.Element("InventorySiteRef") IsNot Nothing AndAlso FindRef(Root.Elements("InventorySiteRet"), ln.Element("InventorySiteRef")) Is Nothing Then Return NotFound(ln.Element("InventorySiteRef"), 3140)
            Dim link As XElement = ln.Element("LinkToTxn")
            If link IsNot Nothing Then
                Dim sol As XElement = Root.Elements("SalesOrderRet").Where(Function(s) Same(s, link, "TxnID")) _
                                          .SelectMany(Function(s) s.Elements("SalesOrderLineRet")).FirstOrDefault(Function(l) Same(l, link, "TxnLineID"))
                If sol Is Nothing Then Return NotFound(link, 3140)
                links.Add(New KeyValuePair(Of XElement, XElement)(ln, sol))
            End If
        Next
        For Each p As KeyValuePair(Of XElement, XElement) In links
            Dim sol As XElement = p.Value
            Dim item As XElement = FindItem(sol.Element("ItemRef"))
            Dim unit As String = Text(p.Key, "UnitOfMeasure")
            If unit = "" Then unit = Text(sol, "UnitOfMeasure")
            Dim q As Double = Num(p.Key, "Quantity") * Ratio(item, unit) / Ratio(item, Text(sol, "UnitOfMeasure"))
            sol.SetElementValue("Invoiced", QBValue(Of Double).ToText(Num(sol, "Invoiced") + q))
            Dim so As XElement = sol.Parent
            so.SetElementValue("IsFullyInvoiced", QBValue(Of Boolean).ToText(so.Elements("SalesOrderLineRet").All(Function(l) Num(l, "Invoiced") >= Num(l, "Quantity") OrElse Text(l, "IsManuallyClosed") = "true")))
            so.SetElementValue("TimeModified", QBValue(Of Date).ToText(Now))
        Next
        If inv.Element("TxnDate") Is Nothing Then inv.AddFirst(New XElement("TxnDate", Today.ToString("yyyy-MM-dd")))
        If inv.Element("RefNumber") Is Nothing Then inv.AddFirst(New XElement("RefNumber", Root.Elements("InvoiceRet").Select(Function(i) Num(i, "RefNumber")).DefaultIfEmpty(0).Max() + 1))
        ' Unlike QuickBooks, no amounts, balances or quantities on hand are worked out or changed
        ' here; the invoice is kept as sent plus IDs, times and the linked order lines' Invoiced
        ' totals.
        Return Added(inv, "InvoiceRet", "TxnID")
    End Function

    Private Function FindItem(ByVal ref As XElement) As XElement
        Return FindRef(Root.Elements().Where(Function(e) e.Name.LocalName Like "Item*Ret"), ref)
    End Function

    ' The list entry a reference (ListID or FullName) names; entries without FullName go by Name.
    Private Shared Function FindRef(ByVal list As IEnumerable(Of XElement), ByVal ref As XElement) As XElement
        If ref Is Nothing Then Return Nothing
        Return list.FirstOrDefault(Function(e) (ref.Element("ListID") IsNot Nothing AndAlso Same(e, ref, "ListID")) OrElse _
                                       (ref.Element("FullName") IsNot Nothing AndAlso String.Equals(If(e.Element("FullName"), e.Element("Name")).Value, Text(ref, "FullName"), StringComparison.OrdinalIgnoreCase)))
    End Function

    ' How many base units one unit of the item's unit of measure set holds (1 for the base unit).
    Private Function Ratio(ByVal item As XElement, ByVal unit As String) As Double
        If item Is Nothing OrElse item.Element("UnitOfMeasureSetRef") Is Nothing Then Return 1
        Dim r As XElement = Root.Elements("UnitOfMeasureSetRet").Where(Function(u) Same(u.Element("Name"), item.Element("UnitOfMeasureSetRef").Element("FullName"), Nothing)) _
                                .SelectMany(Function(u) u.Elements("RelatedUnit")).FirstOrDefault(Function(u) Text(u, "Name") = unit)
        If r Is Nothing Then Return 1
        Return Num(r, "ConversionRatio")
    End Function

    Private Function Added(ByVal e As XElement, ByVal retName As String, ByVal idName As String) As QBResponse
        e.Name = retName
        e.AddFirst(New XElement(idName, NewId()), New XElement("TimeCreated", QBValue(Of Date).ToText(Now)), New XElement("TimeModified", QBValue(Of Date).ToText(Now)))
        Root.Add(e)
        Return Saved(e)
    End Function

    Private Function Saved(ByVal e As XElement) As QBResponse
        m_doc.Save(Me.Path)
        Dim res As QBResponse = Status(0)
        res.Detail = New QBElement(e, False)
        Return res
    End Function

    Private Shared Function NotFound(ByVal what As XElement, Optional ByVal code As Integer = 3120) As QBResponse
        Return Status(code, "There is an invalid reference to QuickBooks " & what.Name.LocalName & " """ & what.Value & """. The specified record does not exist in the list.")
    End Function

    Private Shared Function Status(ByVal code As Integer, Optional ByVal message As String = "Status OK") As QBResponse
        Dim res As New QBResponse
        res.StatusCode = code
        res.StatusMessage = message
        Return res
    End Function

    Private Shared Function NewId() As String
        ' IDs here are GUIDs, not in the form QuickBooks gives its own IDs.
        Return Guid.NewGuid().ToString().ToUpper()
    End Function

    Private Shared Function Text(ByVal e As XElement, ByVal name As String) As String
        If name IsNot Nothing Then e = e.Element(name)
        If e Is Nothing Then Return ""
        Return e.Value
    End Function

    Private Shared Function Same(ByVal a As XElement, ByVal b As XElement, ByVal name As String) As Boolean
        Return String.Equals(Text(a, name), Text(b, name), StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function Num(ByVal e As XElement, ByVal name As String) As Double
        If Text(e, name) = "" Then Return 0
        Return Double.Parse(Text(e, name), CultureInfo.InvariantCulture)
    End Function

    Private Shared Function DateOf(ByVal e As XElement, ByVal name As String) As Date
        Return Date.Parse(Text(e, name), CultureInfo.InvariantCulture)
    End Function
End Class
