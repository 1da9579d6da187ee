Partial Class QBBaseClass

    Private Sub InitializeComponent()
        Me.Name = "QBBaseClass"
    End Sub

End Class
