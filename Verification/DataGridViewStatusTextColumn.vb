''' <summary>
''' A grid column bound to a numeric Status that shows the status as text. With ShowNonScan off a
''' NonScanable status shows no text.
''' </summary>
Public Class DataGridViewStatusTextColumn
    Inherits DataGridViewTextBoxColumn

    Private m_ShowNonScan As Boolean = True
    ''' <summary>
    ''' Holds the grid whose CellFormatting event this column handles, so the handler can be
    ''' detached when the column moves to another grid or is removed.
    ''' </summary>
    Private m_Grid As DataGridView

    Public Property ShowNonScan() As Boolean
        Get
            Return m_ShowNonScan
        End Get
        Set(ByVal value As Boolean)
            m_ShowNonScan = value
            ' Repaints the grid so every status cell is formatted again with the new setting.
            If Me.DataGridView IsNot Nothing Then Me.DataGridView.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnDataGridViewChanged()
        ' Detaching from the old grid first keeps a grid that no longer holds this column from
        ' calling the handler.
        If m_Grid IsNot Nothing Then RemoveHandler m_Grid.CellFormatting, AddressOf Grid_CellFormatting
        m_Grid = Me.DataGridView
        If m_Grid IsNot Nothing Then AddHandler m_Grid.CellFormatting, AddressOf Grid_CellFormatting
        MyBase.OnDataGridViewChanged()
    End Sub

    Protected Overridable Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        ' The header row has RowIndex -1, and cells of other columns keep their own formatting.
        If e.ColumnIndex <> Me.Index OrElse e.RowIndex < 0 Then Return
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then
            e.Value = ""
        ElseIf CInt(e.Value) = Globals.Status.NonScanable AndAlso Not m_ShowNonScan Then
            e.Value = ""
        Else
            e.Value = Globals.StatusToString(CType(CInt(e.Value), Globals.Status), "")
        End If
        ' Tells the grid the value is already display text, so it does no conversion of its own.
        e.FormattingApplied = True
    End Sub

End Class

''' <summary>
''' A status column that, with ShowColors on, colours its cell and the cells of ColorColumns in the
''' same row by the status: NonScanable (when shown) NSBack/NSFore, Filled CBack/CFore, Over
''' OBack/OFore from the settings.
''' </summary>
Public Class DataGridViewCStatusTextColumn
    Inherits DataGridViewStatusTextColumn

    Private m_ShowColors As Boolean
    Private m_ColorColumns As DataGridViewColumn()

    Public Property ShowColors() As Boolean
        Get
            Return m_ShowColors
        End Get
        Set(ByVal value As Boolean)
            m_ShowColors = value
            ' Repaints so the colours appear or clear at once.
            If Me.DataGridView IsNot Nothing Then Me.DataGridView.Invalidate()
        End Set
    End Property

    Public Property ColorColumns() As DataGridViewColumn()
        Get
            Return m_ColorColumns
        End Get
        Set(ByVal value As DataGridViewColumn())
            m_ColorColumns = value
            If Me.DataGridView IsNot Nothing Then Me.DataGridView.Invalidate()
        End Set
    End Property

    ''' <summary>The settings' colours for a status; False when the status has none.</summary>
    Friend Shared Function StatusColors(ByVal status As Object, ByVal showNonScan As Boolean, ByRef back As Color, ByRef fore As Color) As Boolean
        ' With no status the cell keeps its normal style.
        If status Is Nothing OrElse IsDBNull(status) Then Return False
        Select Case CInt(status)
            Case Globals.Status.NonScanable
                ' A hidden NonScanable status gets no colour, matching its blank text.
                If Not showNonScan Then Return False
                back = My.Settings.NSBack
                fore = My.Settings.NSFore
            Case Globals.Status.Filled
                back = My.Settings.CBack
                fore = My.Settings.CFore
            Case Globals.Status.Over
                back = My.Settings.OBack
                fore = My.Settings.OFore
            Case Else
                Return False
        End Select
        Return True
    End Function

    Protected Overrides Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        ' The colours reach both this column's cell and any ColorColumns cell in the row; for
        ' example, with a quantity column listed, a Filled row gets CBack/CFore in that quantity
        ' cell too.
        If m_ShowColors AndAlso e.RowIndex >= 0 AndAlso (e.ColumnIndex = Me.Index OrElse _
                (m_ColorColumns IsNot Nothing AndAlso Array.IndexOf(m_ColorColumns, Me.DataGridView.Columns(e.ColumnIndex)) >= 0)) Then
            Dim back, fore As Color
            ' The status comes from this column's cell in the row, since e.Value holds the value
            ' of the cell being painted.
            If StatusColors(Me.DataGridView.Rows(e.RowIndex).Cells(Me.Index).Value, Me.ShowNonScan, back, fore) Then
                e.CellStyle.BackColor = back
                e.CellStyle.ForeColor = fore
            End If
        End If
        ' The base call runs for every cell, but it returns early for other columns, so only this
        ' column's value is turned into text.
        MyBase.Grid_CellFormatting(sender, e)
    End Sub

End Class
