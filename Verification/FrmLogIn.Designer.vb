<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogIn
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
        Me.LblUser = New System.Windows.Forms.Label
        Me.CmbUser = New System.Windows.Forms.ComboBox
        Me.BtOK = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.BtExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblUser
        '
        Me.LblUser.AutoSize = True
        Me.LblUser.Location = New System.Drawing.Point(12, 15)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Text = "User Name:"
        '
        'CmbUser
        '
        Me.CmbUser.Location = New System.Drawing.Point(84, 12)
        Me.CmbUser.Name = "CmbUser"
        Me.CmbUser.Size = New System.Drawing.Size(180, 21)
        Me.CmbUser.TabIndex = 0
        '
        'BtOK
        '
        Me.BtOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtOK.Enabled = False
        Me.BtOK.Location = New System.Drawing.Point(27, 48)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(75, 23)
        Me.BtOK.TabIndex = 1
        Me.BtOK.Text = "&Log In"
        '
        'BtCancel
        '
        Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtCancel.Location = New System.Drawing.Point(108, 48)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.TabIndex = 2
        Me.BtCancel.Text = "&Cancel"
        '
        'BtExit
        '
        Me.BtExit.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.BtExit.Location = New System.Drawing.Point(189, 48)
        Me.BtExit.Name = "BtExit"
        Me.BtExit.Size = New System.Drawing.Size(75, 23)
        Me.BtExit.TabIndex = 3
        Me.BtExit.Text = "E&xit"
        '
        'FrmLogIn
        '
        Me.AcceptButton = Me.BtOK
        Me.CancelButton = Me.BtCancel
        Me.ClientSize = New System.Drawing.Size(278, 84)
        Me.Controls.Add(Me.LblUser)
        Me.Controls.Add(Me.CmbUser)
        Me.Controls.Add(Me.BtOK)
        Me.Controls.Add(Me.BtCancel)
        Me.Controls.Add(Me.BtExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLogIn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log In"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblUser As System.Windows.Forms.Label
    Friend WithEvents CmbUser As System.Windows.Forms.ComboBox
    Friend WithEvents BtOK As System.Windows.Forms.Button
    Friend WithEvents BtCancel As System.Windows.Forms.Button
    Friend WithEvents BtExit As System.Windows.Forms.Button
End Class
