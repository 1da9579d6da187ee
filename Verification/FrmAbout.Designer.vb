<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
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
        Me.LblProgram = New System.Windows.Forms.Label
        Me.LblVersion = New System.Windows.Forms.Label
        Me.TxtVersions = New System.Windows.Forms.TextBox
        Me.BtOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblProgram
        '
        Me.LblProgram.AutoSize = True
        Me.LblProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblProgram.Location = New System.Drawing.Point(12, 12)
        Me.LblProgram.Name = "LblProgram"
        '
        'LblVersion
        '
        Me.LblVersion.AutoSize = True
        Me.LblVersion.Location = New System.Drawing.Point(12, 40)
        Me.LblVersion.Name = "LblVersion"
        '
        'TxtVersions
        '
        Me.TxtVersions.Location = New System.Drawing.Point(12, 62)
        Me.TxtVersions.Multiline = True
        Me.TxtVersions.Name = "TxtVersions"
        Me.TxtVersions.ReadOnly = True
        Me.TxtVersions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtVersions.Size = New System.Drawing.Size(316, 90)
        Me.TxtVersions.TabStop = False
        '
        'BtOK
        '
        Me.BtOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtOK.Location = New System.Drawing.Point(253, 160)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(75, 23)
        Me.BtOK.TabIndex = 0
        Me.BtOK.Text = "&OK"
        '
        'FrmAbout
        '
        Me.AcceptButton = Me.BtOK
        Me.CancelButton = Me.BtOK
        Me.ClientSize = New System.Drawing.Size(340, 192)
        Me.Controls.Add(Me.LblProgram)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.TxtVersions)
        Me.Controls.Add(Me.BtOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblProgram As System.Windows.Forms.Label
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents TxtVersions As System.Windows.Forms.TextBox
    Friend WithEvents BtOK As System.Windows.Forms.Button
End Class
