' Stand-in for the suite's external serial/lot look-up program (Globals.LookUpLink, started with
' "-q"): it shows the query it was started with.

Module LookUpMain

    Sub Main(ByVal args As String())
        Dim f As New Form
        Dim txt As New TextBox
        f.Text = "Serial/Lot Look Up"
        f.ClientSize = New Size(400, 120)
        txt.Multiline = True
        txt.ReadOnly = True
        txt.Dock = DockStyle.Fill
        txt.Text = "Look-up query: " & String.Join(" ", args)
        f.Controls.Add(txt)
        Application.Run(f)
    End Sub

End Module
