''' <summary>A TextBox that tells the height its text needs at its current width.</summary>
Public Class AutoTextBox
    Inherits TextBox

    Public ReadOnly Property TextHeight() As Integer
        Get
            Return TextRenderer.MeasureText(Me.Text, Me.Font, New Size(Me.ClientSize.Width, Integer.MaxValue), _
                TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl).Height
        End Get
    End Property

End Class
