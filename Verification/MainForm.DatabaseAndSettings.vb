' Brings the local OleDb database schema up to date, copies saved user settings into form state,
' and fills the site picker. UpdateDBTables reads each table's column or table metadata and issues
' ALTER or CREATE statements only where something is missing or sized differently, so it can run
' on every start; it then records the connection details in Links and saves them. LoadSettings
' assigns the setting-backed fields first, then calls LoadSites, which fixes Base's inventory site
' and fires the combo handler, and finally rebuilds the grid and row view columns. Two registry
' helpers report whether a given executable exists in the directory named by a Windows CE Services
' registry value.
#Region "Imports statements"

Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports QBFC8Lib
Imports TelnovelBase
Imports IxrorelInterProcessCommunication
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing.Printing
Imports Telravio.My.Resources
Imports Telravio.WordCreation
Imports System.ComponentModel
#End Region

Partial Class MainForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Each table's columns are fetched once into Dt and filtered with DataTable.Select, so every
  ''' check for a table reads the snapshot taken before that table's changes. A missing column gets
  ''' ADD and a wrongly sized one gets ALTER COLUMN, so an up-to-date database receives no DDL.
  ''' Checks that index (0) require the column to exist, because an empty Select result makes the
  ''' index throw.
  ''' </summary>
  Private Sub UpdateDBTables()
    Dim Cmd As OleDbCommand
    Dim Dt As DataTable

    Cmd = DbConn.CreateCommand
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Columns, _
    New Object() {Nothing, Nothing, "LineDetailData", Nothing})
    ' Value is only ever narrowed here. A reported length of 255 gives 255 > 40, so the ALTER
    ' runs; a length of 40 skips it.
    If Dt.Select("COLUMN_NAME = 'Value'")(0)("CHARACTER_MAXIMUM_LENGTH") > 40 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData ALTER COLUMN [Value] NVARCHAR(40)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'RefN'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData ADD RefN NVARCHAR(25)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Entity'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData ADD Entity NVARCHAR(209)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Class'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData ADD Class NVARCHAR(159)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'TxnDeleted'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData ADD TxnDeleted LOGICAL"
      Cmd.ExecuteNonQuery()
    End If
    ' Site is added NOT NULL, every existing row is set to '', and only then is the primary key
    ' rebuilt to include Site. Primary key columns cannot hold nulls, so the UPDATE has to come
    ' before the key is rebuilt.
    If Dt.Select("COLUMN_NAME = 'Site'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData Add Site TEXT(50) NOT NULL"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "UPDATE LineDetailData SET Site = ''"
      Cmd.ExecuteNonQuery()
      ' The drop relies on the existing key constraint being named PrimaryKey. The new key lets
      ' the same TxnID, Item and Value appear once per site.
      Cmd.CommandText = "ALTER TABLE LineDetailData DROP CONSTRAINT PrimaryKey"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "ALTER TABLE LineDetailData ADD CONSTRAINT PrimaryKey PRIMARY KEY (TxnID,Item,[Value],Site)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'SiteName'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE LineDetailData Add SiteName TEXT(31) NOT NULL"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "UPDATE LineDetailData SET SiteName = ''"
      Cmd.ExecuteNonQuery()
    End If
    ' Runs on every call, not only when SiteName is first added, so any row whose SiteName is null
    ' becomes ''.
    Cmd.CommandText = "UPDATE LineDetailData SET SiteName = '' WHERE SiteName IS NULL"
    Cmd.ExecuteNonQuery()
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Columns, _
    New Object() {Nothing, Nothing, "ScanData", Nothing})

    If Dt.Select("COLUMN_NAME = 'Conversion'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ScanData ADD Conversion FLOAT"
      Cmd.ExecuteNonQuery()
    End If
    ' Same steps as the LineDetailData Site column. Here the rebuilt key is (TxnID, Item, Site),
    ' without Value.
    If Dt.Select("COLUMN_NAME = 'Site'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ScanData Add Site TEXT(50) NOT NULL"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "UPDATE ScanData SET Site = ''"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "ALTER TABLE ScanData DROP CONSTRAINT PrimaryKey"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "ALTER TABLE ScanData ADD CONSTRAINT PrimaryKey PRIMARY KEY (TxnID,Item,Site)"
      Cmd.ExecuteNonQuery()
    End If
    ' The table name is bracketed in SQL because Update is a reserved word, but the schema
    ' restriction uses the plain name. Unlike the other tables, its Site column is nullable and
    ' its key is not changed.
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Columns, _
    New Object() {Nothing, Nothing, "Update", Nothing})
    If Dt.Select("COLUMN_NAME = 'Unit'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE [Update] ADD Unit NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If

    If Dt.Select("COLUMN_NAME = 'Conversion'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE [Update] ADD Conversion FLOAT"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Site'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE [Update] ADD Site NVARCHAR(50)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'OrgSite'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE [Update] ADD OrgSite NVARCHAR(50)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'ItemType'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE [Update] ADD ItemType NVARCHAR(50)"
      Cmd.ExecuteNonQuery()
    End If
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Columns, _
    New Object() {Nothing, Nothing, "CheckedOut", Nothing})

    If Dt.Select("COLUMN_NAME = 'Class'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Class NVARCHAR(159)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1Line1'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1Line1 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1Line2'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1Line2 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1Line3'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1Line3 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1Line4'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1Line4 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1City'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1City NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1State'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1State NVARCHAR(21)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr1Zip'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr1Zip NVARCHAR(13)"
      Cmd.ExecuteNonQuery()
    End If

    If Dt.Select("COLUMN_NAME = 'Addr2Line1'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2Line1 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr2Line2'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2Line2 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr2Line3'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2Line3 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr2Line4'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2Line4 NVARCHAR(41)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr2City'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2City NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr2State'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2State NVARCHAR(21)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Addr2Zip'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Addr2Zip NVARCHAR(13)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'DDate'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD DDate DATETIME"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'DueDate'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD DueDate DATETIME"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'ShipMethod'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD ShipMethod NVARCHAR(15)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Msg'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD Msg NVARCHAR(101)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'PON'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ADD PON NVARCHAR(25)"
      Cmd.ExecuteNonQuery()
    End If
    ' DeviceID is only widened, to 255, and only when its current length is shorter.
    If Dt.Select("COLUMN_NAME = 'DeviceID'")(0)("CHARACTER_MAXIMUM_LENGTH") < 255 Then
      Cmd.CommandText = "ALTER TABLE CheckedOut ALTER COLUMN DeviceID NVARCHAR(255)"
      Cmd.ExecuteNonQuery()
    End If
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Columns, _
    New Object() {Nothing, Nothing, "CheckedOutLines", Nothing})
    If Dt.Select("COLUMN_NAME = 'Description'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOutLines ADD Description NVARCHAR(255)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Unit'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOutLines ADD Unit NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Conversion'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOutLines ADD Conversion FLOAT"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'Site'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE CheckedOutLines Add Site TEXT(50) NOT NULL"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "UPDATE CheckedOutLines SET Site = ''"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "ALTER TABLE CheckedOutLines DROP CONSTRAINT PrimaryKey"
      Cmd.ExecuteNonQuery()
      Cmd.CommandText = "ALTER TABLE CheckedOutLines ADD CONSTRAINT PrimaryKey PRIMARY KEY (TxnID,Item,Site)"
      Cmd.ExecuteNonQuery()
    End If
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Columns, _
    New Object() {Nothing, Nothing, "ItemList", Nothing})
    If Dt.Select("COLUMN_NAME = 'HasSerial'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD HasSerial LOGICAL"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'HasLot'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD HasLot LOGICAL"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'UOM'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD UOM NVARCHAR(50)"
      Cmd.ExecuteNonQuery()
    End If
    ' CF1 to CF9 must already exist and are widened to 31 when shorter. CF10 to CF16, below, are
    ' added when missing.
    If Dt.Select("COLUMN_NAME = 'CF1'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF1 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF2'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF2 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF3'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF3 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF4'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF4 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF5'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF5 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF6'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF6 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF7'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF7 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF8'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF8 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF9'")(0)("CHARACTER_MAXIMUM_LENGTH") < 31 Then
      Cmd.CommandText = "ALTER TABLE ItemList ALTER COLUMN CF9 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF10'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF10 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF11'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF11 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF12'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF12 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF13'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF13 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF14'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF14 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF15'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF15 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    If Dt.Select("COLUMN_NAME = 'CF16'").Length = 0 Then
      Cmd.CommandText = "ALTER TABLE ItemList ADD CF16 NVARCHAR(31)"
      Cmd.ExecuteNonQuery()
    End If
    ' The Tables schema with restriction type "TABLE" returns one row when the table exists, and
    ' in that case it is dropped.
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Tables, _
    New Object() {Nothing, Nothing, "LineTranslationTable", "TABLE"})
    If Dt.Rows.Count > 0 Then  'drop unused table
      Cmd.CommandText = "DROP TABLE LineTranslationTable"
      Cmd.ExecuteNonQuery()
    End If
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Tables, _
    New Object() {Nothing, Nothing, "UpdateLI", "TABLE"})
    ' A missing UpdateLI is created with the composite key (ID, [Value]). An existing one instead
    ' gets Value narrowed to 40, the same rule applied to LineDetailData.
    If Dt.Rows.Count < 1 Then
      Cmd.CommandText = "CREATE TABLE UpdateLI (ID INTEGER NOT NULL, " & _
                              "[Value] TEXT(40) NOT NULL, Qty FLOAT, SLType BYTE, " & _
                              "CONSTRAINT UPDATELI_PK PRIMARY KEY(ID, [Value]))"
      Cmd.ExecuteNonQuery()
    Else
      Dt = DbConn.GetOleDbSchemaTable( _
      OleDbSchemaGuid.Columns, _
      New Object() {Nothing, Nothing, "UpdateLI", Nothing})
      If Dt.Select("COLUMN_NAME = 'Value'")(0)("CHARACTER_MAXIMUM_LENGTH") > 40 Then
        Cmd.CommandText = "ALTER TABLE UpdateLI ALTER COLUMN [Value] NVARCHAR(40)"
        Cmd.ExecuteNonQuery()
      End If
    End If
    ' UOM and Sites are only created when absent. Existing copies are left unaltered.
    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Tables, _
    New Object() {Nothing, Nothing, "UOM", "TABLE"})
    If Dt.Rows.Count < 1 Then
      Cmd.CommandText = "CREATE TABLE UOM (ListID TEXT(50) NOT NULL, " & _
                        "UnitName TEXT(31) NOT NULL," & _
                        "Abbreviation  TEXT(31) NOT NULL," & _
                        "Qty FLOAT NOT NULL, " & _
                        "CONSTRAINT UOM_PK PRIMARY KEY(ListID, UnitName))"
      Cmd.ExecuteNonQuery()
    End If

    Dt = DbConn.GetOleDbSchemaTable( _
    OleDbSchemaGuid.Tables, _
    New Object() {Nothing, Nothing, "Sites", "TABLE"})
    If Dt.Rows.Count < 1 Then
      Cmd.CommandText = "CREATE TABLE Sites (ListID TEXT(50) PRIMARY KEY, Name TEXT(31) NOT NULL)"
      Cmd.ExecuteNonQuery()
    End If

    ' Only the command is disposed here; DbConn is left open.
    Cmd.Dispose()
    ' The app name and connection string are written on every call. The Version < 3 block upgrades
    ' a record once. If reading Base.TxnPopupType throws, the popup type becomes -1 and popups are
    ' disabled. SaveLinks then persists the result.
    With Links
      .CurrentApp = Base.ProgramName
      With .Current
        If .Version < 3 Then
          .Version = 3
          Try
            .PopUpTxnType = Base.TxnPopupType
            .CanPopUp = True
          Catch ex As Exception
            .PopUpTxnType = -1
            .CanPopUp = False
          End Try
          .TxnName = Base.TxnLong
        End If
        .DataConnection = DbConn.ConnectionString
      End With
    End With
    SaveLinks()
  End Sub

  ''' <summary>
  ''' Fills the combo from Sites sorted by Name, skipping any ListID listed in Base.SiteFilter, and
  ''' preselects the entry whose ListID equals Base.InvSite. Example: sites B, A and C, with C
  ''' filtered and InvSite set to B's ID, give items A and B, so mydefault is 1.
  ''' </summary>
  Private Sub LoadSites()
    Dim mydefault As Integer = -1
    Dim mydefaultid As String = My.Settings.LastSite
    Dim SiteRows As QBData.SitesRow()
    Base.SetShowUnknownSite(DsQbData, My.Settings.SiteUnk)
    CmbSite.BeginUpdate()
    CmbSite.Items.Clear()
    ' With sites off, the id becomes empty and the combo is disabled, so SelectedIndex is set to
    ' -1 below.
    If Base.HasSites AndAlso My.Settings.SitesOn Then
      CmbSite.Enabled = True
      ShowSites = True
      SiteRows = DsQbData.Sites.Select(String.Empty, "Name")
      For Each site As QBData.SitesRow In SiteRows
        If Not Base.SiteFilter.Contains(site.ListID) Then
          CmbSite.Items.Add(site.Name)
          If Base.InvSite = site.ListID Then
            mydefaultid = site.ListID
            mydefault = CmbSite.Items.Count - 1
          End If
        End If
      Next
      ' When no shown site matches, the first combo entry is selected and its site's ListID is
      ' saved as LastSite.
      If mydefault < 0 AndAlso CmbSite.Items.Count > 0 Then
        mydefault = 0
        mydefaultid = DsQbData.Sites.SiteId(CStr(CmbSite.Items(0)))
        My.Settings.LastSite = mydefaultid
      End If
    Else
      mydefaultid = String.Empty
      ShowSites = False
      CmbSite.Enabled = False
    End If
    CmbSite.EndUpdate()
    ' The index is set after EndUpdate. The handler is called explicitly at the end because
    ' assigning an unchanged SelectedIndex does not raise the event.
    CmbSite.SelectedIndex = mydefault
    ' The site id is set before SetInvSiteName, so the label shows the name for the id just
    ' chosen.
    Base.SetInvSite(DsQbData, mydefaultid)
    Base.SetInvSiteName(DsQbData)
    LblDetailSite.Text = Base.InvSiteName
    CmbSite_SelectedIndexChanged(Me, EventArgs.Empty)
  End Sub

  ''' <summary>
  ''' Reads InstalledDir under HKLM\SOFTWARE\Microsoft\Windows CE Services and checks that
  ''' wcescomm.exe exists there. A missing key makes OpenSubKey return Nothing, so GetValue throws
  ''' and the method returns False. The inner Try in Finally absorbs the failure of Close when
  ''' RegKey is Nothing.
  ''' </summary>
  Private Function IsRapiInstalled() As Boolean
    Dim RegKey As Microsoft.Win32.RegistryKey = Nothing


    Try
      RegKey = Microsoft.Win32.Registry.LocalMachine
      RegKey = RegKey.OpenSubKey("SOFTWARE\Microsoft\Windows CE Services", False)
      Return IO.File.Exists(RegKey.GetValue("InstalledDir") & "\wcescomm.exe")
    Catch ex As Exception
      Return False
    Finally
      Try
        RegKey.Close()
      Catch ex As Exception
      End Try
    End Try

  End Function


  ''' <summary>
  ''' Uses the same registry lookup and error handling as IsRapiInstalled, but checks for wmdc.exe.
  ''' </summary>
  Private Function IsWindowsMobileDeviceCenterInstalled()
    Dim RegKey As Microsoft.Win32.RegistryKey = Nothing

    Try
      'HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows CE Services\InstalledDir
      RegKey = Microsoft.Win32.Registry.LocalMachine
      RegKey = RegKey.OpenSubKey("SOFTWARE\Microsoft\Windows CE Services", False)
      Return IO.File.Exists(RegKey.GetValue("InstalledDir") & "\wmdc.exe")
    Catch ex As Exception
      Return False
    Finally
      Try
        RegKey.Close()
      Catch ex As Exception
      End Try
    End Try

  End Function


  ''' <summary>
  ''' The fields are assigned before LoadSites, so they already hold the loaded values when
  ''' LoadSites calls CmbSite_SelectedIndexChanged. Column setup follows, once the site is fixed.
  ''' </summary>
  Private Sub LoadSettings()
    ShowGridColors = My.Settings.ColorSL()
    ShowNonScanable = My.Settings.NSOn()
    ' The stored setting means beeps are off, so it is inverted.
    Beeps = Not My.Settings.BeepOff()
    ShipViaFilter = My.Settings.ShipVia()
    ToBePrintedFilterOn = My.Settings.TBPrint
    ToBePrintedFilterDir = My.Settings.TBPrintDir()
    ShowShipOn = My.Settings.ShowFilterShipDate()
    If ShowShipOn Then
      ' DefaultShipDate is an offset in days from now. For example, 2 gives two days ahead and -1
      ' gives yesterday. It is applied only when the ship-date filter is on.
      DPShip.Value = Now.AddDays(My.Settings.DefaultShipDate)
    End If
    LoadSites()
    SetBrushes()
    ' DGCListPON is passed as the extra argument only when Base.HasPON is false.
    If Base.HasPON Then
      LoadGridCols(GridList, Base.ListCols)
    Else
      LoadGridCols(GridList, Base.ListCols, DGCListPON)
    End If
    ' The button column's visibility comes from ManualEntry before the detail columns load, with
    ' DGCDetailButton passed as the extra argument.
    DGCDetailButton.Visible = My.Settings.ManualEntry()
    LoadGridCols(GridDetail, Base.DetailCols, DGCDetailButton)
    LoadLICols()
    ChLIDisableAdding.Visible = Base.LIMode.IsAutoPrompt
    RBLISerial.Visible = Base.LIMode.IsSerial
    RBLILot.Visible = Base.LIMode.IsLot
    PanDetailQty.Visible = My.Settings.MultiScan()
    ' The quantity barcode mode needs both QtyBarcode and MultiScan. The prefix and suffix are
    ' stored whether or not it is on.
    m_QtyBarcode = My.Settings.QtyBarcode AndAlso My.Settings.MultiScan()
    m_QtyBegin = My.Settings.QtyPrefix
    m_QtyEnd = My.Settings.QtySuffix
    m_UpdateType = CType(My.Settings.UpdateType, Short)
    m_ShipDateSrc = CType(My.Settings.ShipDateSrc, Short)
    ' The search menu is shown only when line item mode is enabled and LookUpLink names an
    ' existing file ending in .exe. The ToLower call makes the extension test case-insensitive.
    MuSearch.Visible = (Not Base.LIMode.IsDisabled) AndAlso _
                        IO.File.Exists(LookUpLink) AndAlso LookUpLink.ToLower.EndsWith(".exe")
    ShowTabs()
  End Sub

  ''' <summary>
  ''' The status columns and the row view paint with the colour settings (NSBack/NSFore, CBack/CFore,
  ''' OBack/OFore); after the settings are loaded they paint again with the current ones.
  ''' </summary>
  Private Sub SetBrushes()
    GridList.Invalidate()
    GridDetail.Invalidate()
    RowView.Invalidate()
  End Sub

  ''' <summary>
  ''' Rebuilds the row view columns from five detail grid columns. Only the status column is flagged
  ''' as status, and the scan quantity column names the status column's DataPropertyName as its
  ''' StatusColumn. SetToDisplayOrder then orders them by the DisplayIndex copied in.
  ''' </summary>
  Private Sub LoadLICols()
    RowView.Items.Clear()
    LIAddColumn(DGCDetailStatus, True, string.Empty)
    LIAddColumn(DGCDetailPrevQty, False, string.Empty)
    LIAddColumn(DGCDetailRemQty, False, String.Empty)
    LIAddColumn(DGCDetailScanQty, False, DGCDetailStatus.DataPropertyName)
    LiAddColumn(DGCDetailLineQty, False, string.empty)
    rowView.Items.SetToDisplayOrder()
  End Sub


  ''' <summary>
  ''' Copies the binding, header and format from the grid column. Non-status columns default to "0".
  ''' The grid's DisplayIndex is also written back into Base.DetailCols.Order, so the saved order
  ''' follows the grid's current layout.
  ''' </summary>
  Private Sub LIAddColumn(ByVal c As DataGridViewColumn, ByVal status As Boolean, ByVal statuscolumn As String)
    Dim Col As TxnItemRowViewColumn
    Col = New TxnItemRowViewColumn
    Col.DataColumn = c.DataPropertyName
    Col.Header = c.HeaderText
    Col.IsStatus = status
    If Not status Then Col.DefaultValue = CStr(0)
    Col.Format = c.DefaultCellStyle.Format
    Col.StatusColumn = statuscolumn
    Col.Visible = Base.DetailCols.Visible(c.Name)
    Base.DetailCols.Order(c.Name) = c.DisplayIndex
    Col.DisplayOrder = c.DisplayIndex
    RowView.Items.Add(Col)
  End Sub

  ''' <summary>
  ''' Applies SetColumn to each grid column, then calls ShowSavedOrder with Nothing as the third
  ''' argument, the two-argument counterpart of the calls in LoadSettings that pass a column.
  ''' </summary>
  Private Sub LoadGridCols(ByVal Grid As DataGridView, ByVal ci As ColumnInfoList)
    For Each Column As DataGridViewColumn In Grid.Columns
      SetColumn(Column, ci)
    Next
    ShowSavedOrder(Grid, ci, Nothing)
  End Sub

End Class
