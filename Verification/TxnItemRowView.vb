''' <summary>One field of the line that a TxnItemRowView shows.</summary>
Public Class TxnItemRowViewColumn
    ''' <summary>
    ''' Name of the column to read from the line's table. If it is empty or the table has no such
    ''' column, the field shows DefaultValue, as it does for a null value.
    ''' </summary>
    Public DataColumn As String
    Public Header As String
    Public IsStatus As Boolean
    ''' <summary>Shown when the field has no value.</summary>
    Public DefaultValue As String = ""
    ''' <summary>
    ''' Used only when the field is not a status and its value implements IFormattable. It is passed
    ''' to ToString with a Nothing provider, so the current culture applies, e.g. "N2" on 1234.5
    ''' gives "1,234.50" under en-US.
    ''' </summary>
    Public Format As String = ""
    ''' <summary>The status field whose colours this field takes ("" for none).</summary>
    Public StatusColumn As String = ""
    ''' <summary>
    ''' Hidden fields get no Part at all, so they leave no gap in either the text or the painting.
    ''' </summary>
    Public Visible As Boolean = True
    ''' <summary>
    ''' Takes effect only when SetToDisplayOrder is called. Until then, fields show in the order
    ''' they were added.
    ''' </summary>
    Public DisplayOrder As Integer
End Class

''' <summary>The fields of a TxnItemRowView.</summary>
Public Class TxnItemRowViewColumnCollection
    Inherits List(Of TxnItemRowViewColumn)

    Private m_Owner As TxnItemRowView

    Friend Sub New(ByVal owner As TxnItemRowView)
        m_Owner = owner
    End Sub

    ''' <summary>Puts the fields in DisplayOrder and shows them so.</summary>
    Public Sub SetToDisplayOrder()
        ' List.Sort is not stable, so fields with equal DisplayOrder may swap places.
        Me.Sort(Function(a As TxnItemRowViewColumn, b As TxnItemRowViewColumn) a.DisplayOrder.CompareTo(b.DisplayOrder))
        m_Owner.ShowData()
    End Sub
End Class

''' <summary>
''' Shows the current line's fields on one line, "Header: value", in display order; the status as
''' text; with ShowColors the status and the fields tied to it in the status colours. It follows
''' changes to the line.
''' </summary>
Public Class TxnItemRowView
    Inherits UserControl

    ''' <summary>
    ''' One precomputed segment, so OnPaint draws from this list without reading the row again.
    ''' </summary>
    Private Structure Part
        Public Text As String
        Public Back As Color
        Public Fore As Color
    End Structure

    Private m_Items As TxnItemRowViewColumnCollection
    Private m_Data As QBData.TxnLineTotalRow
    Private m_ShowColors As Boolean
    Private m_Parts As New List(Of Part)

    Public Sub New()
        m_Items = New TxnItemRowViewColumnCollection(Me)
        Me.DoubleBuffered = True
    End Sub

    Public ReadOnly Property Items() As TxnItemRowViewColumnCollection
        Get
            Return m_Items
        End Get
    End Property

    Public Property Data() As QBData.TxnLineTotalRow
        Get
            Return m_Data
        End Get
        Set(ByVal value As QBData.TxnLineTotalRow)
            ' The old table's handler is removed before the swap, so the old table stops
            ' triggering redraws of this control.
            If m_Data IsNot Nothing Then RemoveHandler m_Data.Table.ColumnChanged, AddressOf Data_ColumnChanged
            m_Data = value
            ' DataRow raises no change events itself, so the control listens on the whole table
            ' and filters by row in Data_ColumnChanged.
            If m_Data IsNot Nothing Then AddHandler m_Data.Table.ColumnChanged, AddressOf Data_ColumnChanged
            ShowData()
        End Set
    End Property

    Public Property ShowColors() As Boolean
        Get
            Return m_ShowColors
        End Get
        Set(ByVal value As Boolean)
            m_ShowColors = value
            ShowData()
        End Set
    End Property

    Private Sub Data_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If e.Row Is m_Data Then ShowData()
    End Sub

    Private Function Field(ByVal name As String) As Object
        ' Only called from ShowData after m_Data is checked for Nothing.
        If String.IsNullOrEmpty(name) OrElse Not m_Data.Table.Columns.Contains(name) Then Return Nothing
        Return m_Data(name)
    End Function

    ''' <summary>Rebuilds the shown text (Text) and its colours from the line.</summary>
    Friend Sub ShowData()
        m_Parts.Clear()
        ' A Deleted or Detached row is not read, so the control shows nothing: the Text is "" and
        ' no parts are painted.
        If m_Data IsNot Nothing AndAlso (m_Data.RowState And (DataRowState.Deleted Or DataRowState.Detached)) = 0 Then
            For Each c As TxnItemRowViewColumn In m_Items
                If c.Visible Then
                    Dim p As New Part
                    Dim v As Object = Field(c.DataColumn)
                    Dim s As String
                    ' Order matters: a null or DBNull value gets DefaultValue before any status or
                    ' format conversion is tried.
                    If v Is Nothing OrElse IsDBNull(v) Then
                        s = c.DefaultValue
                    ElseIf c.IsStatus Then
                        ' A status value must convert to Integer; the enum cast is then turned
                        ' into its display text.
                        s = Globals.StatusToString(CType(CInt(v), Globals.Status), "")
                    ElseIf c.Format <> "" AndAlso TypeOf v Is IFormattable Then
                        s = CType(v, IFormattable).ToString(c.Format, Nothing)
                    Else
                        s = v.ToString
                    End If
                    p.Text = c.Header & ": " & s
                    ' Each part starts in the control's colours, which it keeps unless ShowColors
                    ' applies a status colouring.
                    p.Back = Me.BackColor
                    p.Fore = Me.ForeColor
                    If m_ShowColors Then
                        If c.IsStatus Then
                            DataGridViewCStatusTextColumn.StatusColors(v, True, p.Back, p.Fore)
                        ElseIf c.StatusColumn <> "" Then
                            ' A linked field is coloured from its status column's value, read
                            ' fresh from the same row.
                            DataGridViewCStatusTextColumn.StatusColors(Field(c.StatusColumn), True, p.Back, p.Fore)
                        End If
                    End If
                    m_Parts.Add(p)
                End If
            Next
        End If
        Dim texts As New List(Of String)
        For Each p As Part In m_Parts
            texts.Add(p.Text)
        Next
        ' The parts are joined with three spaces, the same gap OnPaint measures between parts.
        Me.Text = String.Join("   ", texts.ToArray)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim x As Integer = 0
        For Each p As Part In m_Parts
            Dim w As Integer = TextRenderer.MeasureText(e.Graphics, p.Text, Me.Font).Width
            Using b As New SolidBrush(p.Back)
                ' Only each part's text width is filled, so the gaps keep the background already
                ' painted.
                e.Graphics.FillRectangle(b, x, 0, w, Me.ClientSize.Height)
            End Using
            TextRenderer.DrawText(e.Graphics, p.Text, Me.Font, New Point(x, 0), p.Fore)
            ' Example: with parts 80 and 60 pixels wide and a 12-pixel gap, the second part is
            ' drawn at x = 92.
            x += w + TextRenderer.MeasureText(e.Graphics, "   ", Me.Font).Width
        Next
    End Sub

End Class
