Imports System.Collections.Specialized

''' <summary>
''' Asks who is working. OK logs the name in, Cancel asks again and Exit (Abort) ends the
''' program. The names last used (LastUser, up to UserDspCnt) are offered. No passwords or user
''' rights are stored, so every Properties page is permitted.
''' </summary>
Friend Class FrmLogIn

    Public Sub New()
        InitializeComponent()
        If My.Settings.LastUser IsNot Nothing Then
            For Each name As String In My.Settings.LastUser
                Me.CmbUser.Items.Add(name)
            Next
        End If
        If Me.CmbUser.Items.Count > 0 Then Me.CmbUser.SelectedIndex = 0
    End Sub

    ''' <summary>One flag per Properties page.</summary>
    Public ReadOnly Property Permitions() As Boolean()
        Get
            Dim p(FrmProperties.PageCount - 1) As Boolean
            For i As Integer = 0 To p.Length - 1
                p(i) = True
            Next
            Return p
        End Get
    End Property

    Private Sub CmbUser_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbUser.TextChanged
        Me.BtOK.Enabled = Me.CmbUser.Text.Trim <> ""
    End Sub

    ''' <summary>The name goes to the top of LastUser, which keeps UserDspCnt names.</summary>
    Private Sub BtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtOK.Click
        Dim name As String = StrConv(Me.CmbUser.Text.Trim, VbStrConv.ProperCase)
        Dim users As New StringCollection
        users.Add(name)
        If My.Settings.LastUser IsNot Nothing Then
            For Each u As String In My.Settings.LastUser
                If users.Count < My.Settings.UserDspCnt AndAlso String.Compare(u, name, True) <> 0 Then users.Add(u)
            Next
        End If
        My.Settings.LastUser = users
        My.Settings.Save()
    End Sub

End Class
