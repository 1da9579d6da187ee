' Connects to a Windows CE handheld through objRapi, identifies the device and its type, checks
' whether the mobile verification program is installed or running, and lists both local
' transactions and transactions checked out to the handheld. The Connect button only starts or
' stops the connection. The resulting ConnectionStatus_Change event is marshalled to the UI
' thread, and on connect it runs DisplayDevice, then GetDeviceType, then TestIsLoaded.
' TestIsLoaded sets IsLoaded, whose setter redraws both list views; DrawHHTxns ends by calling
' CheckHHTxnStatus. The Temp, Imports and Exports folders under AppPath are created at load, used
' for files copied from the device, and deleted at close.
Imports System.IO
Imports IxrorelRapiLib
Imports System.Text
Imports System.Threading
Imports BausInterProcessCommunication
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Friend Class FrmTransfers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the File_Step and ConnectionStatus_Change handlers below are wired to
    ''' it; every device query in this form goes through this object.
    ''' </summary>
    Private WithEvents objRapi As Rapi

    Public Sub ClearAction()
        TxtAction.Text = ""
    End Sub

    ''' <summary>
    ''' The setter also shows or hides the ship-date checkbox and date picker along with storing the
    ''' flag.
    ''' </summary>
    Private Property ShipDateOn() As Boolean
        Get
            Return m_shipdateon
        End Get
        Set(ByVal value As Boolean)
            m_shipdateon = value
            ChShipDateFilter.Visible = value
            DPShip.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' The setter returns early when the value is unchanged, so redrawing and timer changes happen
    ''' only on a real transition. m_isloaded is assigned before PanSetHeight because PanSetHeight
    ''' reads IsLoaded to decide the layout. On true it reapplies the filter, redraws both lists and
    ''' starts DisplayTimer; on false it stops the timer.
    ''' </summary>
    Private Property IsLoaded() As Boolean
        Get
            Return m_isloaded
        End Get
        Set(ByVal value As Boolean)
            If m_isloaded = value Then Return
            m_isloaded = value
            BtRefresh.Enabled = value
            BtRun.Enabled = value
            PanSetHeight()
            If value Then
                BtFilter_CheckedChanged(Nothing, Nothing)
                DrawTxns()
                DrawHHTxns()
                DisplayTimer.Enabled = True
            Else
                DisplayTimer.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Failures of the name lookup and of the row filter are swallowed, so m_DeviceId is stored in
    ''' every case. GetDeviceName also adds a DeviceList row for an id it has not seen. DVHH is
    ''' narrowed to rows whose DeviceID equals the new value.
    ''' </summary>
    Public Property DeviceID() As String
        Get
            Return m_DeviceId
        End Get
        Set(ByVal value As String)
            Try
                DeviceName = GetDeviceName(value)
            Catch ex As Exception

            End Try
            Try
                DVHH.RowFilter = "DeviceID = '" & value & "'"
            Catch ex As Exception

            End Try
            m_DeviceId = value
        End Set
    End Property

    ''' <summary>
    ''' The device-type label shows "Unknown" when GetDeviceType found no match.
    ''' </summary>
    Private Property CurDevice() As DeviceData.DeviceTypeRow
        Get
            Return m_CurDevice
        End Get
        Set(ByVal value As DeviceData.DeviceTypeRow)
            m_CurDevice = value
            If value Is Nothing Then
                LblDeviceType.Text = "Unknown"
            Else
                LblDeviceType.Text = value.Name
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads tab-separated lines from Mobile\Devices.txt. A "DEV" line adds a DeviceType row with a
    ''' running ID i. An "INS" line adds an install row tied to the current i, which is the ID of
    ''' the most recent DEV line, or 0 if no DEV line came before it. An exception stops the
    ''' parsing, but rows already added stay. Field 3 goes through GetIntFld, so a blank value
    ''' becomes Integer.MaxValue.
    ''' </summary>
    Private Sub LoadDeviceTypes()
        Dim line As String
        Dim sr As StreamReader
        Dim arr() As String
        Dim ArrTab() As String
        Dim i As Integer
        sr = Nothing
        ArrTab = Nothing
        arr = Nothing
        If IO.File.Exists(AppPath & "\Mobile\Devices.txt") Then
            Try
                sr = New StreamReader(AppPath & "\Mobile\Devices.txt")
                ArrTab = Split(sr.ReadToEnd(), vbCrLf)
            Catch ex As Exception

            Finally
                Try
                    sr.Close()
                Catch ex As Exception

                End Try
            End Try
            If Not ArrTab Is Nothing Then
                Try
                    For Each line In ArrTab
                        If line.Length > 0 Then
                            arr = line.Split(vbTab)
                            Select Case arr(0).ToUpper
                                Case "DEV"
                                    i += 1
                                    DsDeviceData.DeviceType.AddDeviceTypeRow(i, arr(1), arr(2), GetIntFld(arr(3)), CInt(arr(4)), CByte(arr(5)))
                                Case "INS"
                                    DsDeviceData.DeviceInstalls.AddDeviceInstallsRow(i, arr(1), arr(2), arr(3))
                            End Select
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        End If
        ' The fallback row is added after the file rows and has the highest ID. GetDeviceType
        ' sorts by ID, so it reaches this row only after every row from the file.
        i += 1
        DsDeviceData.DeviceType.AddDeviceTypeRow(i, "Unknown CE Device", "\Windows", Integer.MaxValue, 3, 0)
        DsDeviceData.DeviceType.AcceptChanges()
        DsDeviceData.DeviceInstalls.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Builds m_sitelist with one "ListID&lt;tab&gt;Name" line per site that is not in
    ''' base.SiteFilter. The list is built only when sites exist and the SitesOn setting is set;
    ''' otherwise it is an empty string.
    ''' </summary>
    Private Sub LoadSites()
        If base.HasSites AndAlso My.Settings.SitesOn Then
            Dim s As StringBuilder = New StringBuilder
            Dim row As QBData.SitesRow
            For Each da As DataRow In qbd.Sites.Select
                row = da
                If Not base.SiteFilter.Contains(row.ListID) Then
                    s.Append(row.ListID)
                    s.Append(vbTab)
                    s.AppendLine(row.Name)
                End If
            Next
            m_sitelist = s.ToString
            s = Nothing
        Else
            m_sitelist = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' A blank or non-numeric field gives Integer.MaxValue, so a missing bound never excludes
    ''' anything. For example, "" gives MaxValue, "7" gives 7, and "x" fails CInt and gives
    ''' MaxValue.
    ''' </summary>
    Private Function GetIntFld(ByVal fld As String) As Integer
        If fld.Trim.Length = 0 Then Return Integer.MaxValue
        Dim i As Integer
        Try 'Since I can't get an Integer? from a string use a try to get ther error
            i = CInt(fld)
        Catch ex As Exception
            i = Integer.MaxValue
        End Try
        Return i
    End Function

    ''' <summary>
    ''' Picks the first device-type row, in ID order, that satisfies three tests. The OS major
    ''' version must lie between VMIN and VMax. The row's IPSM folder must exist on the device. The
    ''' row's Type rule must pass: type 1 needs an HHP device that is either newer than version 5 or
    ''' not a 7600; type 2 needs a 7600 at version 5 or lower; any other type always passes.
    ''' Example: a 7600 reporting version 5 fails a type 1 row and matches a type 2 row. Returns
    ''' Nothing when no row qualifies.
    ''' </summary>
    Private Function GetDeviceType() As DeviceData.DeviceTypeRow
        Dim rows As DeviceData.DeviceTypeRow()
        Dim ver As Integer
        ver = objRapi.GetCeOsVerMajor
        rows = DsDeviceData.DeviceType.Select("VMax >= " & ver & " AND VMIN <= " & ver, "ID")
        For Each row As DeviceData.DeviceTypeRow In rows
            If objRapi.DirectoryExists(row.IPSM) Then
                Select Case row.Type
                    Case 1
                        If objRapi.IsHHP(True) Then
                            'Old DT500s give the ver 5 device type for all ce versions.
                            If (ver > 5 OrElse Not objRapi.IsHHP7600(True)) Then Return row
                        End If
                    Case 2
                        If objRapi.IsHHP7600(True) AndAlso ver <= 5 Then
                            Return row
                        End If
                    Case Else
                        Return row
                End Select
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Keeps the newest log text in view by moving the caret to the end and scrolling there, then
    ''' re-lays out the panel, since the log row's height depends on whether any text exists.
    ''' </summary>
    Private Sub Action()
        TxtAction.SelectionStart = TxtAction.TextLength
        TxtAction.ScrollToCaret()
        PanSetHeight()
        TxtAction.Refresh()
    End Sub

    ''' <summary>
    ''' When not loaded, rows 0 to 2 collapse and their controls hide. When loaded, row 1 takes
    ''' whatever height is left, with a minimum of 84. Example: a panel height of 400, row 2 at 30,
    ''' row 4 at 18 and a TextHeight of 20 give 400-18-30-18-20-8 = 306. A panel height of 150 would
    ''' give 56, which is raised to 84.
    ''' </summary>
    Private Sub PanSetHeight()
        If Not IsLoaded Then
            Label5.Visible = False
            Label6.Visible = False
            LVTxns.Visible = False
            LVTxnsOut.Visible = False
            Import.Visible = False
            Export.Visible = False
            TableLayoutPanel1.RowStyles(0).Height = 0
            TableLayoutPanel1.RowStyles(1).Height = 0
            TableLayoutPanel1.RowStyles(2).Height = 0
        Else
            Label5.Visible = True
            Label6.Visible = True
            LVTxns.Visible = True
            LVTxnsOut.Visible = True
            Import.Visible = True
            Export.Visible = True
            TableLayoutPanel1.RowStyles(0).Height = 18
            TableLayoutPanel1.RowStyles(2).Height = Export.GetPreferredSize(Export.Size).Height + Export.Margin.Vertical
            If TxtAction.Text = "" Then
                TableLayoutPanel1.RowStyles(4).Height = 0
            Else
                TableLayoutPanel1.RowStyles(4).Height = 18
            End If
            TableLayoutPanel1.RowStyles(1).Height = Math.Max(84, TableLayoutPanel1.Height - TableLayoutPanel1.RowStyles(0).Height - TableLayoutPanel1.RowStyles(2).Height - TableLayoutPanel1.RowStyles(4).Height - TxtAction.TextHeight - 8)
        End If
        ' DoEvents lets the new layout paint at once, but it also lets other queued UI events run
        ' inside this call.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clamps negative values to zero; for example, -3 gives 0 and 5 gives 5.
    ''' </summary>
    Private Function Min0(ByVal x As Integer) As Integer
        If x < 0 Then Return 0
        Return x
    End Function

    ''' <summary>
    ''' One button serves three purposes according to the current status: it disconnects, cancels a
    ''' pending connect, or connects. The outcome is reported later through ConnectionStatus_Change,
    ''' not here. ActionTimer_Tick is run once first, and DisplayTimer is stopped before the
    ''' connection changes.
    ''' </summary>
    Private Sub Connect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Connect.Click
        ActionTimer_Tick(sender, e)
        DisplayTimer.Enabled = False
        Select Case objRapi.ConnectionStatus
            Case Rapi.Status.Connected
                TxtAction.Text &= "Disconnecting . "
                objRapi.Close()
            Case Rapi.Status.Connecting
                TxtAction.Text &= "Disconnecting . "
                Application.DoEvents()
                objRapi.Abort()
            Case Rapi.Status.NotConnected
                TxtAction.Text &= "Connecting . "
                Application.DoEvents()
                objRapi.Open()
        End Select
    End Sub

    ''' <summary>
    ''' Advances the progress bar for each file-copy step. A value outside the bar's Minimum to
    ''' Maximum range throws, and the exception is ignored so that a copy is never interrupted.
    ''' </summary>
    Private Sub sync_File_Step(ByVal at As Integer)
        Try
            PBar.Value = at
            TxtAction.Text &= ". "
        Catch ex As Exception
        End Try
    End Sub

    Private Sub objRapi_File_Step(ByVal at As Integer) Handles objRapi.File_Step
        If Me.InvokeRequired Then
            ' Rapi events may be raised off the UI thread.
            Me.Invoke(New FileStep(AddressOf sync_File_Step), at)
        Else
            sync_File_Step(at)
        End If
    End Sub

    ''' <summary>
    ''' Status is Static, so it keeps the previous connection state between calls. When the state
    ''' becomes NotConnected, that previous state picks the message: Connecting gives "Connection
    ''' Aborted", Connected gives "Disconnected", and NotConnected gives "Failed". It is updated
    ''' from the live status at the end.
    ''' </summary>
    Private Sub sync_Connection_Change()
        Static Status As Rapi.Status = Rapi.Status.NotConnected
        Select Case objRapi.ConnectionStatus
            Case Rapi.Status.Connected
                LblStatus.Text = "Connected"
                LblStatus.Refresh()
                Connect.Text = "Disconnect"
                TxtAction.Text &= "Connected"
                DisplayDevice()
                LblStatus.Refresh()
            Case Rapi.Status.Connecting
                LblStatus.Text = "Connecting"
                LblStatus.Refresh()
                Connect.Text = "Stop Connecting"
            Case Rapi.Status.NotConnected
                Select Case Status
                    Case Rapi.Status.Connecting
                        TxtAction.Text &= "Connection Aborted"
                    Case Rapi.Status.Connected
                        TxtAction.Text &= "Disconnected"
                    Case Rapi.Status.NotConnected
                        TxtAction.Text &= "Failed"
                End Select
                ' Setting IsLoaded to False hides the lists and stops DisplayTimer. Clearing
                ' DeviceID re-filters DVHH to the empty id.
                IsLoaded = False
                BtInstall.Enabled = False
                BtInstall.BackColor = SystemColors.Control
                BtRun.BackColor = SystemColors.Control
                DeviceName = ""
                DeviceID = ""
                BtName.Enabled = False
                LblStatus.Text = "Not Connected"
                LblStatus.Refresh()
                Connect.Text = "Connect"
                LblProgram.Text = ""
                ActionTimer.Enabled = True
        End Select
        Status = objRapi.ConnectionStatus
    End Sub

    ''' <summary>
    ''' Invoke is synchronous, so the Rapi caller waits until the UI has been updated.
    ''' </summary>
    Private Sub objRapi_ConnectionStatus_Change() Handles objRapi.ConnectionStatus_Change
        If Me.InvokeRequired Then
            Me.Invoke(New ConChange(AddressOf sync_Connection_Change))
        Else
            sync_Connection_Change()
        End If
    End Sub

    Private Sub BtClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' The timers are stopped before the connection is closed, so no tick runs against a closed
    ''' connection. SetShowAllSites(qbd, False) reverses the True that the Load handler sets.
    ''' </summary>
    Private Sub FrmTransfers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ActionTimer.Enabled = False
        DisplayTimer.Enabled = False
        objRapi.Close()
        ' A work folder that is missing, or still held by a file in it, is left as it is, and
        ' the setting below is undone all the same.
        On Error Resume Next
        IO.Directory.Delete(AppPath & "\Temp", True)
        IO.Directory.Delete(AppPath & "\Imports", True)
        IO.Directory.Delete(AppPath & "\Exports", True)
        base.SetShowAllSites(qbd, False)
    End Sub

    ''' <summary>
    ''' All three tables are filled over one open connection. FixupSiteNames runs only after the
    ''' lines table is loaded. AcceptChanges marks the loaded rows as unchanged.
    ''' </summary>
    Private Sub FrmTransfers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With DsDeviceData
            DbConn.Open()
            .BeginInit()
            DADeviceList.Fill(.DeviceList)
            DACheckedOut.Fill(.CheckedOut)
            DACheckedOutLines.Fill(.CheckedOutLines)
            .CheckedOutLines.FixupSiteNames()
            .EndInit()
            DbConn.Close()
            .AcceptChanges()
        End With
        TxtAction.Text = ""
        ' From here to the end of the handler, errors are skipped. A folder that cannot be created
        ' is passed over, and SetShowAllSites still runs.
        On Error Resume Next
        IO.Directory.CreateDirectory(AppPath & "\Temp")
        IO.Directory.CreateDirectory(AppPath & "\Imports")
        IO.Directory.CreateDirectory(AppPath & "\Exports")
        base.SetShowAllSites(qbd, True)
    End Sub

    ''' <summary>
    ''' Runs when the connection becomes Connected. The progress bar's maximum comes from the length
    ''' the ID read will report. Setting DeviceID also sets DeviceName, which leads to three
    ''' outcomes: a named device, an unnamed device, or no ID at all. In the last case the
    ''' connection is closed. Type detection and the install check run in every case.
    ''' </summary>
    Private Sub DisplayDevice()
        TxtAction.Text &= vbCrLf & "Getting Device Info . "
        PBar.Maximum = objRapi.GetDeviceIDProgressLen()
        DeviceID = objRapi.GetDeviceID(True, True)
        PBar.Value = PBar.Maximum
        TxtAction.Text &= "Done"
        If DeviceName <> "" Then
            LblStatus.Text = "Connected to " & DeviceName
            BtName.Text = "Re&name Device"
            BtName.Enabled = True
        ElseIf DeviceID <> "" Then
            LblStatus.Text = "Connected to Unnamed Device: " & DeviceID
            BtName.Text = "&Name Device"
            BtName.Enabled = True
        Else
            LblStatus.Text = "Error: Connected to an Unknown Device"
            If TxtAction.Text <> "" Then TxtAction.Text &= vbCrLf
            TxtAction.Text &= "Error Could Not Get Device ID"
            objRapi.Close()
            MsgBox("Error: Could Not Get Device ID" & vbCrLf & "Connection Terminated", MsgBoxStyle.Critical, "Remote Connection")
        End If
        PBar.Value = 0
        CurDevice = GetDeviceType()
        TestIsLoaded()
        ActionTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' An id not yet in DeviceList is added with a null name, so it has a row to rename later. A
    ''' null name returns "".
    ''' </summary>
    Private Function GetDeviceName(ByVal id As String) As String
        Dim row As DeviceData.DeviceListRow = DsDeviceData.DeviceList.FindByID(id)
        If row Is Nothing Then row = DsDeviceData.DeviceList.AddDeviceListRow(id, Nothing)
        If row.IsNameNull Then Return "" Else Return row.Name
    End Function

    ''' <summary>
    ''' The program counts as installed only when MobileName exists on the device and a GAC mscorlib
    ''' library is present. Button colours point to the next step: Install is green when the program
    ''' is missing, Run is green when it is installed but not running, and Install is disabled while
    ''' the program runs.
    ''' </summary>
    Private Sub TestIsLoaded()
        IsLoaded = objRapi.FileExists(MobileName) AndAlso GACLibLoaded("mscorlib")

        If IsLoaded Then
            BtInstall.BackColor = SystemColors.Control
            If objRapi.IsRunning(MobileName) Then
                LblProgram.Text = "Mobile " & base.TxnLong & " Verification is Running" & GetRunningVersion()
                LblProgram.Refresh()
                BtInstall.Enabled = False
                BtRun.BackColor = SystemColors.Control
            Else
                LblProgram.Text = "Mobile " & base.TxnLong & " Verification" & GetRunningVersion() & " Installed"
                LblProgram.Refresh()
                BtInstall.Enabled = True
                BtRun.BackColor = Color.LightGreen
            End If
        Else
            If objRapi.IsConnected Then
                LblProgram.Text = "Mobile " & base.TxnLong & " Verification not Installed"
                LblProgram.Refresh()
                BtInstall.Enabled = True
                BtInstall.BackColor = Color.LightGreen
                BtRun.BackColor = SystemColors.Control
            Else
                BtInstall.BackColor = SystemColors.Control
                BtRun.BackColor = SystemColors.Control
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matches \Windows\GAC_&lt;name&gt;_*.dll; for example, "mscorlib" searches for
    ''' GAC_mscorlib_*.dll.
    ''' </summary>
    Private Function GACLibLoaded(ByVal name As String) As Boolean
        Return objRapi.GetFiles("\Windows", "GAC_" & name & "_*.dll").Length > 0
    End Function

    ''' <summary>
    ''' Copies the file into Temp and reads its Win32 FileVersion. If that version cannot be parsed,
    ''' it falls back to the assembly version. It returns Nothing when the copy fails. The progress
    ''' bar is driven by File_Step only when TriggerEvents is set, and the temporary copy is then
    ''' deleted.
    ''' </summary>
    Private Function GetCEFileVersion(ByVal File As String, Optional ByVal TriggerEvents As Boolean = False, Optional ByVal disp As String = "") As Version
        Dim FileName As String = GetFileName(File)
        If TxtAction.Text <> "" Then TxtAction.Text &= vbCrLf
        If disp <> "" Then
            TxtAction.Text &= "Checking " & disp & " File Version . "
        Else
            TxtAction.Text &= "Checking " & FileName & " File Version . "
        End If
        If TriggerEvents Then PBar.Maximum = objRapi.FileLen(File)
        If objRapi.CopyCEFileToPC(File, AppPath & "\Temp\" & FileName, True, TriggerEvents) Then
            TxtAction.Text &= "Done"
            If TriggerEvents Then PBar.Value = PBar.Maximum
            Try
                GetCEFileVersion = New Version(FileVersionInfo.GetVersionInfo(AppPath & "\Temp\" & FileName).FileVersion)
            Catch ex As Exception
                GetCEFileVersion = Reflection.Assembly.LoadFrom(AppPath & "\Temp\" & FileName).GetName.Version
            End Try
        Else
            TxtAction.Text &= "Failed"
            If TriggerEvents Then PBar.Value = PBar.Maximum
            GetCEFileVersion = Nothing
        End If
        Try
            IO.File.Delete(AppPath & "\Temp\" & FileName)
        Catch ex As Exception

        End Try
        PBar.Value = 0
    End Function

    ''' <summary>
    ''' Returns the first line of Version.txt from MobilePath, prefixed by " Ver. " with a leading
    ''' space so it can be appended straight onto a label. It returns an empty string when the file
    ''' is missing, unreadable or blank.
    ''' </summary>
    Private Function GetRunningVersion() As String
        Dim Sr As StreamReader
        Dim Ver As String = String.Empty
        Sr = Nothing

        Try
            If objRapi.FileExists(MobilePath & "\Version.txt") AndAlso _
            objRapi.CopyCEFileToPC(MobilePath & "\Version.txt", AppPath & "\Temp\Version.txt", True, False) Then
                Sr = New StreamReader(AppPath & "\Temp\Version.txt")
                Ver = Sr.ReadLine()
                Sr.Close()
            End If
        Catch ex As Exception
            Try
                Sr.Close()
            Catch ex2 As Exception

            End Try
        End Try
        If Ver <> "" Then
            Return " Ver. " & Ver
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash. For example, "\Windows\a.dll" gives "a.dll", a
    ''' path with no backslash is returned whole, and a trailing backslash gives "".
    ''' </summary>
    Private Function GetFileName(ByVal path As String) As String
        Dim arr() As String = path.Split("\")
        Return arr(arr.GetLength(0) - 1)
    End Function

    ''' <summary>
    ''' Brings LVTxns into DVTxns order in place instead of clearing it. At each index i, the items
    ''' before i already match, so the search starts at i. If the item is not found it is inserted
    ''' at i, if found at i its status is updated, and if found later it is moved to i. Example: a
    ''' list of [B, A, C] and a view of [A, B]. A is moved to 0, B is updated, and the leftover C is
    ''' removed after the loop, because i then equals DVTxns.Count.
    ''' </summary>
    Private Sub DrawTxns()
        Dim i As Integer
        Dim fi As Integer
        Dim f As ListViewItem
        LVTxns.BeginUpdate()
        For i = 0 To DVTxns.Count - 1
            With DVTxns(i)
                fi = FindTxn(LVTxns, .Item("TxnID"), i)
                If fi = -1 Then 'Didnot find the Sale in the list
                    f = New ListViewItem(New String() {.Item("TxnID"), .Item("RefN"), Globals.StatusToString(.Item("Status"), "")})
                    Try
                        LVTxns.Items.Insert(i, f)
                    Catch ex As Exception
                        LVTxns.Items.Add(f)
                    End Try
                ElseIf fi = i Then
                    LVTxns.Items(fi).SubItems(2).Text = StatusToString(.Item("Status"), "")
                Else 'Change Order
                    f = LVTxns.Items(fi)
                    LVTxns.Items.RemoveAt(fi)
                    LVTxns.Items.Insert(i, f)
                End If
            End With
        Next
        While i < LVTxns.Items.Count
            LVTxns.Items.RemoveAt(i)
        End While
        LVTxns.EndUpdate()
    End Sub

    ''' <summary>
    ''' Performs a linear search on the first column from the start index and returns -1 when the id
    ''' is absent.
    ''' </summary>
    Private Overloads Function FindTxn(ByRef LV As ListView, ByVal txnid As String, Optional ByVal start As Integer = 0) As Integer
        Dim i As Integer
        For i = start To LV.Items.Count - 1
            If LV.Items(i).SubItems(0).Text = txnid Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Uses the same in-place ordering as DrawTxns against DVHH. New rows start as "Unknown", and
    ''' CheckHHTxnStatus then recomputes the status of every row.
    ''' </summary>
    Private Sub DrawHHTxns()
        Dim i As Integer
        Dim fi As Integer
        Dim f As ListViewItem
        LVTxnsOut.BeginUpdate()
        For i = 0 To DVHH.Count - 1
            With DVHH(i)
                fi = FindTxn(LVTxnsOut, .Item("TxnID"), i)
                If fi = -1 Then 'Didnot find the Sale in the list
                    f = New ListViewItem(New String() {.Item("TxnID"), .Item("RefN"), "Unknown"})
                    Try
                        LVTxnsOut.Items.Insert(i, f)
                    Catch ex As Exception
                        LVTxnsOut.Items.Add(f)
                    End Try
                ElseIf fi <> i Then 'Change Order
                    f = LVTxnsOut.Items(fi)
                    LVTxnsOut.Items.RemoveAt(fi)
                    LVTxnsOut.Items.Insert(i, f)
                End If
            End With
        Next
        While LVTxnsOut.Items.Count > i
            LVTxnsOut.Items.RemoveAt(LVTxnsOut.Items.Count - 1)
        End While
        LVTxnsOut.EndUpdate()
        CheckHHTxnStatus()
    End Sub

    ''' <summary>
    ''' Resets every status to "Unknown". Each import file on the device, except SITES.TXT, marks
    ''' its transaction "To Be Loaded". A file whose transaction is not listed makes FindTxn return
    ''' -1, and indexing Items(-1) throws, which leads to the prompt offering to remove the file.
    ''' </summary>
    Private Sub CheckHHTxnStatus()
        Dim i As Integer
        Dim line As String
        LVTxnsOut.BeginUpdate()
        For i = 0 To LVTxnsOut.Items.Count - 1
            LVTxnsOut.Items(i).SubItems(2).Text = "Unknown"
            Threading.Thread.Sleep(0)
        Next
        For Each line In objRapi.GetFiles(MobilePath & "\Imports", Pattern)
            If GetFileName(line).ToUpper = "SITES.TXT" Then Continue For
            Try
                LVTxnsOut.Items(FindTxn(LVTxnsOut, GetTxnFromFileName(line))).SubItems(2).Text = "To Be Loaded"
            Catch ex As Exception
                If MsgBox("The Following Inport File Appears Invaild:" & vbCrLf & line & vbCrLf & "Would You Like To Remove It?", MsgBoxStyle.YesNo, "Error") = MsgBoxResult.Yes Then
                    objRapi.DeleteFile(MobilePath & "\Imports\" & line)
                End If
            End Try
            Threading.Thread.Sleep(0)
        Next
        ' LStat.txt holds alternating id and status fields separated by tabs. For example,
        ' "T1<tab>Done<tab>T2<tab>Open" sets T1 to Done and T2 to Open. Stepping by 2 up to
        ' Length-2 ignores an odd trailing field.
        If objRapi.FileExists(MobilePath & "\Exports\LStat.txt") AndAlso objRapi.CopyCEFileToPC(MobilePath & "\Exports\LStat.txt", AppPath & "\Temp\LStat.txt", True, False) Then
            Dim str As StreamReader = New StreamReader(AppPath & "\Temp\LStat.txt")
            Dim arr() As String = str.ReadToEnd.Split(vbTab)
            str.Close()
            For i = 0 To arr.GetLength(0) - 2 Step 2
                Try
                    LVTxnsOut.Items(FindTxn(LVTxnsOut, arr(i))).SubItems(2).Text = arr(i + 1)
                Catch ex As Exception
                    ' For an id not in the list, this looks for its export file by replacing * in
                    ' Pattern with "<id>_*". If no such file exists, indexing (0) throws and the
                    ' id is skipped without a prompt.
                    Try
                        line = objRapi.GetFiles(MobilePath & "\Exports\", Pattern.Replace("*", arr(i) & "_*"))(0)
                        If MsgBox("The Following Transaction Is Not Checked Out:" & vbCrLf & line & vbCrLf & "Would You Like To Remove It?", MsgBoxStyle.YesNo, "Error") = MsgBoxResult.Yes Then
                            objRapi.DeleteFile(MobilePath & "\Exports\" & line)
                        End If
                    Catch ex2 As Exception

                    End Try
                End Try
                Threading.Thread.Sleep(0)
            Next
            ' Rows still marked "Unknown" appear in neither the imports nor LStat.txt, so the user
            ' is offered a check-in for each one. The loop runs from the last row back to the
            ' first.
            For i = LVTxnsOut.Items.Count - 1 To 0 Step -1
                Try
                    If LVTxnsOut.Items(i).SubItems(2).Text = "Unknown" Then
                        If MsgBox("The Following Transaction Is Not On The HandHeld:" & vbCrLf & _
                                  LVTxnsOut.Items(i).SubItems(1).Text & _
                                  vbCrLf & "Would You Like To Check It In?", MsgBoxStyle.YesNo, "Error") = MsgBoxResult.Yes Then
                            CheckInTxn(LVTxnsOut.Items(i).SubItems(0).Text)
                        End If
                    End If
                Catch ex As Exception

                End Try
                Threading.Thread.Sleep(0)
            Next
        Else
            ' Without a status file, every row not waiting to be loaded is shown as "In Process".
            For i = 0 To LVTxnsOut.Items.Count - 1
                If LVTxnsOut.Items(i).SubItems(2).Text = "Unknown" Then LVTxnsOut.Items(i).SubItems(2).Text = "In Process"
                Threading.Thread.Sleep(0)
            Next
        End If

        LVTxnsOut.EndUpdate()
        LVTxnsOut.Refresh()
    End Sub

End Class
