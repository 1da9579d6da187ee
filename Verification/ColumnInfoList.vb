''' <summary>
''' Saved layout of a grid's columns (setting type of ListCols and DetailCols): display order,
''' width and visibility by column name. A column not yet listed gets an entry when first asked for.
''' </summary>
<Serializable()> _
Public Class ColumnInfo
    Public name As String
    Public order As Integer
    Public width As Integer = 100
    Public visible As Boolean = True
End Class

<Serializable()> _
Public Class ColumnInfoList
    Public Columns As New List(Of ColumnInfo)

    Public Function item(ByVal name As String) As ColumnInfo
        For Each ci As ColumnInfo In Columns
            If ci.name = name Then Return ci
        Next
        Dim n As New ColumnInfo
        n.name = name
        n.order = Columns.Count
        Columns.Add(n)
        Return n
    End Function

    Public Property Width(ByVal name As String) As Integer
        Get
            Return item(name).width
        End Get
        Set(ByVal value As Integer)
            item(name).width = value
        End Set
    End Property

    Public Property Visible(ByVal name As String) As Boolean
        Get
            Return item(name).visible
        End Get
        Set(ByVal value As Boolean)
            item(name).visible = value
        End Set
    End Property

    Public Property Order(ByVal name As String) As Integer
        Get
            Return item(name).order
        End Get
        Set(ByVal value As Integer)
            item(name).order = value
        End Set
    End Property
End Class
