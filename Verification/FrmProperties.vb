Imports System.Collections.Specialized

''' <summary>
''' Edits the settings the program reads, one page per group; MainForm enables the pages from the
''' user's rights. A control whose Tag names a setting shows and saves that setting. The column
''' lists (DsPropertiesData) are filled by MainForm and saved into Base.ListCols / DetailCols.
''' OK saves My.Settings and sets Saved.
''' </summary>
Friend Class FrmProperties

    Friend Const PageCount As Integer = 8

    ''' <summary>
    ''' Must be set before the form loads, since Load reads its Sites and QBFileInfo tables.
    ''' </summary>
    Public DsQb As QBData
    ''' <summary>
    ''' True only after OK has saved everything.
    ''' </summary>
    Public Saved As Boolean = False
    ''' <summary>
    ''' The sites sorted by name, in the same order as the LstSites items, so BtOK_Click maps list
    ''' index i to m_sites(i).
    ''' </summary>
    Private m_sites As QBData.SitesRow()
    ''' <summary>The A/R account of each currency (TxnAccounts), when the company uses several.</summary>
    Private m_accounts As New List(Of TextBox)

    Private Sub FrmProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CmbPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames)
        Me.CmbBaud.Items.AddRange(New Object() {1200, 2400, 4800, 9600, 19200, 38400, 57600, 115200})
        For Each p As IO.Ports.Parity In [Enum].GetValues(GetType(IO.Ports.Parity))
            Me.CmbParity.Items.Add(p)
        Next
        For Each s As IO.Ports.StopBits In [Enum].GetValues(GetType(IO.Ports.StopBits))
            Me.CmbStopBits.Items.Add(s)
        Next
        Me.CmbShipDateSrc.Items.AddRange(New Object() {"Transaction Date", "Import Date"})
        Me.CmbSaveFreq.Items.AddRange(New Object() {"Always", "Years", "Months", "Weeks", "Days"})
        m_sites = DsQb.Sites.Select("", "Name")
        For Each r As QBData.SitesRow In m_sites
            ' A site is checked unless its ListID is in SiteFilter, so the filter holds the
            ' excluded sites and a null filter shows all of them checked.
            Me.LstSites.Items.Add(r.Name, My.Settings.SiteFilter Is Nothing OrElse Not My.Settings.SiteFilter.Contains(r.ListID))
        Next
        If Globals.base.UsesMultiCurrency Then
            If Globals.base.Open(DsQb.QBFileInfo(0).QBFilePath, DsQb.QBFileInfo(0).QBFileID) Then
                For Each cur As String In Globals.base.GetCurrencyList(DsQb)
                    Dim box As New TextBox
                    box.Name = cur
                    box.Size = Me.TxtTxnAccount.Size
                    ' The box is named after its currency so BtOK_Click can write its text back
                    ' under the same TxnAccounts key.
                    box.Text = My.Settings.TxnAccounts(cur)
                    Dim lbl As New Label
                    lbl.AutoSize = True
                    lbl.Text = "A/R account for " & cur & ":"
                    Me.FlowUpdates.Controls.Add(lbl)
                    Me.FlowUpdates.Controls.Add(box)
                    m_accounts.Add(box)
                Next
            End If
            ' Close runs whether or not Open succeeded.
            Globals.base.Close()
        End If
        ' Runs after the combo items are added, since SelectedIndex and SelectedItem can only take
        ' values the lists already hold.
        LoadValues(Me)
        Me.ChUpdateAbs.Checked = My.Settings.UpdateType = UpdateType.Abs
    End Sub

    ''' <summary>The control property that shows a setting.</summary>
    Private Function ValueProperty(ByVal c As Control) As String
        If TypeOf c Is CheckBox Then Return "Checked"
        If TypeOf c Is NumericUpDown Then Return "Value"
        If TypeOf c Is Button Then Return "BackColor"
        If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
            ' Integer settings of a drop-down list are stored as the item's index, and other
            ' settings as the item itself. Editable combos fall through to Text.
            If My.Settings.Properties(c.Tag).PropertyType Is GetType(Integer) Then Return "SelectedIndex"
            Return "SelectedItem"
        End If
        Return "Text"
    End Function

    Private Sub LoadValues(ByVal parent As Control)
        For Each c As Control In parent.Controls
            ' Recurses into every child, so tagged controls inside tab pages and panels are
            ' reached too.
            If c.Tag IsNot Nothing Then CallByName(c, ValueProperty(c), CallType.Set, My.Settings(c.Tag))
            LoadValues(c)
        Next
    End Sub

    Private Sub SaveValues(ByVal parent As Control)
        For Each c As Control In parent.Controls
            If c.Tag IsNot Nothing Then
                ' ChangeType brings the control's value to the setting's type, e.g. a
                ' NumericUpDown Value of 5D becomes 5 for an Integer setting.
                My.Settings(c.Tag) = Convert.ChangeType(CallByName(c, ValueProperty(c), CallType.Get), My.Settings.Properties(c.Tag).PropertyType)
            End If
            SaveValues(c)
        Next
    End Sub

    Private Sub BtColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtNSBack.Click, BtNSFore.Click, BtCBack.Click, BtCFore.Click, BtOBack.Click, BtOFore.Click
        ' The color is kept in the button's BackColor, which ValueProperty maps Button controls
        ' to, so SaveValues stores it.
        Me.ColorDialog.Color = sender.BackColor
        If Me.ColorDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then sender.BackColor = Me.ColorDialog.Color
    End Sub

    Private Sub BtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtOK.Click
        ' Commits the focused control's pending edit before the values are read.
        Me.Validate()
        SaveValues(Me)
        ' Unchecked stores 0, replacing any other update type the setting held.
        My.Settings.UpdateType = If(Me.ChUpdateAbs.Checked, UpdateType.Abs, 0)

        Dim filter As New StringCollection
        For i As Integer = 0 To m_sites.Length - 1
            ' Unchecked sites go into the filter; with every site checked the filter is empty.
            If Not Me.LstSites.GetItemChecked(i) Then filter.Add(m_sites(i).ListID)
        Next
        My.Settings.SiteFilter = filter
        For Each box As TextBox In m_accounts
            My.Settings.TxnAccounts(box.Name) = box.Text
        Next

        For Each r As DsPropertiesData.ListGridRow In Me.DsPropertiesData.ListGrid
            ' Each grid row's visibility and display index are stored by column name.
            Globals.base.ListCols.Visible(r.Name) = r.Visible
            Globals.base.ListCols.Order(r.Name) = r.DisplayIndex
        Next
        For Each r As DsPropertiesData.DetailGridRow In Me.DsPropertiesData.DetailGrid
            Globals.base.DetailCols.Visible(r.Name) = r.Visible
            Globals.base.DetailCols.Order(r.Name) = r.DisplayIndex
        Next

        My.Settings.Save()
        Saved = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
