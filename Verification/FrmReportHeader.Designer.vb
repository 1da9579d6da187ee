<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReportHeader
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
        Me.LblCompany = New System.Windows.Forms.Label
        Me.TxtCompany = New System.Windows.Forms.TextBox
        Me.LblAddrLab = New System.Windows.Forms.Label
        Me.TxtAddrLab = New System.Windows.Forms.TextBox
        Me.LblAddr1 = New System.Windows.Forms.Label
        Me.TxtAddr1 = New System.Windows.Forms.TextBox
        Me.LblAddr2 = New System.Windows.Forms.Label
        Me.TxtAddr2 = New System.Windows.Forms.TextBox
        Me.LblAddr3 = New System.Windows.Forms.Label
        Me.TxtAddr3 = New System.Windows.Forms.TextBox
        Me.LblAddr4 = New System.Windows.Forms.Label
        Me.TxtAddr4 = New System.Windows.Forms.TextBox
        Me.TxtLab1 = New System.Windows.Forms.TextBox
        Me.TxtFld1 = New System.Windows.Forms.TextBox
        Me.TxtLab2 = New System.Windows.Forms.TextBox
        Me.TxtFld2 = New System.Windows.Forms.TextBox
        Me.TxtLab3 = New System.Windows.Forms.TextBox
        Me.TxtFld3 = New System.Windows.Forms.TextBox
        Me.TxtLab4 = New System.Windows.Forms.TextBox
        Me.TxtFld4 = New System.Windows.Forms.TextBox
        Me.TxtLab5 = New System.Windows.Forms.TextBox
        Me.TxtFld5 = New System.Windows.Forms.TextBox
        Me.LblLogo = New System.Windows.Forms.Label
        Me.TxtLogo = New System.Windows.Forms.TextBox
        Me.BtLogo = New System.Windows.Forms.Button
        Me.BtCompany = New System.Windows.Forms.Button
        Me.BtOK = New System.Windows.Forms.Button
        Me.BtCancel = New System.Windows.Forms.Button
        Me.OpenLogo = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'LblCompany
        '
        Me.LblCompany.AutoSize = True
        Me.LblCompany.Location = New System.Drawing.Point(12, 15)
        Me.LblCompany.Text = "Company:"
        Me.LblCompany.Name = "LblCompany"
        '
        'TxtCompany
        '
        Me.TxtCompany.Location = New System.Drawing.Point(90, 12)
        Me.TxtCompany.Size = New System.Drawing.Size(250, 20)
        Me.TxtCompany.TabIndex = 1
        Me.TxtCompany.Name = "TxtCompany"
        '
        'LblAddrLab
        '
        Me.LblAddrLab.AutoSize = True
        Me.LblAddrLab.Location = New System.Drawing.Point(12, 41)
        Me.LblAddrLab.Text = "Address label:"
        Me.LblAddrLab.Name = "LblAddrLab"
        '
        'TxtAddrLab
        '
        Me.TxtAddrLab.Location = New System.Drawing.Point(90, 38)
        Me.TxtAddrLab.Size = New System.Drawing.Size(250, 20)
        Me.TxtAddrLab.TabIndex = 3
        Me.TxtAddrLab.Name = "TxtAddrLab"
        '
        'LblAddr1
        '
        Me.LblAddr1.AutoSize = True
        Me.LblAddr1.Location = New System.Drawing.Point(12, 67)
        Me.LblAddr1.Text = "Address 1:"
        Me.LblAddr1.Name = "LblAddr1"
        '
        'TxtAddr1
        '
        Me.TxtAddr1.Location = New System.Drawing.Point(90, 64)
        Me.TxtAddr1.Size = New System.Drawing.Size(250, 20)
        Me.TxtAddr1.TabIndex = 5
        Me.TxtAddr1.Name = "TxtAddr1"
        '
        'LblAddr2
        '
        Me.LblAddr2.AutoSize = True
        Me.LblAddr2.Location = New System.Drawing.Point(12, 93)
        Me.LblAddr2.Text = "Address 2:"
        Me.LblAddr2.Name = "LblAddr2"
        '
        'TxtAddr2
        '
        Me.TxtAddr2.Location = New System.Drawing.Point(90, 90)
        Me.TxtAddr2.Size = New System.Drawing.Size(250, 20)
        Me.TxtAddr2.TabIndex = 7
        Me.TxtAddr2.Name = "TxtAddr2"
        '
        'LblAddr3
        '
        Me.LblAddr3.AutoSize = True
        Me.LblAddr3.Location = New System.Drawing.Point(12, 119)
        Me.LblAddr3.Text = "Address 3:"
        Me.LblAddr3.Name = "LblAddr3"
        '
        'TxtAddr3
        '
        Me.TxtAddr3.Location = New System.Drawing.Point(90, 116)
        Me.TxtAddr3.Size = New System.Drawing.Size(250, 20)
        Me.TxtAddr3.TabIndex = 9
        Me.TxtAddr3.Name = "TxtAddr3"
        '
        'LblAddr4
        '
        Me.LblAddr4.AutoSize = True
        Me.LblAddr4.Location = New System.Drawing.Point(12, 145)
        Me.LblAddr4.Text = "Address 4:"
        Me.LblAddr4.Name = "LblAddr4"
        '
        'TxtAddr4
        '
        Me.TxtAddr4.Location = New System.Drawing.Point(90, 142)
        Me.TxtAddr4.Size = New System.Drawing.Size(250, 20)
        Me.TxtAddr4.TabIndex = 11
        Me.TxtAddr4.Name = "TxtAddr4"
        '
        'TxtLab1
        '
        Me.TxtLab1.Location = New System.Drawing.Point(12, 168)
        Me.TxtLab1.Size = New System.Drawing.Size(72, 20)
        Me.TxtLab1.TabIndex = 12
        Me.TxtLab1.Name = "TxtLab1"
        '
        'TxtFld1
        '
        Me.TxtFld1.Location = New System.Drawing.Point(90, 168)
        Me.TxtFld1.Size = New System.Drawing.Size(250, 20)
        Me.TxtFld1.TabIndex = 13
        Me.TxtFld1.Name = "TxtFld1"
        '
        'TxtLab2
        '
        Me.TxtLab2.Location = New System.Drawing.Point(12, 194)
        Me.TxtLab2.Size = New System.Drawing.Size(72, 20)
        Me.TxtLab2.TabIndex = 14
        Me.TxtLab2.Name = "TxtLab2"
        '
        'TxtFld2
        '
        Me.TxtFld2.Location = New System.Drawing.Point(90, 194)
        Me.TxtFld2.Size = New System.Drawing.Size(250, 20)
        Me.TxtFld2.TabIndex = 15
        Me.TxtFld2.Name = "TxtFld2"
        '
        'TxtLab3
        '
        Me.TxtLab3.Location = New System.Drawing.Point(12, 220)
        Me.TxtLab3.Size = New System.Drawing.Size(72, 20)
        Me.TxtLab3.TabIndex = 16
        Me.TxtLab3.Name = "TxtLab3"
        '
        'TxtFld3
        '
        Me.TxtFld3.Location = New System.Drawing.Point(90, 220)
        Me.TxtFld3.Size = New System.Drawing.Size(250, 20)
        Me.TxtFld3.TabIndex = 17
        Me.TxtFld3.Name = "TxtFld3"
        '
        'TxtLab4
        '
        Me.TxtLab4.Location = New System.Drawing.Point(12, 246)
        Me.TxtLab4.Size = New System.Drawing.Size(72, 20)
        Me.TxtLab4.TabIndex = 18
        Me.TxtLab4.Name = "TxtLab4"
        '
        'TxtFld4
        '
        Me.TxtFld4.Location = New System.Drawing.Point(90, 246)
        Me.TxtFld4.Size = New System.Drawing.Size(250, 20)
        Me.TxtFld4.TabIndex = 19
        Me.TxtFld4.Name = "TxtFld4"
        '
        'TxtLab5
        '
        Me.TxtLab5.Location = New System.Drawing.Point(12, 272)
        Me.TxtLab5.Size = New System.Drawing.Size(72, 20)
        Me.TxtLab5.TabIndex = 20
        Me.TxtLab5.Name = "TxtLab5"
        '
        'TxtFld5
        '
        Me.TxtFld5.Location = New System.Drawing.Point(90, 272)
        Me.TxtFld5.Size = New System.Drawing.Size(250, 20)
        Me.TxtFld5.TabIndex = 21
        Me.TxtFld5.Name = "TxtFld5"
        '
        'LblLogo
        '
        Me.LblLogo.AutoSize = True
        Me.LblLogo.Location = New System.Drawing.Point(12, 301)
        Me.LblLogo.Text = "Logo:"
        Me.LblLogo.Name = "LblLogo"
        '
        'TxtLogo
        '
        Me.TxtLogo.Location = New System.Drawing.Point(90, 298)
        Me.TxtLogo.Size = New System.Drawing.Size(220, 20)
        Me.TxtLogo.TabIndex = 23
        Me.TxtLogo.Name = "TxtLogo"
        '
        'BtLogo
        '
        Me.BtLogo.Location = New System.Drawing.Point(316, 297)
        Me.BtLogo.Size = New System.Drawing.Size(24, 22)
        Me.BtLogo.Text = "..."
        Me.BtLogo.Name = "BtLogo"
        '
        'BtCompany
        '
        Me.BtCompany.Location = New System.Drawing.Point(12, 330)
        Me.BtCompany.Size = New System.Drawing.Size(130, 23)
        Me.BtCompany.Text = "&From Company File"
        Me.BtCompany.Name = "BtCompany"
        '
        'BtOK
        '
        Me.BtOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtOK.Location = New System.Drawing.Point(184, 330)
        Me.BtOK.Size = New System.Drawing.Size(75, 23)
        Me.BtOK.Text = "&OK"
        Me.BtOK.Name = "BtOK"
        '
        'BtCancel
        '
        Me.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtCancel.Location = New System.Drawing.Point(265, 330)
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.Text = "&Cancel"
        Me.BtCancel.Name = "BtCancel"
        '
        'OpenLogo
        '
        Me.OpenLogo.Filter = "Images|*.bmp;*.jpg;*.jpeg;*.gif;*.png|All files|*.*"
        '
        'FrmReportHeader
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.BtOK
        Me.CancelButton = Me.BtCancel
        Me.ClientSize = New System.Drawing.Size(352, 365)
        Me.Text = "Report Header"
        Me.Controls.Add(Me.LblCompany)
        Me.Controls.Add(Me.TxtCompany)
        Me.Controls.Add(Me.LblAddrLab)
        Me.Controls.Add(Me.TxtAddrLab)
        Me.Controls.Add(Me.LblAddr1)
        Me.Controls.Add(Me.TxtAddr1)
        Me.Controls.Add(Me.LblAddr2)
        Me.Controls.Add(Me.TxtAddr2)
        Me.Controls.Add(Me.LblAddr3)
        Me.Controls.Add(Me.TxtAddr3)
        Me.Controls.Add(Me.LblAddr4)
        Me.Controls.Add(Me.TxtAddr4)
        Me.Controls.Add(Me.TxtLab1)
        Me.Controls.Add(Me.TxtFld1)
        Me.Controls.Add(Me.TxtLab2)
        Me.Controls.Add(Me.TxtFld2)
        Me.Controls.Add(Me.TxtLab3)
        Me.Controls.Add(Me.TxtFld3)
        Me.Controls.Add(Me.TxtLab4)
        Me.Controls.Add(Me.TxtFld4)
        Me.Controls.Add(Me.TxtLab5)
        Me.Controls.Add(Me.TxtFld5)
        Me.Controls.Add(Me.LblLogo)
        Me.Controls.Add(Me.TxtLogo)
        Me.Controls.Add(Me.BtLogo)
        Me.Controls.Add(Me.BtCompany)
        Me.Controls.Add(Me.BtOK)
        Me.Controls.Add(Me.BtCancel)
        Me.Name = "FrmReportHeader"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblCompany As System.Windows.Forms.Label
    Friend WithEvents TxtCompany As System.Windows.Forms.TextBox
    Friend WithEvents LblAddrLab As System.Windows.Forms.Label
    Friend WithEvents TxtAddrLab As System.Windows.Forms.TextBox
    Friend WithEvents LblAddr1 As System.Windows.Forms.Label
    Friend WithEvents TxtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents LblAddr2 As System.Windows.Forms.Label
    Friend WithEvents TxtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents LblAddr3 As System.Windows.Forms.Label
    Friend WithEvents TxtAddr3 As System.Windows.Forms.TextBox
    Friend WithEvents LblAddr4 As System.Windows.Forms.Label
    Friend WithEvents TxtAddr4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLab1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtFld1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLab2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtFld2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLab3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtFld3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLab4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtFld4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLab5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtFld5 As System.Windows.Forms.TextBox
    Friend WithEvents LblLogo As System.Windows.Forms.Label
    Friend WithEvents TxtLogo As System.Windows.Forms.TextBox
    Friend WithEvents BtLogo As System.Windows.Forms.Button
    Friend WithEvents BtCompany As System.Windows.Forms.Button
    Friend WithEvents BtOK As System.Windows.Forms.Button
    Friend WithEvents BtCancel As System.Windows.Forms.Button
    Friend WithEvents OpenLogo As System.Windows.Forms.OpenFileDialog
End Class
