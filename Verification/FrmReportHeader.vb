''' <summary>
''' Edits the report header (the HD settings, in the order of the ReportHeader columns) and the
''' logo. With a company file, the header can be filled from the company's own information.
''' </summary>
Friend Class FrmReportHeader

    ''' <summary>
    ''' The setting names, in the same order as m_boxes and the ReportHeader columns, so index i
    ''' ties a setting, a box and a column together.
    ''' </summary>
    Private Shared ReadOnly Names As String() = {"HDCompany", "HDAddrLab", "HDAddr1", "HDAddr2", "HDAddr3", "HDAddr4", _
        "HDLab1", "HDLab2", "HDLab3", "HDLab4", "HDLab5", "HDFld1", "HDFld2", "HDFld3", "HDFld4", "HDFld5"}
    Private m_row As QBData.QBFileInfoRow
    Private m_boxes As TextBox()

    Public Sub New(ByVal row As QBData.QBFileInfoRow)
        InitializeComponent()
        m_row = row
        m_boxes = New TextBox() {TxtCompany, TxtAddrLab, TxtAddr1, TxtAddr2, TxtAddr3, TxtAddr4, _
            TxtLab1, TxtLab2, TxtLab3, TxtLab4, TxtLab5, TxtFld1, TxtFld2, TxtFld3, TxtFld4, TxtFld5}
        For i As Integer = 0 To Names.Length - 1
            m_boxes(i).Text = My.Settings(Names(i))
        Next
        TxtLogo.Text = My.Settings.Logo
        ' The company button needs a file row, since its click opens the file that row names.
        BtCompany.Enabled = row IsNot Nothing
    End Sub

    Private Sub BtCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtCompany.Click
        If Globals.base.Open(m_row.QBFilePath, m_row.QBFileID) Then
            Dim rd As ReportData = Globals.base.GetReportData()
            Globals.base.GetCompanyInfo(m_row, rd)
            For i As Integer = 0 To Names.Length - 1
                ' Column i of the first header row fills box i; ToString turns a DBNull value into
                ' an empty string.
                m_boxes(i).Text = rd.ReportHeader(0)(i).ToString
            Next
        End If
        ' Close runs even when Open fails.
        Globals.base.Close()
    End Sub

    Private Sub BtLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtLogo.Click
        If OpenLogo.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then TxtLogo.Text = OpenLogo.FileName
    End Sub

    Private Sub BtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtOK.Click
        For i As Integer = 0 To Names.Length - 1
            ' Every box is saved as typed, empty ones included.
            My.Settings(Names(i)) = m_boxes(i).Text
        Next
        My.Settings.Logo = TxtLogo.Text
        My.Settings.Save()
    End Sub

End Class
