''' <summary>
''' Names a handheld: edits the Name of its DeviceList row (the row is added when missing). OK
''' only when a name was given; with Required the dialog cannot be cancelled.
''' </summary>
Friend Class frmNewName

    Private m_row As DeviceData.DeviceListRow

    Public Sub New(ByVal DeviceID As String, ByVal ds As DeviceData, ByVal Required As Boolean)
        InitializeComponent()
        m_row = ds.DeviceList.FindByID(DeviceID)
        If m_row Is Nothing Then m_row = ds.DeviceList.AddDeviceListRow(DeviceID, Nothing)
        Me.LblID.Text = "Device ID: " & DeviceID
        If Not m_row.IsNameNull Then Me.TxtName.Text = m_row.Name
        Me.BtCancel.Visible = Not Required
    End Sub

    Private Sub TxtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.TextChanged
        Me.BtOK.Enabled = Me.TxtName.Text.Trim <> ""
    End Sub

    Private Sub BtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtOK.Click
        m_row.Name = Me.TxtName.Text.Trim
    End Sub

End Class
