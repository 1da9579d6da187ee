' Backs the main form's settings-style properties, its constructor and its database wiring. Most
' setters compare the new value with a backing field and act only on a change, pushing it to
' controls and rebuilding the list or detail row filters. ScannerOn sets up a serial port from
' saved settings, then opens or closes it. Three bits of m_Filter hold the ship-via and
' to-be-printed switches, which SetListFilter turns into a DataView filter expression. The
' constructor prepares the Remote folder, builds the components, points the OLE DB commands at
' DbConn and binds the message grids before loading settings and the first transaction.
Imports Verification.QBData.TransactionDataTable
Imports Verification.QBData.TransactionRow
Imports System.Text
Imports System.IO.Ports
Imports Verification.QBData.SitesRow


Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SetListFilter applies its ship-date range only while this box is checked and ShowShipOn is
    ''' also true.
    ''' </summary>
    Private WithEvents ChShowShipDate As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The getter reports only whether the port is open. The setter does nothing while loading or
    ''' when the port already matches, and it opens a port only if serial scanning is enabled. A
    ''' failed open can leave this reading False right after it was set to True.
    ''' </summary>
    Private Property ScannerOn(ByVal ComPort As SerialPort) As Boolean
        Get
            Return ComPort.IsOpen
        End Get
        Set(ByVal value As Boolean)
            If loading Then
                Exit Property
            End If
            If ComPort.IsOpen <> value Then
                If value Then
                    ' With serial scanning disabled, setting True leaves the port closed and shows
                    ' no message.
                    If My.Settings.ScSerial Then
                        portout = ""
                        ' IIf returns Object, so CType is needed: XOnXOff when the Flow setting is
                        ' on, otherwise no handshake.
                        ComPort.Handshake = CType(IIf(My.Settings.Flow, Handshake.XOnXOff, Handshake.None), Handshake)
                        ComPort.PortName = My.Settings.Port
                        ComPort.BaudRate = My.Settings.Baud
                        ComPort.DataBits = My.Settings.Databits
                        ComPort.Parity = My.Settings.Parity
                        ComPort.StopBits = My.Settings.StopBits
                        ' The timeout is in milliseconds, so a read waits up to 1.5 seconds before
                        ' it times out.
                        ComPort.ReadTimeout = 1500
                        ' These two settings are copied into fields here, when the port is opened.
                        m_BreakCRLF = My.Settings.CRLF
                        m_SendAck = My.Settings.Ack
                        Try
                            ComPort.Open()
                            ' Drops any bytes already buffered so that the first scan starts
                            ' clean.
                            ComPort.DiscardInBuffer()
                        Catch ex As Exception
                            ' Errors from Close are ignored so that the user still gets the prompt
                            ' below.
                            Try
                                ComPort.Close()
                            Catch ex2 As Exception
                            End Try
                            If MsgBox("Could Not Open Scanner" & vbCrLf & "Would You Like to Disable It?", MsgBoxStyle.YesNo, "Scanner Failed") = MsgBoxResult.Yes Then
                                ' Clearing ScSerial makes later attempts to turn the scanner on
                                ' skip opening the port.
                                My.Settings.ScSerial = False
                            End If
                        End Try
                    End If
                Else
                    ' The timer is stopped before the close is tried, so it stays off even if
                    ' Close throws.
                    DetailScanTimer.Enabled = False
                    Try
                        ComPort.Close()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows the form's Text so the caption is always composed by SetTitle. The getter returns
    ''' only the caller's part in m_Title, not the full caption.
    ''' </summary>
    Public Shadows Property Text() As String
        Get
            Return m_Title
        End Get
        Set(ByVal value As String)
            m_Title = value
            SetTitle()
        End Set
    End Property

    Private Property File() As String
        Get
            Return m_File
        End Get
        Set(ByVal value As String)
            m_File = value
            SetTitle()
        End Set
    End Property

    Private Property User() As String
        Get
            Return m_User
        End Get
        Set(ByVal value As String)
            m_User = value
            SetTitle()
        End Set
    End Property

    ''' <summary>
    ''' With title "T", file "F" and user "U", gives "T - F As U" when the base has users and "F - T
    ''' As U" when it does not. An empty file or user leaves that part out.
    ''' </summary>
    Private Sub SetTitle()
        Dim title As String = m_Title
        If base.HasUsers Then
            If m_File <> "" Then
                title = title & " - " & m_File
            End If
        ElseIf m_File <> "" Then
            title = m_File & " - " & title
        End If
        If m_User <> "" Then
            title = title & " As " & m_User
        End If
        ' Sets the real caption through the base class, because Me.Text is shadowed above.
        MyBase.Text = title
    End Sub

    Private Property ShowNonScanable() As Boolean
        Get
            Return m_ShowNS
        End Get
        Set(ByVal value As Boolean)
            ' Both filters are rebuilt and both status columns told, so the list and detail grids
            ' stay consistent.
            If m_ShowNS <> value Then
                m_ShowNS = value
                SetListFilter()
                SetDetailFilter()
                DGCListStatus.ShowNonScan = value
                DGCDetailStatus.ShowNonScan = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts from rows with a status and adds one "AND Status &lt;&gt;" clause for each status
    ''' whose box is unchecked. With only ChShowOpen unchecked and non-scanables shown, the result
    ''' is "(Not Status is Null) AND Status &lt;&gt; " followed by the Open value. It is skipped
    ''' while loading.
    ''' </summary>
    Private Sub SetListFilter()
        If loading Then
            Exit Sub
        End If
        Dim filter As New StringBuilder()
        filter.Append("(Not Status is Null)")
        If Not m_ShowNS Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.NonScanable)
        End If
        If Not ChCheckedOut.Checked Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.CheckedOut)
        End If
        If Not ChShowClosed.Checked Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.Closed)
        End If
        If Not ChShowFilled.Checked Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.Filled)
        End If
        If Not ChShowOpen.Checked Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.Open)
        End If
        If Not ChShowOver.Checked Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.Over)
        End If
        If Not ChShowShort.Checked Then
            filter.Append(" AND Status <> ")
            filter.Append(ScanStatus.Short)
        End If
        If ShipViaFilter Then
            filter.Append(" AND (Not ShipMethod Is Null)")
        End If
        If ToBePrintedFilterOn Then
            filter.Append(" AND IsToBePrinted = ")
            ' A Boolean appends as True or False, which the filter expression accepts as literals.
            filter.Append(ToBePrintedFilterDir)
        End If
        ' Matches any time on the chosen day: from midnight of that day up to, but not including,
        ' midnight of the next. The filter reads its date literals in the invariant culture.
        If ShowShipOn AndAlso ChShowShipDate.Checked Then
            filter.Append(" AND DDate >= #")
            filter.Append(DPShip.Value.Date.ToString(Globalization.CultureInfo.InvariantCulture))
            filter.Append("# AND DDate < #")
            filter.Append(DPShip.Value.Date.AddDays(1.0).ToString(Globalization.CultureInfo.InvariantCulture))
            filter.Append("#")
        End If
        ' Assigns only when the text differs, so an unchanged filter does not refresh the view.
        ' Exceptions from the expression are discarded.
        Try
            If DVList.RowFilter <> filter.ToString() Then
                DVList.RowFilter = filter.ToString()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Limits the detail view to the lines of the current txn, hiding non-scanable lines unless
    ''' they are shown. Unlike SetListFilter, it has no loading check.
    ''' </summary>
    Private Sub SetDetailFilter()
        Try
            If Not m_ShowNS Then
                DVDetail.RowFilter = "TxnID = '" & txn & "' AND Status <> " & ScanStatus.NonScanable
            Else
                DVDetail.RowFilter = "TxnID = '" & txn & "'"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Property ShowGridColors() As Boolean
        Get
            Return m_ShowColors
        End Get
        Set(ByVal value As Boolean)
            If m_ShowColors <> value Then
                m_ShowColors = value
                DGCDetailStatus.ShowColors = value
                RowView.ShowColors = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' m_Filter bit 4 is ship-via, bit 1 switches the to-be-printed filter on and bit 2 picks its
    ''' direction. The setter runs only on a change, so Xor flips just that bit. For example, 5 with
    ''' ship-via turned off gives 5 Xor 4 = 1.
    ''' </summary>
    Private Property ShipViaFilter() As Boolean
        Get
            Return Not (0 = (m_Filter And 4))
        End Get
        Set(ByVal value As Boolean)
            If value <> ShipViaFilter Then
                m_Filter = m_Filter Xor 4
                SetListFilter()
            End If
        End Set
    End Property

    Private Property ToBePrintedFilterOn() As Boolean
        Get
            Return Not (0 = (m_Filter And 1))
        End Get
        Set(ByVal value As Boolean)
            If value <> ToBePrintedFilterOn Then
                m_Filter = m_Filter Xor 1
                SetListFilter()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The direction is stored and the filter rebuilt even while bit 1 is off, but SetListFilter
    ''' reads it only when bit 1 is set.
    ''' </summary>
    Private Property ToBePrintedFilterDir() As Boolean
        Get
            Return Not (0 = (m_Filter And 2))
        End Get
        Set(ByVal value As Boolean)
            If value <> ToBePrintedFilterDir Then
                m_Filter = m_Filter Xor 2
                SetListFilter()
            End If
        End Set
    End Property

    Private Property Beeps() As Boolean
        Get
            Return m_Beeps
        End Get
        Set(ByVal value As Boolean)
            m_Beeps = value
        End Set
    End Property

    ''' <summary>
    ''' While locked, the list and report tabs and several menus are disabled and only Cancel and
    ''' Done are enabled. SetMenuMode then updates the rest of the menus for the new mode.
    ''' </summary>
    Private Property ScanLock() As Boolean
        Get
            Return m_ScanLock
        End Get
        Set(ByVal value As Boolean)
            If m_ScanLock <> value Then
                m_ScanLock = value
                TabPageList.Enabled = Not value
                TabPageReport.Enabled = Not value
                BtCancel.Enabled = value
                BtDone.Enabled = value
                MuProperties.Enabled = Not value
                MuNewCompany.Enabled = Not value
                MuTransfers.Enabled = Not value
                MuRemoteScanTerminal.Enabled = Not value
                SetMenuMode()
            End If
        End Set
    End Property

    Private Sub DASite_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles DASite.RowUpdated
        ' The cast assumes DASite only ever updates SitesRows.
        CType(e.Row, QBData.SitesRow).UpdateDataSetSiteNames()
    End Sub

    Private Property ShowSites() As Boolean
        Get
            Return m_showsites
        End Get
        Set(ByVal value As Boolean)
            If value <> m_showsites Then
                m_showsites = value
                CmbSite.Visible = value
                LblSite.Visible = value
                DGCUpdate1SiteName.Visible = value
                DGCUpdate2SiteName.Visible = value
                LblDetailSite.Visible = value
                LblDetailSiteLbl.Visible = value
                ' Row 1 of the layout is collapsed to zero height rather than removed, so the
                ' other rows keep their places.
                If value Then
                    TableLayoutPanel2.RowStyles(1).Height = 16.0F
                Else
                    TableLayoutPanel2.RowStyles(1).Height = 0.0F
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created in the constructor after LoadTxn. Until then, reading ScannerOn on it would throw
    ''' NullReferenceException.
    ''' </summary>
    Private WithEvents ComScannerDetail As SerialPort

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        ' Backing fields get defined values before InitializeComponent, the settings load and
        ' SetTitle can read them. The strings start empty so the "" checks in SetTitle hold.
        m_Title = ""
        m_File = ""
        m_User = ""
        txn = ""
        m_ShowNS = True
        m_ShowColors = False
        m_showsites = True
        m_searchp = Nothing
        m_showshipon = False
        m_ItemRow = Nothing
        m_scannersuspended = False
        Me.base = Globals.base

        ' Remote\Temp is created only together with Remote, in the same step.
        If Not IO.Directory.Exists(AppPath & "\Remote") Then
            IO.Directory.CreateDirectory(AppPath & "\Remote")
            IO.Directory.CreateDirectory(AppPath & "\Remote\Temp")
        End If
        FrmRemote.RemoteSettingsOut()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        LIQtyEnterVisible = False
        FSWRemote.Path = IO.Path.Combine(AppPath, "Remote")
        ' Temp counts as one subdirectory, so the menu appears only when Remote holds at least one
        ' more.
        MuRemoteScanTerminal.Visible = IO.Directory.GetDirectories(FSWRemote.Path).Length > 1
        DGCDetailStatus.ColorColumns = New DataGridViewColumn() {DGCDetailScanQty}
        'Add any initialization after the InitializeComponent() call
        InitDatabase()
        ' Groups the address labels so they can be filled by index.
        Addr1 = New Label() {LblAddr1, LblAddr2, LblAddr3, LblAddr4, LblAddr5}
        Addr2 = New Label() {LblAddr6, LblAddr7, LblAddr8, LblAddr9, LblAddr10}
        UpdateBt = New Button() {BtReportSelect, BtReportUnselect}

        ' Trick to avoid binding flag
        GridMessages.DataSource = Nothing
        GridMessages.DataSource = DVReportMessages
        AddHandler DVReportMessages.ListChanged, AddressOf GridMessagesChanged

        GridSelectedMessages.DataSource = Nothing
        GridSelectedMessages.DataSource = DVReportSelected
        ' Mono's grids raise no RowsAdded for the rows their data sources add: the views tell.
        AddHandler DVReportSelected.ListChanged, AddressOf GridSelectedMessagesChanged
        ' Nor SelectionChanged when a Delete leaves another of its rows selected.
        AddHandler DVLineItem.ListChanged, AddressOf GridLineItem_SelectionChanged
        ' Settings are loaded before the first LoadTxn, which is passed Nothing.
        LoadOnceSettings()
        LoadTxn(Nothing)
        ComScannerDetail = New SerialPort
        base.SetupHelp(HelpProvider, Me)
        ' Both help menu entries are hidden when there is no help file to open.
        If Not base.HasHelpFile Then
            MuHelpHelp.Visible = False
            MenuItem5.Visible = False
        End If

        LoadCrystal()
        SetMenuMode()
    End Sub

    ''' <summary>
    ''' Every adapter and command on the form shares the single DbConn connection.
    ''' </summary>
    Private Sub InitDatabase()
        OleDbDeleteCommand2.Connection = DbConn
        OleDbDeleteCommand3.Connection = DbConn
        OleDbDeleteCommand4.Connection = DbConn
        OleDbDeleteCommand5.Connection = DbConn
        OleDbInsertCommand2.Connection = DbConn
        OleDbInsertCommand3.Connection = DbConn
        OleDbInsertCommand4.Connection = DbConn
        OleDbInsertCommand5.Connection = DbConn
        OleDbSelectCommand2.Connection = DbConn
        OleDbSelectCommand3.Connection = DbConn
        OleDbSelectCommand4.Connection = DbConn
        OleDbSelectCommand5.Connection = DbConn
        OleDbUpdateCommand2.Connection = DbConn
        OleDbUpdateCommand3.Connection = DbConn
        OleDbUpdateCommand4.Connection = DbConn
        OleDbUpdateCommand5.Connection = DbConn
        OleDbCommand1.Connection = DbConn
        OleDbCommand2.Connection = DbConn
        OleDbCommand3.Connection = DbConn
        OleDbCommand4.Connection = DbConn
        OleDbCommand5.Connection = DbConn
        OleDbCommand6.Connection = DbConn
        OleDbCommand7.Connection = DbConn
        OleDbCommand8.Connection = DbConn
        OleDbUpdateCommand1.Connection = DbConn
        OleDbInsertCommand1.Connection = DbConn
        OleDbSelectCommand1.Connection = DbConn
        OleDbDeleteCommand1.Connection = DbConn
        comGetIDValue.Connection = DbConn
        ComDelete.Connection = DbConn
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose, not during
        ' finalisation.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region
End Class
