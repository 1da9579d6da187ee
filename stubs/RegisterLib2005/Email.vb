' Stand-in for the maker's support e-mail sender: Send writes the message as a .eml file to the
' Outbox folder under the program folder, for a mail program to send. It throws when it cannot.
Imports System.IO

Public Class Email

    Public [To] As String
    Public Subject As String
    Public Body As String

    Public Sub Send()
        Dim folder As String = Path.Combine(Path.GetDirectoryName(GetType(Email).Assembly.Location), "Outbox")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, Now.ToString("yyyyMMdd-HHmmss-fff") & ".eml"), _
            "To: " & [To] & vbCrLf & _
            "Subject: " & Subject & vbCrLf & _
            "Date: " & Now.ToUniversalTime.ToString("r") & vbCrLf & _
            "MIME-Version: 1.0" & vbCrLf & _
            "Content-Type: text/plain; charset=utf-8" & vbCrLf & vbCrLf & _
            Body.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf) & vbCrLf)
    End Sub

End Class
