' Stand-in for the maker's registration dialog. No registration key exists here, so it always
' shows the program as not registered and refuses every key entered.

Public Class FrmReg
    Inherits Form

    Private WithEvents BtRegister As New Button
    Private TxtKey As New TextBox

    Public Sub New(ByVal programName As String, ByVal productCode As Integer, ByVal major As Integer)
        Dim lbl As New Label
        Dim btClose As New Button
        Me.Text = "Registration Info"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(360, 130)
        lbl.SetBounds(12, 12, 336, 40)
        lbl.Text = programName & " " & major & " (product " & productCode & ") is not registered." & vbCrLf & "Registration key:"
        TxtKey.SetBounds(12, 56, 336, 20)
        BtRegister.SetBounds(192, 92, 75, 24)
        BtRegister.Text = "&Register"
        btClose.SetBounds(273, 92, 75, 24)
        btClose.Text = "&Close"
        btClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = btClose
        Me.Controls.AddRange(New Control() {lbl, TxtKey, BtRegister, btClose})
    End Sub

    Private Sub BtRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtRegister.Click
        MsgBox("The registration key """ & TxtKey.Text & """ is not valid.", MsgBoxStyle.Exclamation, Me.Text)
        TxtKey.SelectAll()
        TxtKey.Focus()
    End Sub

End Class
