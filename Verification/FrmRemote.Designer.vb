<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRemote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LVCTxnID = New System.Windows.Forms.ColumnHeader
        Me.LVCRefN = New System.Windows.Forms.ColumnHeader
        Me.LVCStatus = New System.Windows.Forms.ColumnHeader
        Me.LVCTermTxnID = New System.Windows.Forms.ColumnHeader
        Me.LVCTermRefN = New System.Windows.Forms.ColumnHeader
        Me.LVCTermStatus = New System.Windows.Forms.ColumnHeader
        Me.LblTerminal = New System.Windows.Forms.Label
        Me.CmbTerminal = New System.Windows.Forms.ComboBox
        Me.LblTxns = New System.Windows.Forms.Label
        Me.LblTermTxns = New System.Windows.Forms.Label
        Me.LVTxns = New System.Windows.Forms.ListView
        Me.LVTerminal = New System.Windows.Forms.ListView
        Me.BtExport = New System.Windows.Forms.Button
        Me.BtImport = New System.Windows.Forms.Button
        Me.BtRefresh = New System.Windows.Forms.Button
        Me.BtClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LVCTxnID
        '
        Me.LVCTxnID.Text = "ID"
        Me.LVCTxnID.Width = 0
        Me.LVCTxnID.Name = "LVCTxnID"
        '
        'LVCRefN
        '
        Me.LVCRefN.Text = "#TxnShort# #"
        Me.LVCRefN.Width = 120
        Me.LVCRefN.Name = "LVCRefN"
        '
        'LVCStatus
        '
        Me.LVCStatus.Text = "Status"
        Me.LVCStatus.Width = 120
        Me.LVCStatus.Name = "LVCStatus"
        '
        'LVCTermTxnID
        '
        Me.LVCTermTxnID.Text = "ID"
        Me.LVCTermTxnID.Width = 0
        Me.LVCTermTxnID.Name = "LVCTermTxnID"
        '
        'LVCTermRefN
        '
        Me.LVCTermRefN.Text = "#TxnShort# #"
        Me.LVCTermRefN.Width = 120
        Me.LVCTermRefN.Name = "LVCTermRefN"
        '
        'LVCTermStatus
        '
        Me.LVCTermStatus.Text = "Status"
        Me.LVCTermStatus.Width = 120
        Me.LVCTermStatus.Name = "LVCTermStatus"
        '
        'LblTerminal
        '
        Me.LblTerminal.AutoSize = True
        Me.LblTerminal.Location = New System.Drawing.Point(12, 11)
        Me.LblTerminal.Text = "Terminal:"
        Me.LblTerminal.Name = "LblTerminal"
        '
        'CmbTerminal
        '
        Me.CmbTerminal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTerminal.Location = New System.Drawing.Point(70, 8)
        Me.CmbTerminal.Size = New System.Drawing.Size(200, 21)
        Me.CmbTerminal.TabIndex = 0
        Me.CmbTerminal.Name = "CmbTerminal"
        '
        'LblTxns
        '
        Me.LblTxns.AutoSize = True
        Me.LblTxns.Location = New System.Drawing.Point(12, 38)
        Me.LblTxns.Text = "#TxnShort#s on this computer:"
        Me.LblTxns.Name = "LblTxns"
        '
        'LblTermTxns
        '
        Me.LblTermTxns.AutoSize = True
        Me.LblTermTxns.Location = New System.Drawing.Point(284, 38)
        Me.LblTermTxns.Text = "#TxnShort#s on the terminal:"
        Me.LblTermTxns.Name = "LblTermTxns"
        '
        'LVTxns
        '
        Me.LVTxns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LVCTxnID, Me.LVCRefN, Me.LVCStatus})
        Me.LVTxns.FullRowSelect = True
        Me.LVTxns.HideSelection = False
        Me.LVTxns.Location = New System.Drawing.Point(12, 56)
        Me.LVTxns.Size = New System.Drawing.Size(260, 240)
        Me.LVTxns.View = System.Windows.Forms.View.Details
        Me.LVTxns.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.LVTxns.TabIndex = 1
        Me.LVTxns.Name = "LVTxns"
        '
        'LVTerminal
        '
        Me.LVTerminal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LVCTermTxnID, Me.LVCTermRefN, Me.LVCTermStatus})
        Me.LVTerminal.FullRowSelect = True
        Me.LVTerminal.HideSelection = False
        Me.LVTerminal.Location = New System.Drawing.Point(284, 56)
        Me.LVTerminal.Size = New System.Drawing.Size(260, 240)
        Me.LVTerminal.View = System.Windows.Forms.View.Details
        Me.LVTerminal.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.LVTerminal.TabIndex = 2
        Me.LVTerminal.Name = "LVTerminal"
        '
        'BtExport
        '
        Me.BtExport.Location = New System.Drawing.Point(12, 304)
        Me.BtExport.Size = New System.Drawing.Size(260, 23)
        Me.BtExport.Text = "Export Selected #TxnShort#(s) >>"
        Me.BtExport.TabIndex = 3
        Me.BtExport.Name = "BtExport"
        '
        'BtImport
        '
        Me.BtImport.Location = New System.Drawing.Point(284, 304)
        Me.BtImport.Size = New System.Drawing.Size(260, 23)
        Me.BtImport.Text = "<< Import Selected #TxnShort#(s)"
        Me.BtImport.TabIndex = 4
        Me.BtImport.Name = "BtImport"
        '
        'BtRefresh
        '
        Me.BtRefresh.Location = New System.Drawing.Point(388, 336)
        Me.BtRefresh.Size = New System.Drawing.Size(75, 23)
        Me.BtRefresh.Text = "Re&fresh"
        Me.BtRefresh.TabIndex = 5
        Me.BtRefresh.Name = "BtRefresh"
        '
        'BtClose
        '
        Me.BtClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtClose.Location = New System.Drawing.Point(469, 336)
        Me.BtClose.Size = New System.Drawing.Size(75, 23)
        Me.BtClose.Text = "&Close"
        Me.BtClose.TabIndex = 6
        Me.BtClose.Name = "BtClose"
        '
        'FrmRemote
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.BtClose
        Me.ClientSize = New System.Drawing.Size(556, 370)
        Me.Text = "Remote Scan Terminals"
        Me.Controls.Add(Me.LblTerminal)
        Me.Controls.Add(Me.CmbTerminal)
        Me.Controls.Add(Me.LblTxns)
        Me.Controls.Add(Me.LblTermTxns)
        Me.Controls.Add(Me.LVTxns)
        Me.Controls.Add(Me.LVTerminal)
        Me.Controls.Add(Me.BtExport)
        Me.Controls.Add(Me.BtImport)
        Me.Controls.Add(Me.BtRefresh)
        Me.Controls.Add(Me.BtClose)
        Me.Name = "FrmRemote"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LVCTxnID As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCRefN As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCTermTxnID As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCTermRefN As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVCTermStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblTerminal As System.Windows.Forms.Label
    Friend WithEvents CmbTerminal As System.Windows.Forms.ComboBox
    Friend WithEvents LblTxns As System.Windows.Forms.Label
    Friend WithEvents LblTermTxns As System.Windows.Forms.Label
    Friend WithEvents LVTxns As System.Windows.Forms.ListView
    Friend WithEvents LVTerminal As System.Windows.Forms.ListView
    Friend WithEvents BtExport As System.Windows.Forms.Button
    Friend WithEvents BtImport As System.Windows.Forms.Button
    Friend WithEvents BtRefresh As System.Windows.Forms.Button
    Friend WithEvents BtClose As System.Windows.Forms.Button
End Class
