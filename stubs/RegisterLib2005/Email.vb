' Stand-in for the maker's support e-mail sender, which handed the message to the user's mail
' program for writing. Send shows the message in a window where the user writes the body. Its Send
' button writes the message as a .eml file to the Outbox folder under the program folder, for a mail
' program to send, and says where; Cancel writes nothing. It throws when it cannot write the file.
Imports System.IO

Public Class Email

    Public [To] As String
    Public Subject As String
    Public Body As String

    Public Sub Send()
        Dim text As String
        Using window As New Form
            Dim lblTo As New Label, txtTo As New TextBox, lblSubject As New Label, txtSubject As New TextBox
            Dim txtBody As New TextBox, btSend As New Button, btCancel As New Button
            window.Text = "Send E-mail"
            window.FormBorderStyle = FormBorderStyle.FixedDialog
            window.StartPosition = FormStartPosition.CenterParent
            window.ClientSize = New Size(480, 360)
            lblTo.SetBounds(12, 15, 60, 20)
            lblTo.Text = "To:"
            txtTo.SetBounds(78, 12, 390, 20)
            txtTo.ReadOnly = True
            txtTo.Text = [To]
            lblSubject.SetBounds(12, 41, 60, 20)
            lblSubject.Text = "Subject:"
            txtSubject.SetBounds(78, 38, 390, 20)
            txtSubject.ReadOnly = True
            txtSubject.Text = Subject
            txtBody.SetBounds(12, 66, 456, 252)
            txtBody.Multiline = True
            txtBody.ScrollBars = ScrollBars.Vertical
            txtBody.Text = Body
            ' The caret starts at the end, so that typing does not replace the whole body.
            txtBody.Select(txtBody.TextLength, 0)
            btSend.SetBounds(312, 326, 75, 24)
            btSend.Text = "&Send"
            btSend.DialogResult = DialogResult.OK
            btCancel.SetBounds(393, 326, 75, 24)
            btCancel.Text = "&Cancel"
            btCancel.DialogResult = DialogResult.Cancel
            window.CancelButton = btCancel
            window.Controls.AddRange(New Control() {txtBody, btSend, btCancel, lblTo, txtTo, lblSubject, txtSubject})
            If window.ShowDialog() <> DialogResult.OK Then Exit Sub
            text = txtBody.Text
        End Using

        Dim folder As String = Path.Combine(Path.GetDirectoryName(GetType(Email).Assembly.Location), "Outbox")
        Dim fileName As String = Path.Combine(folder, Now.ToString("yyyyMMdd-HHmmss-fff") & ".eml")
        Directory.CreateDirectory(folder)
        File.WriteAllText(fileName, _
            "To: " & [To] & vbCrLf & _
            "Subject: " & Subject & vbCrLf & _
            "Date: " & Now.ToUniversalTime.ToString("r") & vbCrLf & _
            "MIME-Version: 1.0" & vbCrLf & _
            "Content-Type: text/plain; charset=utf-8" & vbCrLf & vbCrLf & _
            text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf) & vbCrLf)
        MsgBox("The message was written to " & fileName & " for a mail program to send.", MsgBoxStyle.Information, "Send E-mail")
    End Sub

End Class
