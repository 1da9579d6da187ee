<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGetTxn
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
        Me.Tabs = New System.Windows.Forms.TabControl
        Me.TabDates = New System.Windows.Forms.TabPage
        Me.LblFrom = New System.Windows.Forms.Label
        Me.DPFrom = New System.Windows.Forms.DateTimePicker
        Me.LblTo = New System.Windows.Forms.Label
        Me.DPTo = New System.Windows.Forms.DateTimePicker
        Me.TabNumbers = New System.Windows.Forms.TabPage
        Me.LblFromRefN = New System.Windows.Forms.Label
        Me.TxtFromRefN = New System.Windows.Forms.TextBox
        Me.LblToRefN = New System.Windows.Forms.Label
        Me.TxtToRefN = New System.Windows.Forms.TextBox
        Me.BtOK = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.Tabs.SuspendLayout()
        Me.TabDates.SuspendLayout()
        Me.TabNumbers.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.TabDates)
        Me.Tabs.Controls.Add(Me.TabNumbers)
        Me.Tabs.Location = New System.Drawing.Point(8, 8)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.Size = New System.Drawing.Size(276, 100)
        Me.Tabs.TabIndex = 0
        '
        'TabDates
        '
        Me.TabDates.Controls.Add(Me.LblFrom)
        Me.TabDates.Controls.Add(Me.DPFrom)
        Me.TabDates.Controls.Add(Me.LblTo)
        Me.TabDates.Controls.Add(Me.DPTo)
        Me.TabDates.Name = "TabDates"
        Me.TabDates.Text = "By Date"
        '
        'LblFrom
        '
        Me.LblFrom.AutoSize = True
        Me.LblFrom.Location = New System.Drawing.Point(8, 14)
        Me.LblFrom.Name = "LblFrom"
        Me.LblFrom.Text = "From:"
        '
        'DPFrom
        '
        Me.DPFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DPFrom.Location = New System.Drawing.Point(60, 10)
        Me.DPFrom.Name = "DPFrom"
        Me.DPFrom.Size = New System.Drawing.Size(120, 20)
        Me.DPFrom.TabIndex = 0
        '
        'LblTo
        '
        Me.LblTo.AutoSize = True
        Me.LblTo.Location = New System.Drawing.Point(8, 44)
        Me.LblTo.Name = "LblTo"
        Me.LblTo.Text = "To:"
        '
        'DPTo
        '
        Me.DPTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DPTo.Location = New System.Drawing.Point(60, 40)
        Me.DPTo.Name = "DPTo"
        Me.DPTo.Size = New System.Drawing.Size(120, 20)
        Me.DPTo.TabIndex = 1
        '
        'TabNumbers
        '
        Me.TabNumbers.Controls.Add(Me.LblFromRefN)
        Me.TabNumbers.Controls.Add(Me.TxtFromRefN)
        Me.TabNumbers.Controls.Add(Me.LblToRefN)
        Me.TabNumbers.Controls.Add(Me.TxtToRefN)
        Me.TabNumbers.Name = "TabNumbers"
        Me.TabNumbers.Text = "By Number"
        '
        'LblFromRefN
        '
        Me.LblFromRefN.AutoSize = True
        Me.LblFromRefN.Location = New System.Drawing.Point(8, 14)
        Me.LblFromRefN.Name = "LblFromRefN"
        Me.LblFromRefN.Text = "From #:"
        '
        'TxtFromRefN
        '
        Me.TxtFromRefN.Location = New System.Drawing.Point(60, 10)
        Me.TxtFromRefN.Name = "TxtFromRefN"
        Me.TxtFromRefN.Size = New System.Drawing.Size(120, 20)
        Me.TxtFromRefN.TabIndex = 0
        '
        'LblToRefN
        '
        Me.LblToRefN.AutoSize = True
        Me.LblToRefN.Location = New System.Drawing.Point(8, 44)
        Me.LblToRefN.Name = "LblToRefN"
        Me.LblToRefN.Text = "To #:"
        '
        'TxtToRefN
        '
        Me.TxtToRefN.Location = New System.Drawing.Point(60, 40)
        Me.TxtToRefN.Name = "TxtToRefN"
        Me.TxtToRefN.Size = New System.Drawing.Size(120, 20)
        Me.TxtToRefN.TabIndex = 1
        '
        'BtOK
        '
        Me.BtOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtOK.Location = New System.Drawing.Point(128, 116)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(75, 23)
        Me.BtOK.TabIndex = 1
        Me.BtOK.Text = "&OK"
        '
        'BtCancel
        '
        Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtCancel.Location = New System.Drawing.Point(209, 116)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.TabIndex = 2
        Me.BtCancel.Text = "&Cancel"
        '
        'FrmGetTxn
        '
        Me.AcceptButton = Me.BtOK
        Me.CancelButton = Me.BtCancel
        Me.ClientSize = New System.Drawing.Size(292, 148)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.BtOK)
        Me.Controls.Add(Me.BtCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGetTxn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Get Transactions"
        Me.Tabs.ResumeLayout(False)
        Me.TabDates.ResumeLayout(False)
        Me.TabDates.PerformLayout()
        Me.TabNumbers.ResumeLayout(False)
        Me.TabNumbers.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabDates As System.Windows.Forms.TabPage
    Friend WithEvents LblFrom As System.Windows.Forms.Label
    Friend WithEvents DPFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblTo As System.Windows.Forms.Label
    Friend WithEvents DPTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents TabNumbers As System.Windows.Forms.TabPage
    Friend WithEvents LblFromRefN As System.Windows.Forms.Label
    Friend WithEvents TxtFromRefN As System.Windows.Forms.TextBox
    Friend WithEvents LblToRefN As System.Windows.Forms.Label
    Friend WithEvents TxtToRefN As System.Windows.Forms.TextBox
    Friend WithEvents BtOK As System.Windows.Forms.Button
    Friend WithEvents BtCancel As System.Windows.Forms.Button
End Class
