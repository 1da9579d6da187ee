''' <summary>
''' Asks for the range of transactions to fetch: a date range on the first page (Type 0) or a
''' range of reference numbers on the second. The page last used opens next time.
''' </summary>
Friend Class FrmGetTxn

    Public Sub New()
        InitializeComponent()
        Me.Tabs.SelectedIndex = My.Settings.TabsGetTxn
    End Sub

    ''' <summary>0 = date range, 1 = reference number range.</summary>
    Public ReadOnly Property Type() As Integer
        Get
            Return Me.Tabs.SelectedIndex
        End Get
    End Property

    Public Property FromDate() As Date
        Get
            Return Me.DPFrom.Value.Date
        End Get
        Set(ByVal value As Date)
            Me.DPFrom.Value = value
        End Set
    End Property

    Public Property ToDate() As Date
        Get
            Return Me.DPTo.Value.Date
        End Get
        Set(ByVal value As Date)
            Me.DPTo.Value = value
        End Set
    End Property

    Public Property FromRefN() As String
        Get
            Return Me.TxtFromRefN.Text.Trim
        End Get
        Set(ByVal value As String)
            Me.TxtFromRefN.Text = value
        End Set
    End Property

    Public Property ToRefN() As String
        Get
            Return Me.TxtToRefN.Text.Trim
        End Get
        Set(ByVal value As String)
            Me.TxtToRefN.Text = value
        End Set
    End Property

    Private Sub BtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtOK.Click
        My.Settings.TabsGetTxn = Me.Tabs.SelectedIndex
    End Sub

End Class
