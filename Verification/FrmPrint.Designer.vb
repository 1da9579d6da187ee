<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrint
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
        Me.ChFile = New System.Windows.Forms.CheckBox
        Me.LblType = New System.Windows.Forms.Label
        Me.CmbType = New System.Windows.Forms.ComboBox
        Me.LblPath = New System.Windows.Forms.Label
        Me.TxtPath = New System.Windows.Forms.TextBox
        Me.BtBrowse = New System.Windows.Forms.Button
        Me.BtPrint = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'ChFile
        '
        Me.ChFile.AutoSize = True
        Me.ChFile.Location = New System.Drawing.Point(12, 12)
        Me.ChFile.Text = "&Export to a file instead of printing"
        Me.ChFile.TabIndex = 0
        Me.ChFile.Name = "ChFile"
        '
        'LblType
        '
        Me.LblType.AutoSize = True
        Me.LblType.Location = New System.Drawing.Point(12, 43)
        Me.LblType.Text = "Format:"
        Me.LblType.Name = "LblType"
        '
        'CmbType
        '
        Me.CmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbType.Location = New System.Drawing.Point(70, 40)
        Me.CmbType.Size = New System.Drawing.Size(150, 21)
        Me.CmbType.TabIndex = 1
        Me.CmbType.Name = "CmbType"
        '
        'LblPath
        '
        Me.LblPath.AutoSize = True
        Me.LblPath.Location = New System.Drawing.Point(12, 71)
        Me.LblPath.Text = "File:"
        Me.LblPath.Name = "LblPath"
        '
        'TxtPath
        '
        Me.TxtPath.Location = New System.Drawing.Point(70, 68)
        Me.TxtPath.Size = New System.Drawing.Size(230, 20)
        Me.TxtPath.TabIndex = 2
        Me.TxtPath.Name = "TxtPath"
        '
        'BtBrowse
        '
        Me.BtBrowse.Location = New System.Drawing.Point(306, 67)
        Me.BtBrowse.Size = New System.Drawing.Size(24, 22)
        Me.BtBrowse.Text = "..."
        Me.BtBrowse.TabIndex = 3
        Me.BtBrowse.Name = "BtBrowse"
        '
        'BtPrint
        '
        Me.BtPrint.Location = New System.Drawing.Point(174, 100)
        Me.BtPrint.Size = New System.Drawing.Size(75, 23)
        Me.BtPrint.Text = "&Print"
        Me.BtPrint.TabIndex = 4
        Me.BtPrint.Name = "BtPrint"
        '
        'BtCancel
        '
        Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtCancel.Location = New System.Drawing.Point(255, 100)
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.Text = "&Cancel"
        Me.BtCancel.TabIndex = 5
        Me.BtCancel.Name = "BtCancel"
        '
        'SaveFile
        '
        '
        'FrmPrint
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.BtPrint
        Me.CancelButton = Me.BtCancel
        Me.ClientSize = New System.Drawing.Size(342, 134)
        Me.Text = "Print"
        Me.Controls.Add(Me.ChFile)
        Me.Controls.Add(Me.LblType)
        Me.Controls.Add(Me.CmbType)
        Me.Controls.Add(Me.LblPath)
        Me.Controls.Add(Me.TxtPath)
        Me.Controls.Add(Me.BtBrowse)
        Me.Controls.Add(Me.BtPrint)
        Me.Controls.Add(Me.BtCancel)
        Me.Name = "FrmPrint"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChFile As System.Windows.Forms.CheckBox
    Friend WithEvents LblType As System.Windows.Forms.Label
    Friend WithEvents CmbType As System.Windows.Forms.ComboBox
    Friend WithEvents LblPath As System.Windows.Forms.Label
    Friend WithEvents TxtPath As System.Windows.Forms.TextBox
    Friend WithEvents BtBrowse As System.Windows.Forms.Button
    Friend WithEvents BtPrint As System.Windows.Forms.Button
    Friend WithEvents BtCancel As System.Windows.Forms.Button
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
End Class
