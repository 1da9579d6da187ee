''' <summary>
''' Shows the program's name and version, the accounting system it works with and the versions of
''' its parts.
''' </summary>
Friend Class FrmAbout

    Public Sub New()
        InitializeComponent()
        Me.Text = "About " & Globals.base.ProgramName
        Me.LblProgram.Text = Globals.base.ProgramName
        Me.LblVersion.Text = "Version " & Version & " (For " & Globals.base.AccountingSystem & ")"
        Me.TxtVersions.Text = Globals.base.GetVersions(" ")
    End Sub

End Class
